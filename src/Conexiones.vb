Imports System.Configuration
Imports System.Data.SqlClient
Imports System.IO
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
        combo.DataSource = Nothing
        combo.DisplayMember = "Nombre"
        combo.ValueMember = campoValor
        combo.DataSource = tabla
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
        combo.DataSource = Nothing
        combo.DisplayMember = "Nombre"
        combo.ValueMember = "ID"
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
        Using cnn = Glb_cnnServer()
            Dim cmd As New SqlCommand("Select Nombre From Clientes Where Id_Cliente = @IdCliente", cnn)
            cmd.Parameters.AddWithValue("@IdCliente", cliente)
            Glb_NombreCliente = Trim(If(cmd.ExecuteScalar(), "").ToString())
        End Using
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

End Module
