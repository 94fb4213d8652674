''' <summary>
''' Valores compartidos por todas las pantallas. Los de arranque los llena Conexiones.CargaConfiguracion;
''' los demás los pasan unas pantallas a otras.
''' </summary>
Public Module NetVariables
    ' Arranque
    Public Glb_Usuario As String = ""
    Public Glb_Id_Usuario As Integer
    Public Glb_NombreUsuario As String = ""
    Public Glb_Id_Empresa As String = ""
    Public Glb_Id_Modulo As String = ""
    Public Glb_Modulo As String = ""
    Public Glb_Prefijo_Reporte As String = ""
    Public GlbRutaAccesoReportes As String = ""
    Public GlbRUTA_LINK_AUT_ORDENCOMPRA As String = ""

    ' Empresa (DatosEmpresa) y reportes
    Public GLb_NombreEmpresa As String = ""
    Public Glb_CiudadEdoPaisEmpresa As String = ""
    Public Glb_DomicilioEmpresa As String = ""
    Public Glb_Rfc_Empresa As String = ""
    Public Glb_TelefonoEmpresa As String = ""
    Public NombreReporteCrystal As String = ""

    ' Búsquedas y selecciones
    Public Glb_EstatusProveedor As String = ""
    Public Glb_Proveedor As String = ""
    Public Glb_IdCliente As String = ""
    Public Glb_NombreCliente As String = ""
    Public Supervisor As String = ""
    Public NumPedido As String = ""
    Public GlbTipoPedido As String = ""
    Public GlbId_Solicitante As Integer
    Public ExistePedido As Boolean
    Public CorreoEnviado As Boolean

    ' Pedidos sin inventario
    Public AccionPedidosSinInv As Integer
    Public AccionArticulosPedidoServicios As Integer
    Public RefrescaEstatusImpresionPedidoNew As Boolean

    ' Autorizaciones: el renglón que se abre y lo que la ventana de detalle devuelve
    Public Fila As Integer
    Public Columna As Integer
    Public Refresca As Boolean
    Public RefrescaLimitePedidoNew As Boolean
    Public RefrescaFechaPedidoNew As Boolean
    Public RefrescaDeptoPedidoNew As Boolean
    Public LimiteCompraSolicitudesNew As String
    Public FechaSolicitudesNew As String
    Public DeptoSolicitudesNew As String
    Public ValoresBoletasNew As Boolean
    Public GlbCodigoDwh As String = ""
    Public GlbPedidoArticulos As String = ""
    Public SolicitaSolicitudes As String = ""
    Public ProvSolicitudes As String = ""
    Public NomProvSolicitudes As String = ""
    Public FechaSolicitudes As String = ""
    Public EmpresaSolicitudes As String = ""
    Public SucursalSolicitudes As String = ""
    Public EstatusSolicitudes As String = ""
    Public ConceptoSolicitudes As String = ""
    Public LimiteSolicitudes As String = ""
    Public MesSolicitudes As String = ""
    Public EjercicioSolicitudes As String = ""

    ' Boletas de fletes
    Public MovimientoDet As String = ""
    Public BoletaDet As String = ""
End Module
