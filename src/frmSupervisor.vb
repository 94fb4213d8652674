''' <summary>
''' Firma de un supervisor para un permiso. Por ahora solo el campo del permiso que se pide.
''' </summary>
Public Class frmSupervisor
    Inherits Form
    Friend txtPermisoAutorizacion As New TextBox
End Class
