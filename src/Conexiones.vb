Imports System.Configuration
Imports System.Data.SqlClient
Imports System.IO
Imports System.Net.Mail
Imports OfficeOpenXml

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

    ''' Llena los valores globales con la configuración del programa (App.config) y los datos del
    ''' usuario configurado en Gob_Usuarios.
    Public Sub CargaConfiguracion()
        Dim cfg = ConfigurationManager.AppSettings
        Glb_Usuario = cfg("Usuario")
        Glb_Id_Empresa = cfg("IdEmpresa")
        Glb_Id_Modulo = cfg("IdModulo")
        Glb_Modulo = cfg("Modulo")
        Glb_Prefijo_Reporte = cfg("PrefijoReporte")
        GlbRutaAccesoReportes = cfg("RutaReportes")
        GlbRUTA_LINK_AUT_ORDENCOMPRA = cfg("LinkAutOrdenCompra")

        Using cnn = Glb_cnnServer()
            Dim cmd As New SqlCommand("Select ID, Nombre From Gob_Usuarios Where Usuario = @Usuario", cnn)
            cmd.Parameters.AddWithValue("@Usuario", Glb_Usuario)
            Using lector = cmd.ExecuteReader()
                If lector.Read() Then
                    Glb_Id_Usuario = CInt(lector("ID"))
                    Glb_NombreUsuario = Trim(lector("Nombre"))
                End If
            End Using
        End Using
    End Sub

    ''' Llena el combo con las sucursales de la empresa, encabezadas por "TODAS" cuando se pide, sin
    ''' las que trae excluir.
    Public Sub pubRellenarCboSucursales(ByVal combo As ComboBox, ByVal conTodas As Boolean, ByVal excluir() As String)
        If conTodas AndAlso Not combo.Items.Contains("TODAS") Then combo.Items.Insert(0, "TODAS")
        Using cnn = Glb_cnnServer()
            Dim cmd As New SqlCommand("Select Id_Sucursal From Sucursales Where Id_Empresa = @IdEmpresa Order By Id_Sucursal", cnn)
            cmd.Parameters.AddWithValue("@IdEmpresa", Glb_Id_Empresa)
            Using lector = cmd.ExecuteReader()
                While lector.Read()
                    Dim sucursal As String = Trim(lector("Id_Sucursal"))
                    If Not excluir.Contains(sucursal) AndAlso Not combo.Items.Contains(sucursal) Then combo.Items.Add(sucursal)
                End While
            End Using
        End Using
    End Sub

    ''' Clasificación de los artículos por movimiento de una sucursal ("" = todas).
    Public Function ALM_SP_RPT_CLAS_X_MOV_1(ByVal sucursal As String) As DataTable
        Dim sql As String = "Select TIPO, CLAVE, CLASIFICACION, ID_SUCURSAL, ARANCEL, ARTICULO, NOMBRE, DIVISION, DEPTO, " &
                            "FAMILIA, UNIDADVTA, EXISTENCIA, COSTO_MN, COSTO_USD, ULT_COSTO, COSTO_PROM, NUM_FACT, UNI_FACT, " &
                            "NUM_DEVO, UNI_DEVO, NUM_CANC, UNI_CANC, ULT_ENT, FEC_ENT, ULT_FAC, FEC_FAC " &
                            "From ClasificacionArtxMov Where Id_Empresa = @IdEmpresa"
        Using cnn = Glb_cnnServer()
            Dim cmd As New SqlCommand(sql, cnn)
            cmd.Parameters.AddWithValue("@IdEmpresa", Glb_Id_Empresa)
            If sucursal <> "" Then
                cmd.CommandText &= " And ID_SUCURSAL = @Sucursal"
                cmd.Parameters.AddWithValue("@Sucursal", sucursal)
            End If
            cmd.CommandText &= " Order By ID_SUCURSAL, TIPO, ARTICULO"
            Dim tabla As New DataTable
            tabla.Load(cmd.ExecuteReader())
            Return tabla
        End Using
    End Function

    ''' Escribe las columnas y renglones visibles del grid en un libro de Excel que nombra el usuario.
    Public Sub Exporta_a_Excel(ByVal grid As DataGridView)
        Dim dialogo As New SaveFileDialog With {.Filter = "Libro de Excel|*.xlsx", .FileName = "Exportacion.xlsx",
                                                .Title = "Exportar a Excel"}
        If dialogo.ShowDialog() <> DialogResult.OK Then Exit Sub
        Dim columnas = grid.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).ToList()
        Using pkg As New ExcelPackage()
            Dim hoja = pkg.Workbook.Worksheets.Add("Datos")
            For c = 0 To columnas.Count - 1
                hoja.Cells(1, c + 1).Value = columnas(c).HeaderText
            Next
            Dim fila As Integer = 1
            For Each renglon As DataGridViewRow In grid.Rows
                If Not renglon.Visible Then Continue For
                fila += 1
                For c = 0 To columnas.Count - 1
                    Dim valor = renglon.Cells(columnas(c).Index).Value
                    hoja.Cells(fila, c + 1).Value = If(IsDBNull(valor), Nothing, valor)
                Next
            Next
            pkg.SaveAs(New FileInfo(dialogo.FileName))
        End Using
    End Sub

    ''' Liga los usuarios al combo (se ve el nombre, el valor es la columna nombrada), encabezados
    ''' por "TODOS" con valor 0 cuando se pide.
    Public Sub CargaUsuarios(ByVal combo As ComboBox, ByVal conTodos As Boolean, ByVal campoValor As String)
        Dim tabla As New DataTable
        Using cnn = Glb_cnnServer()
            tabla.Load(New SqlCommand("Select ID, Usuario, Nombre From Gob_Usuarios Order By Nombre", cnn).ExecuteReader())
        End Using
        If conTodos Then
            Dim todos As DataRow = tabla.NewRow()
            todos("Nombre") = "TODOS"
            todos(campoValor) = 0
            tabla.Rows.InsertAt(todos, 0)
        End If
        LigaCombo(combo, tabla, campoValor)
    End Sub

    ''' Liga al combo los usuarios que pueden autorizar, encabezados por "SELECCIONAR" con valor 0.
    Public Sub CargaSupervisores(ByVal combo As ComboBox)
        Dim tabla As New DataTable
        Using cnn = Glb_cnnServer()
            tabla.Load(New SqlCommand("Select ID, Nombre From Gob_Usuarios Where Autoriza = 'SI' Order By Nombre", cnn).ExecuteReader())
        End Using
        Dim ninguno As DataRow = tabla.NewRow()
        ninguno("ID") = 0
        ninguno("Nombre") = "SELECCIONAR"
        tabla.Rows.InsertAt(ninguno, 0)
        LigaCombo(combo, tabla, "ID")
    End Sub

    ''' Liga la tabla de usuarios al combo: se ve el nombre, el valor es la columna nombrada.
    Private Sub LigaCombo(ByVal combo As ComboBox, ByVal tabla As DataTable, ByVal campoValor As String)
        combo.DataSource = Nothing
        combo.DisplayMember = "Nombre"
        combo.ValueMember = campoValor
        combo.DataSource = tabla
    End Sub

    ''' Número del mes (ENERO = 1 ... DICIEMBRE = 12); 0 si el nombre no es un mes.
    Public Function NumMes(ByVal nombre As String) As Integer
        Dim meses() As String = {"ENERO", "FEBRERO", "MARZO", "ABRIL", "MAYO", "JUNIO", "JULIO", "AGOSTO",
                                 "SEPTIEMBRE", "OCTUBRE", "NOVIEMBRE", "DICIEMBRE"}
        Return Array.IndexOf(meses, UCase(Trim(nombre))) + 1
    End Function

    ''' Selecciona todo el texto de la caja al entrar a ella.
    Public Sub pubResalta(ByVal caja As TextBox)
        caja.SelectAll()
    End Sub

    ''' Nombre del proveedor de ese tipo en la empresa; deja su estatus en Glb_EstatusProveedor
    ''' ("" ambos si no existe).
    Public Function TraeProveedor(ByVal proveedor As String, ByVal sucursal As String, ByVal tipo As String) As String
        Glb_EstatusProveedor = ""
        TraeProveedor = ""
        Using cnn = Glb_cnnServer()
            Dim cmd As New SqlCommand("Select Nombre, Estatus From Proveedores Where Id_Empresa = @IdEmpresa " &
                                      "And Proveedor = @Proveedor And Tipo = @Tipo", cnn)
            cmd.Parameters.AddWithValue("@IdEmpresa", Glb_Id_Empresa)
            cmd.Parameters.AddWithValue("@Proveedor", proveedor)
            cmd.Parameters.AddWithValue("@Tipo", tipo)
            Using lector = cmd.ExecuteReader()
                If lector.Read() Then
                    TraeProveedor = Trim(lector("Nombre"))
                    Glb_EstatusProveedor = Trim(lector("Estatus"))
                End If
            End Using
        End Using
    End Function

    ''' Registra la decisión sobre la solicitud ("SI" = AUTORIZADO, si no RECHAZADO) y deja el
    ''' pedido autorizado o no (SI / NO).
    Public Sub SP_AutorizaOrdenCompra(ByVal idAutorizacion As String, ByVal pedido As String, ByVal autoriza As String)
        Dim valor As String = If(UCase(Trim(autoriza)) = "SI", "SI", "NO")
        Using cnn = Glb_cnnServer()
            Dim cmd As New SqlCommand("Update comhistorialAutorizaciones Set Autorizado = @Autorizado, FechaAutorizacion = @Fecha " &
                                      "Where id_autorizacion = @IdAutorizacion", cnn)
            cmd.Parameters.AddWithValue("@Autorizado", If(valor = "SI", "AUTORIZADO", "RECHAZADO"))
            cmd.Parameters.AddWithValue("@Fecha", Date.Now)
            cmd.Parameters.AddWithValue("@IdAutorizacion", CInt(idAutorizacion))
            cmd.ExecuteNonQuery()
            cmd = New SqlCommand("Update Pedidos Set TempAutorizado = @Valor, Confirmo = @Valor " &
                                 "Where Pedido = @Pedido And Id_Empresa = @IdEmpresa", cnn)
            cmd.Parameters.AddWithValue("@Valor", valor)
            cmd.Parameters.AddWithValue("@Pedido", pedido)
            cmd.Parameters.AddWithValue("@IdEmpresa", Glb_Id_Empresa)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' Deja en Glb_NombreCliente el nombre del cliente ("" si no existe).
    Public Sub CLI_SP_TraerDatosxCliente(ByVal cliente As String)
        Glb_NombreCliente = TraeCliente(cliente)
    End Sub

    ''' Quita la boleta de ese tipo del pedido; True cuando la quitó.
    Public Function EliminaBoletaFletesDet(ByVal pedido As String, ByVal boleta As String, ByVal tipo As String) As Boolean
        Using cnn = Glb_cnnServer()
            Dim cmd As New SqlCommand("Delete From RelBoletasFletesPedido Where Pedido = @Pedido And Boleta = @Boleta And Tipo = @Tipo", cnn)
            cmd.Parameters.AddWithValue("@Pedido", pedido)
            cmd.Parameters.AddWithValue("@Boleta", boleta)
            cmd.Parameters.AddWithValue("@Tipo", tipo)
            Return cmd.ExecuteNonQuery() > 0
        End Using
    End Function

    ''' Prioridad del correo; la única que usa el programa, Normal, es la que SmtpClient manda por omisión.
    Public Enum Prioridad
        Normal = 0
    End Enum

    ''' Un correo por enviar. Es Structure: quien lo usa lo llena sobre un Dim sin New.
    Public Structure Mensaje
        Public eAsunto As String
        Public eCuerpo As String
        Public eReelevancia As Prioridad
        Public eDE As String
        Public ePara As String
    End Structure

    ''' Primer valor de la consulta con @Valor, o Nothing si no hay renglón.
    Private Function ValorDe(ByVal sql As String, ByVal valor As Object) As Object
        Using cnn = Glb_cnnServer()
            Dim cmd As New SqlCommand(sql, cnn)
            cmd.Parameters.AddWithValue("@Valor", valor)
            Dim r = cmd.ExecuteScalar()
            Return If(r Is Nothing OrElse IsDBNull(r), Nothing, r)
        End Using
    End Function

    ''' ID del usuario con ese nombre (el que muestran los combos); 0 si no existe.
    Public Function DameIdUsuario(ByVal nombre As String) As Integer
        Dim id = ValorDe("Select ID From Gob_Usuarios Where Nombre = @Valor", Trim(nombre))
        Return If(id Is Nothing, 0, CInt(id))
    End Function

    ''' Correo del usuario con ese nombre; "" si no existe o no tiene.
    Public Function DameCorreo(ByVal nombre As String) As String
        Dim correo = ValorDe("Select Correo From Gob_Usuarios Where Nombre = @Valor", Trim(nombre))
        Return If(correo Is Nothing, "", Trim(CStr(correo)))
    End Function

    ''' "SI" cuando el usuario con ese nombre puede autorizar solicitudes de PEDIDOS; si no, "NO".
    Public Function EsSupervisor(ByVal nombre As String) As String
        Dim permiso = ValorDe("Select AutorizaPedidos From Gob_Usuarios Where Nombre = @Valor", Trim(nombre))
        Return If(permiso IsNot Nothing AndAlso UCase(Trim(CStr(permiso))) = "SI", "SI", "NO")
    End Function

    ''' El número que toma la siguiente solicitud de TareasAumentosLimites (tras insertar una,
    ''' NumAumento() - 1 es la recién escrita).
    Public Function NumAumento() As Integer
        Using cnn = Glb_cnnServer()
            Return CInt(New SqlCommand("Select IsNull(Max(IdAumento), 0) + 1 From TareasAumentosLimites", cnn).ExecuteScalar())
        End Using
    End Function

    ''' Cuántos de los cinco lugares llevan un pedido de proveedor (un código de proveedor).
    Public Function ChecaProveedoresPedidos(ByVal p1 As String, ByVal p2 As String, ByVal p3 As String,
                                            ByVal p4 As String, ByVal p5 As String) As Integer
        Return {p1, p2, p3, p4, p5}.Count(Function(p) Trim(p) <> "")
    End Function

    ''' Nombre de la empresa de la configuración, para el pie del correo.
    Public Function DameEmpresa() As String
        Dim nombre = ValorDe("Select Nombre From Empresas Where Id_Empresa = @Valor", Glb_Id_Empresa)
        Return If(nombre Is Nothing, Glb_Id_Empresa, Trim(CStr(nombre)))
    End Function

    ''' Nombre del sistema, para el pie del correo.
    Public Function DameERP() As String
        Return "cyleDor"
    End Function

    ''' Nombre del usuario que usa el programa, para el pie del correo.
    Public Function DameNombreUsuario() As String
        Return Glb_NombreUsuario
    End Function

    ''' Escribe en el pedido la fecha de su lugar y, si viene, el proveedor. Los pedidos de taller
    ''' (PedidosTaller) solo llevan la fecha.
    Public Sub CambiaValoresPedido(ByVal pedido As String, ByVal fecha As String, ByVal proveedor As String)
        Using cnn = Glb_cnnServer()
            Dim cmd As New SqlCommand("Update Pedidos Set Fecha = @Fecha, Fum = GetDate() Where Pedido = @Pedido", cnn)
            If Trim(proveedor) <> "" Then
                cmd.CommandText = "Update Pedidos Set Fecha = @Fecha, Proveedor = @Proveedor, Fum = GetDate() Where Pedido = @Pedido"
                cmd.Parameters.AddWithValue("@Proveedor", Trim(proveedor))
            End If
            cmd.Parameters.AddWithValue("@Fecha", fecha)
            cmd.Parameters.AddWithValue("@Pedido", Trim(pedido))
            If cmd.ExecuteNonQuery() = 0 Then
                Dim taller As New SqlCommand("Update PedidosTaller Set Fecha = @Fecha Where Pedido = @Pedido", cnn)
                taller.Parameters.AddWithValue("@Fecha", fecha)
                taller.Parameters.AddWithValue("@Pedido", Trim(pedido))
                taller.ExecuteNonQuery()
            End If
        End Using
    End Sub

    ''' Quita al pedido el código de autorización que tuviera de antes.
    Public Sub BorraCodigoAnteriorDWH(ByVal pedido As String)
        Using cnn = Glb_cnnServer()
            Dim cmd As New SqlCommand("Update Pedidos Set CodigoDwh = '' Where Pedido = @Pedido", cnn)
            cmd.Parameters.AddWithValue("@Pedido", Trim(pedido))
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' Envía el mensaje como HTML por el servidor SMTP de la configuración (SmtpHost, SmtpPuerto),
    ''' con el archivo adjunto si lo hay ("" = sin adjunto). Deja el resultado en CorreoEnviado.
    Public Function EnviarCorreo(ByVal mensaje As Mensaje, ByVal adjunto As String) As Boolean
        CorreoEnviado = False
        Try
            Using correo As New MailMessage(Trim(mensaje.eDE), Trim(mensaje.ePara))
                correo.Subject = mensaje.eAsunto
                correo.Body = mensaje.eCuerpo
                correo.IsBodyHtml = True
                correo.SubjectEncoding = Text.Encoding.UTF8
                correo.BodyEncoding = Text.Encoding.UTF8
                If Trim(adjunto) <> "" Then correo.Attachments.Add(New Attachment(adjunto))
                Dim smtp As New SmtpClient(ConfigurationManager.AppSettings("SmtpHost"),
                                           CInt(ConfigurationManager.AppSettings("SmtpPuerto")))
                smtp.Send(correo)
            End Using
            CorreoEnviado = True
        Catch ex As Exception
            MsgBox("No se pudo enviar el correo: " & ex.Message, MsgBoxStyle.Critical, "Enviar correo")
        End Try
        Return CorreoEnviado
    End Function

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
        Return Trim(If(ValorDe("Select Nombre From Clientes Where Id_Cliente = @Valor", cliente), "").ToString())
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
        Return CDate(ValorDe("Select Fecha From Pedidos Where Pedido = @Valor", pedido))
    End Function

    ''' Marca el pedido como impreso (EstatusImp = SI); True cuando lo marcó.
    Public Function ActualizaEstatusImpresionPedido(ByVal pedido As String) As Boolean
        Using cnn = Glb_cnnServer()
            Dim cmd As New SqlCommand("Update Pedidos Set EstatusImp = 'SI' Where Pedido = @Pedido", cnn)
            cmd.Parameters.AddWithValue("@Pedido", pedido)
            Return cmd.ExecuteNonQuery() > 0
        End Using
    End Function

    ''' El asunto (concepto) de la solicitud de autorización.
    Public Function DameAsuntoAutorizacionCompras(ByVal idAutorizacion As String) As String
        Return Trim(If(ValorDe("Select Concepto From comhistorialAutorizaciones Where id_autorizacion = @Valor", CInt(idAutorizacion)), "").ToString())
    End Function

    ''' True cuando el pedido ya tiene una solicitud pendiente y activa de esa tabla y tipo.
    Public Function ExisteComSolicitudAutorizacion(ByVal pedido As String, ByVal tabla As String, ByVal tipo As String) As Boolean
        Using cnn = Glb_cnnServer()
            Dim cmd As New SqlCommand("Select Count(*) From comhistorialAutorizaciones Where Pedido = @Pedido And Tabla = @Tabla " &
                                      "And TipoAutorizacion = @Tipo And Autorizado = 'PENDIENTE' And EstatusAutorizacion = 'ACTIVA'", cnn)
            cmd.Parameters.AddWithValue("@Pedido", pedido)
            cmd.Parameters.AddWithValue("@Tabla", tabla)
            cmd.Parameters.AddWithValue("@Tipo", tipo)
            Return CInt(cmd.ExecuteScalar()) > 0
        End Using
    End Function

End Module
