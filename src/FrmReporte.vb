''' <summary>
''' Ventana que muestra un reporte en el visor de Crystal.
''' </summary>
Public Class FrmReporte
End Class
