Imports System.Configuration
Imports System.Data.SqlClient

''' <summary>
''' Funciones de acceso al ERP compartidas por las pantallas.
''' </summary>
Public Module Conexiones

    ''' Abre una conexión nueva al ERP en cada llamada; quien la pide la usa y la suelta.
    Public Function Glb_cnnServer() As SqlConnection
        Dim cnn As New SqlConnection(ConfigurationManager.ConnectionStrings("ERP").ConnectionString)
        cnn.Open()
        Return cnn
    End Function

    ''' Llena los valores globales con la configuración del programa (App.config).
    Public Sub CargaConfiguracion()
        Dim cfg = ConfigurationManager.AppSettings
        Glb_Usuario = cfg("Usuario")
        Glb_NombreUsuario = cfg("Usuario")
        Glb_Id_Empresa = cfg("IdEmpresa")
        Glb_Id_Modulo = cfg("IdModulo")
        Glb_Modulo = cfg("Modulo")
        Glb_Prefijo_Reporte = cfg("PrefijoReporte")
        GlbRutaAccesoReportes = cfg("RutaReportes")
        GlbRUTA_LINK_AUT_ORDENCOMPRA = cfg("LinkAutOrdenCompra")
    End Sub

End Module
