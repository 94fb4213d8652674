''' <summary>
''' Resumen de gastos y pendientes de una sucursal. Solo la abren columnas del grid de
''' autorizaciones que esta versión no tiene (ColGastado, ColPendientes).
''' </summary>
Public Class FrmResumenGastos
    Inherits Form

    Friend WithEvents SSTab As New TabControl With {.Dock = DockStyle.Fill}
    Friend WithEvents TabDetallesGastos As New TabPage("Gastos")
    Friend WithEvents TabDetallesPendientes As New TabPage("Pendientes")

    Public Sub New()
        SSTab.TabPages.AddRange({TabDetallesGastos, TabDetallesPendientes})
        Controls.Add(SSTab)
    End Sub
End Class
