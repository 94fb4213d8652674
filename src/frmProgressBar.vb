''' <summary>
''' Aviso de avance que se muestra mientras se carga un reporte.
''' </summary>
Public Class frmProgressBar
    Inherits Form
End Class
