Imports System.Data.SqlClient

Partial Module Conexiones

    ''' Borra el pedido de la empresa y sucursal con sus renglones y sus sucursales; el elemento 0
    ''' del resultado es 0 cuando lo borró, 1 si no lo encontró.
    Public Function PRO_SP_EliminaPedidosCompras(ByVal empresa As String, ByVal sucursal As String, ByVal pedido As String) As Object()
        Using cnn = Glb_cnnServer()
            Dim cmd As New SqlCommand("Delete From Pedidos Where Id_Empresa = @IdEmpresa And Id_Sucursal = @IdSucursal And Pedido = @Pedido", cnn)
            cmd.Parameters.AddWithValue("@IdEmpresa", empresa)
            cmd.Parameters.AddWithValue("@IdSucursal", sucursal)
            cmd.Parameters.AddWithValue("@Pedido", pedido)
            If cmd.ExecuteNonQuery() = 0 Then Return New Object() {1}
            For Each tabla In {"PedidoServicios", "PedidosTienda"}
                cmd.CommandText = "Delete From " & tabla & " Where Id_Empresa = @IdEmpresa And Pedido = @Pedido"
                cmd.ExecuteNonQuery()
            Next
        End Using
        Return New Object() {0}
    End Function

    ''' Un valor del pedido: "AUTORIZADO" (el que la lista muestra como Autorizado), "ESTATUS" o
    ''' "ESTATUSIMP"; "" si el pedido no existe.
    Public Function DameValorPedido(ByVal pedido As String, ByVal valor As String) As String
        Dim columna As String = "EstatusImp"
        If UCase(valor) = "AUTORIZADO" Then columna = "TempAutorizado"
        If UCase(valor) = "ESTATUS" Then columna = "Estatus"
        Using cnn = Glb_cnnServer()
            Dim cmd As New SqlCommand("Select Coalesce(" & columna & ", '') From Pedidos Where Id_Empresa = @IdEmpresa And Pedido = @Pedido", cnn)
            cmd.Parameters.AddWithValue("@IdEmpresa", Glb_Id_Empresa)
            cmd.Parameters.AddWithValue("@Pedido", pedido)
            Return Trim(If(cmd.ExecuteScalar(), "").ToString())
        End Using
    End Function

    ''' Nombre del cliente ("" si no existe).
    Public Function TraeCliente(ByVal cliente As String) As String
        Using cnn = Glb_cnnServer()
            Dim cmd As New SqlCommand("Select Nombre From Clientes Where Id_Cliente = @IdCliente", cnn)
            cmd.Parameters.AddWithValue("@IdCliente", cliente)
            Return Trim(If(cmd.ExecuteScalar(), "").ToString())
        End Using
    End Function

    ''' Deja los datos de la empresa en los valores globales que usan los reportes.
    Public Sub DatosEmpresa(ByVal empresa As String)
        Using cnn = Glb_cnnServer()
            Dim cmd As New SqlCommand("Select Nombre, Domicilio, CiudadEdoPais, Rfc, Telefono From Empresas Where Id_Empresa = @IdEmpresa", cnn)
            cmd.Parameters.AddWithValue("@IdEmpresa", empresa)
            Using lector = cmd.ExecuteReader()
                If lector.Read() Then
                    GLb_NombreEmpresa = lector("Nombre").ToString()
                    Glb_DomicilioEmpresa = lector("Domicilio").ToString()
                    Glb_CiudadEdoPaisEmpresa = lector("CiudadEdoPais").ToString()
                    Glb_Rfc_Empresa = lector("Rfc").ToString()
                    Glb_TelefonoEmpresa = lector("Telefono").ToString()
                End If
            End Using
        End Using
    End Sub

    ''' La fecha del pedido.
    Public Function DameFechaPedido(ByVal pedido As String) As Date
        Using cnn = Glb_cnnServer()
            Dim cmd As New SqlCommand("Select Fecha From Pedidos Where Pedido = @Pedido", cnn)
            cmd.Parameters.AddWithValue("@Pedido", pedido)
            Return CDate(cmd.ExecuteScalar())
        End Using
    End Function

    ''' Marca el pedido como impreso (EstatusImp = SI); True cuando lo marcó.
    Public Function ActualizaEstatusImpresionPedido(ByVal pedido As String) As Boolean
        Using cnn = Glb_cnnServer()
            Dim cmd As New SqlCommand("Update Pedidos Set EstatusImp = 'SI' Where Pedido = @Pedido", cnn)
            cmd.Parameters.AddWithValue("@Pedido", pedido)
            Return cmd.ExecuteNonQuery() > 0
        End Using
    End Function

    ' La solicitud de autorización del pedido sin inventario llega con su propio issue (8); aquí
    ' solo lo que la pantalla necesita para compilar.

    Public Function DameAsuntoAutorizacionCompras(ByVal idAutorizacion As String) As String
        Throw New NotImplementedException()
    End Function

    Public Function ExisteComSolicitudAutorizacion(ByVal pedido As String, ByVal tabla As String, ByVal tipo As String) As Boolean
        Throw New NotImplementedException()
    End Function

End Module
