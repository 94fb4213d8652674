''' <summary>
''' Valores compartidos por todas las pantallas. Se llenan al arrancar (Conexiones.CargaConfiguracion).
''' </summary>
Public Module NetVariables
    Public Glb_Usuario As String = ""
    Public Glb_Id_Usuario As Integer
    Public Glb_NombreUsuario As String = ""
    Public Glb_Id_Empresa As String = ""
    Public Glb_Id_Modulo As String = ""
    Public Glb_Modulo As String = ""
    Public Glb_Prefijo_Reporte As String = ""
    Public GlbRutaAccesoReportes As String = ""
    Public GlbRUTA_LINK_AUT_ORDENCOMPRA As String = ""
End Module
