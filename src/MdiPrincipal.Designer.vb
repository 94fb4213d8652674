<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class MdiPrincipal
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.MenuPrincipal = New System.Windows.Forms.MenuStrip()
        Me.mnuCompras = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPedidosSinInv = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAutorizaciones = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAnalisisFacturas = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuClasificacionArtxMov = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSolicitudes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSalir = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuPrincipal.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuPrincipal
        '
        Me.MenuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCompras, Me.mnuSalir})
        Me.MenuPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.MenuPrincipal.Name = "MenuPrincipal"
        Me.MenuPrincipal.Size = New System.Drawing.Size(1024, 24)
        Me.MenuPrincipal.TabIndex = 0
        '
        'mnuCompras
        '
        Me.mnuCompras.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPedidosSinInv, Me.mnuAutorizaciones, Me.mnuAnalisisFacturas, Me.mnuClasificacionArtxMov, Me.mnuSolicitudes})
        Me.mnuCompras.Name = "mnuCompras"
        Me.mnuCompras.Text = "&Compras"
        '
        'mnuAutorizaciones
        '
        Me.mnuAutorizaciones.Name = "mnuAutorizaciones"
        Me.mnuAutorizaciones.Text = "Autorizaciones"
        '
        'mnuPedidosSinInv
        '
        Me.mnuPedidosSinInv.Name = "mnuPedidosSinInv"
        Me.mnuPedidosSinInv.Text = "Pedidos sin inventario"
        '
        'mnuAnalisisFacturas
        '
        Me.mnuAnalisisFacturas.Name = "mnuAnalisisFacturas"
        Me.mnuAnalisisFacturas.Text = "Análisis masivo de facturas CFDI"
        '
        'mnuClasificacionArtxMov
        '
        Me.mnuClasificacionArtxMov.Name = "mnuClasificacionArtxMov"
        Me.mnuClasificacionArtxMov.Text = "Clasificación de artículos por movimiento"
        '
        'mnuSolicitudes
        '
        Me.mnuSolicitudes.Name = "mnuSolicitudes"
        Me.mnuSolicitudes.Text = "Solicitudes de aumento de límite"
        '
        'mnuSalir
        '
        Me.mnuSalir.Name = "mnuSalir"
        Me.mnuSalir.Text = "&Salir"
        '
        'MdiPrincipal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1024, 700)
        Me.Controls.Add(Me.MenuPrincipal)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuPrincipal
        Me.Name = "MdiPrincipal"
        Me.Text = "cyleDor"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuPrincipal.ResumeLayout(False)
        Me.MenuPrincipal.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MenuPrincipal As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuCompras As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPedidosSinInv As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAutorizaciones As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAnalisisFacturas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuClasificacionArtxMov As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSolicitudes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSalir As System.Windows.Forms.ToolStripMenuItem
End Class
