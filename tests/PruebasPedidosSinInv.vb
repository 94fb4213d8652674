''' <summary>
''' Pedidos sin inventario, abiertos desde el menú de la ventana principal: la lista y sus filtros,
''' alta, consulta, cambio del encabezado, cancelación y actualización de pedidos (renglones,
''' autorización, impresión y reportes en PruebasPedidosSinInv.RenglonesYReportes.vb).
''' </summary>
<TestFixture, Apartment(Threading.ApartmentState.STA)>
Partial Public Class PruebasPedidosSinInv

    ''' <summary>
    ''' The form is opened once in Prepara and shared by every test. Tests return it to the list
    ''' through Cancela or CmdCancela.
    ''' </summary>
    Private forma As cyleDor.frmPedidosSinInvTaldedex
    ''' <summary>
    ''' ID of the COMPRA2 user. It is used to select that user by value in the Solicita combos and
    ''' to compare with the stored Id_Solicita.
    ''' </summary>
    Private idCompra2 As Integer
    ''' <summary>
    ''' Read once when the fixture is built, so the seed dates in Prepara and the ranges set in the
    ''' tests agree on one day.
    ''' </summary>
    Private ReadOnly hoy As Date = Date.Today

    ''' Escribe un pedido sin inventario de los proveedores de prueba (9001 NORMAL, 9003 NORMAL).
    Private Sub Pedido(ByVal numero As String, ByVal estatus As String, ByVal fecha As Date, ByVal autorizado As String,
                       Optional ByVal sucursal As String = "01", Optional ByVal proveedor As String = "9001",
                       Optional ByVal limite As String = "L1", Optional ByVal depto As String = "GASTOS",
                       Optional ByVal comprador As String = "ADMIN", Optional ByVal idAutorizacion As Integer = 0,
                       Optional ByVal impreso As String = "NO", Optional ByVal cantidad As Decimal = 1D)
        ' The buyer's ID fills Id_Solicita, and through the subquery on @p7 Solicita gets that
        ' user's name; Id_Comprador keeps the user name itself. Amounts scale with cantidad: 1
        ' gives 100 + 16 = 116, 3 gives 300 + 48 = 348, and 0 leaves the header at zero. The
        ' autorizado value (@p10) is written to both Confirmo and TempAutorizado.
        Dim solicita = CInt(Valor("Select ID From Gob_Usuarios Where Usuario = @p0", comprador))
        Ejecuta("Insert Into Pedidos (Id_Empresa, Id_Sucursal, Pedido, Fecha, Tipo, Formato, Proveedor, LimiteCompras, Depto, " &
                "Id_Comprador, Id_Solicita, Solicita, Id_Usuario, Observ1, Estatus, EstatusImp, Confirmo, TempAutorizado, " &
                "Id_Autorizacion, Articulos, Cantidad, Subtotal, Impuestos, Total, Fum) Values ('01', @p0, @p1, @p2, 'SININVENT', " &
                "'FACTURA', @p3, @p4, @p5, @p6, @p7, (Select Nombre From Gob_Usuarios Where ID = @p7), 'ADMIN', 'PRUEBA', @p8, @p9, @p10, @p10, @p11, 1, @p12, " &
                "@p13, @p14, @p15, @p16)", sucursal, numero, fecha, proveedor, limite, depto, comprador, solicita, estatus, impreso,
                autorizado, idAutorizacion, cantidad, cantidad * 100D, cantidad * 16D, cantidad * 116D, Date.Now)
    End Sub

    ''' <summary>
    ''' Seeds fixed data for the whole fixture: branch 07, user COMPRA2, three suppliers (one of
    ''' them SUSPENDIDO), client C1, and six orders. Status, date, branch, limit, department, buyer
    ''' and cheque vary across the orders, so each list filter picks a known subset.
    ''' </summary>
    <OneTimeSetUp>
    Public Sub Prepara()
        Ejecuta("Insert Into Sucursales (Id_Empresa, Id_Sucursal, Nombre) Values ('01', '07', 'PRUEBAS')")
        Ejecuta("Insert Into Gob_Usuarios (Usuario, Nombre) Values ('COMPRA2', 'COMPRADOR DOS')")
        idCompra2 = CInt(Valor("Select ID From Gob_Usuarios Where Usuario = 'COMPRA2'"))
        For Each p In {({"9001", "PROVEEDOR UNO", "NORMAL"}), ({"9002", "PROVEEDOR SUSPENDIDO", "SUSPENDIDO"}), ({"9003", "PROVEEDOR TRES", "NORMAL"})}
            Ejecuta("Insert Into Proveedores (Id_Empresa, Proveedor, Nombre, Rfc, Estatus) Values ('01', @p0, @p1, 'XAXX010101000', @p2)", p(0), p(1), p(2))
        Next
        Ejecuta("Insert Into Clientes (Id_Cliente, Nombre) Values ('C1', 'CLIENTE UNO')")
        ' Orders 01 and 06 are Captura and dated today, and 02 is Captura dated 400 days back. 03
        ' is ACTUALIZAD, dated yesterday, in branch 07 with L2, MANTTO and COMPRA2, printed, and
        ' paid by cheque CH-1. 04 is ACTUALIZAD dated 400 days back, and 05 was cancelled two days
        ' back. 06 is not authorized and belongs to supplier 9003.
        Pedido("8800000001", "Captura", hoy, "PENDIENTE", cantidad:=2D)
        Pedido("8800000002", "Captura", hoy.AddDays(-400), "SI")
        Pedido("8800000003", "ACTUALIZAD", hoy.AddDays(-1), "SI", "07", limite:="L2", depto:="MANTTO", comprador:="COMPRA2", impreso:="SI", cantidad:=3D)
        Pedido("8800000004", "ACTUALIZAD", hoy.AddDays(-400), "SI")
        Pedido("8800000005", "CANCELADO", hoy.AddDays(-2), "PENDIENTE")
        Pedido("8800000006", "Captura", hoy, "NO", proveedor:="9003", idAutorizacion:=5)
        Ejecuta("Insert Into RelPedidoCheque (Pedido, Cheque) Values ('8800000003', 'CH-1')")

        ' The form is opened through the main menu item, which is why Termina also closes
        ' MdiPrincipal.
        forma = AbreDesdeMenu(Of cyleDor.frmPedidosSinInvTaldedex)("mnuPedidosSinInv")
    End Sub

    <OneTimeTearDown>
    Public Sub Termina()
        ' Closes the screen and the main window before deleting. PedidoServicios rows go before
        ' Pedidos because their subquery finds the orders through Pedidos.
        forma.Close()
        FormaPorOmision("MdiPrincipal").Close()
        Ejecuta("Delete From PedidoServicios Where Pedido In (Select Pedido From Pedidos Where Proveedor In ('9001', '9002', '9003'))")
        Ejecuta("Delete From Pedidos Where Proveedor In ('9001', '9002', '9003')")
        Ejecuta("Delete From RelPedidoCheque Where Cheque = 'CH-1'")
        Ejecuta("Delete From Proveedores Where Proveedor In ('9001', '9002', '9003')")
        Ejecuta("Delete From Clientes Where Id_Cliente = 'C1'")
        Ejecuta("Delete From Gob_Usuarios Where Usuario = 'COMPRA2'")
        Ejecuta("Delete From Sucursales Where Id_Sucursal = '07'")
    End Sub

    ''' Cada prueba parte de la lista sin filtros, en los últimos diez días.
    <SetUp>
    Public Sub Filtros()
        ' Each combo goes back to the display text of its first item, and the supplier and search
        ' boxes are emptied. The list then holds the last ten days plus the orders the date rule
        ' lets through.
        For Each combo In {"CboEstatusConsulta", "CboEstatusAutorizacionConsulta", "CboSucursalConsulta", "CboLimiteComprasConsulta",
                           "CboDepartamentoConsulta", "CboCompradorConsulta", "CboConsultaPedidoCheque", "CboSolicitaPedidoConsulta"}
            Dim c = Campo(Of ComboBox)(forma, combo)
            c.Text = c.GetItemText(c.Items(0))
        Next
        Campo(Of TextBox)(forma, "txtProveedor").Text = ""
        Campo(Of TextBox)(forma, "TxtFiltro").Text = ""
        Campo(Of DateTimePicker)(forma, "DpFechaIni").Value = hoy.AddDays(-10)
        Campo(Of DateTimePicker)(forma, "DpFechaFin").Value = hoy
    End Sub

    ''' Quita los pedidos que escribió la prueba (8900000001...), los que dio de alta y lo que cuelga de ellos.
    <TearDown>
    Public Sub BorraPedidosDeLaPrueba()
        ' Child tables are cleared first because they find screen-created orders through Observ1 =
        ' 'PEDIDO NUEVO' in Pedidos. Deleting Pedidos first would leave those rows behind. Orders
        ' written by the tests all start with 89.
        For Each tabla In {"PedidoServicios", "PedidosTienda", "comhistorialAutorizaciones", "rpt_RepPedidosConInv", "RptPedidosSinInvViajes"}
            Ejecuta("Delete From " & tabla & " Where Pedido Like '89%' Or Pedido In (Select Pedido From Pedidos Where Observ1 = 'PEDIDO NUEVO')")
        Next
        Ejecuta("Delete From Pedidos Where Pedido Like '89%' Or Observ1 = 'PEDIDO NUEVO'")
    End Sub

    Private ReadOnly Property Grid As DataGridView
        Get
            Return Campo(Of DataGridView)(forma, "Grid")
        End Get
    End Property

    Private Sub Clic(ByVal boton As String)
        Campo(Of Button)(forma, boton).PerformClick()
        Procesa()
    End Sub

    ''' Los pedidos que muestra la lista tras refrescarla, sin el renglón de totales.
    Private Function Lista() As String()
        ' The last grid row is the totals row, with an empty ColPedido, so Take(Count - 1) drops
        ' it.
        Clic("CmdRefrescar")
        Return Grid.Rows.Cast(Of DataGridViewRow).Take(Grid.Rows.Count - 1).Select(Function(r) CStr(r.Cells("ColPedido").Value)).ToArray()
    End Function

    ''' Cancelar (la acción en curso), contestando su aviso.
    Private Sub Cancela()
        Using New Dialogos()
            Clic("CmdCancela")
        End Using
    End Sub

    Private Function Renglon(ByVal numero As String) As DataGridViewRow
        ' Single throws if the number is missing from the grid or shown twice, so the list must be
        ' refreshed after an order is written.
        Return Grid.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("ColPedido").Value) = numero)
    End Function

    Private Sub Selecciona(ByVal numero As String)
        ' Refreshes first, so an order inserted straight into the tables is in the grid.
        Lista()
        Grid.CurrentCell = Renglon(numero).Cells("ColPedido")
    End Sub

    Private Function EstatusDe(ByVal numero As String) As String
        Return CStr(Valor("Select Estatus From Pedidos Where Pedido = @p0", numero))
    End Function

    <Test>
    Public Sub ListaConCadaFiltro()
        ' In the default list, 04 is out because it is ACTUALIZAD and 400 days old. 02, also 400
        ' days old, is in because it is Captura, and 05 is cancelled but dated inside the range.
        Assert.That(Lista(), [Is].EquivalentTo({"8800000001", "8800000002", "8800000003", "8800000005", "8800000006"}))
        ' Each case pairs a combo and a value with the expected orders at the same index. Filtros
        ' runs before each case, so only one filter is set at a time, and the case text is the
        ' failure message. PAGADAS keeps 03, the only order with a cheque in RelPedidoCheque, and
        ' SIN CHEQUE keeps the rest of the default list.
        Dim casos = {({"CboEstatusConsulta", "ACTUALIZAD"}), ({"CboEstatusConsulta", "CAPTURA"}), ({"CboEstatusAutorizacionConsulta", "SI"}),
                     ({"CboSucursalConsulta", "07"}), ({"CboLimiteComprasConsulta", "L2"}), ({"CboDepartamentoConsulta", "MANTTO"}),
                     ({"CboCompradorConsulta", "COMPRA2"}), ({"CboConsultaPedidoCheque", "PAGADAS"}), ({"CboConsultaPedidoCheque", "SIN CHEQUE"})}
        Dim esperados = {({"8800000003"}), ({"8800000001", "8800000002", "8800000006"}), ({"8800000002", "8800000003"}), ({"8800000003"}),
                         ({"8800000003"}), ({"8800000003"}), ({"8800000003"}), ({"8800000003"}),
                         ({"8800000001", "8800000002", "8800000005", "8800000006"})}
        For i = 0 To casos.Length - 1
            Filtros()
            Campo(Of ComboBox)(forma, casos(i)(0)).Text = casos(i)(1)
            Assert.That(Lista(), [Is].EquivalentTo(esperados(i)), String.Join(" = ", casos(i)))
        Next

        Filtros()
        ' The Solicita filter is set by value, the ID of COMPRA2, which only 03 has.
        Campo(Of ComboBox)(forma, "CboSolicitaPedidoConsulta").SelectedValue = idCompra2
        Assert.That(Lista(), [Is].EquivalentTo({"8800000003"}))
        Filtros()
        Campo(Of TextBox)(forma, "txtProveedor").Text = "9003"
        Assert.That(Lista(), [Is].EquivalentTo({"8800000006"}))
    End Sub

    ''' En una lista de selección (frmSelProveedor, frmSelCliente): elige el renglón con ese valor y acepta, o sale.
    Private Shared Function Elige(ByVal columna As String, ByVal valor As String) As Action(Of Form)
        ' With a value, Single requires exactly one row whose column holds it and makes that row
        ' current. Nothing leaves the list through CmdSalir instead.
        Return Sub(f)
                   Dim g = Campo(Of DataGridView)(f, "Grid")
                   If valor IsNot Nothing Then g.CurrentCell = g.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells(columna).Value) = valor).Cells(0)
                   Campo(Of Button)(f, If(valor Is Nothing, "CmdSalir", "CmdAceptar")).PerformClick()
               End Sub
    End Function

    <Test>
    Public Sub LaBusquedaDeProveedorDelFiltroFiltraLaLista()
        ' Picking 9003 fills both the code box and the name box of the filter. The list then keeps
        ' 06, the only order of that supplier.
        Using New Dialogos(Elige("Proveedor", "9003"))
            Clic("cmdBuscaProvConsulta")
        End Using
        Assert.That(Campo(Of TextBox)(forma, "txtProveedor").Text, [Is].EqualTo("9003"))
        Assert.That(Campo(Of TextBox)(forma, "txtProveedorConsulta").Text, [Is].EqualTo("PROVEEDOR TRES"))
        Assert.That(Lista(), [Is].EqualTo({"8800000006"}))
    End Sub

    <Test>
    Public Sub SalirDeLaBusquedaDeClienteLoDejaVacio()
        ' The Try makes sure the new-order mode is cancelled even when an assertion fails. Leaving
        ' the client search with CmdSalir empties the client chosen before.
        Clic("CmdNuevo")
        Try
            Using New Dialogos(Elige("Id_Cliente", "C1"))
                Clic("BtnBuscaCli")
            End Using
            Assert.That(Campo(Of TextBox)(forma, "TxtIdCliente").Text, [Is].EqualTo("C1"))
            Using New Dialogos(Elige("Id_Cliente", Nothing))
                Clic("BtnBuscaCli")
            End Using
            Assert.That(Campo(Of TextBox)(forma, "TxtIdCliente").Text, [Is].Empty)
        Finally
            Cancela()
        End Try
    End Sub

    <Test>
    Public Sub ElEncabezadoCabeEnSuMarcoYElFiltroDeSucursalNoTieneRenglonVacio()
        Dim marco = Campo(Of GroupBox)(forma, "Fra_Pedidos")
        ' Any control of the header frame whose Bottom passes below the frame's display area is
        ' named in the failure. The branch combo must list TODAS and the two branches in
        ' Sucursales, with no blank entry.
        Assert.That(marco.Controls.Cast(Of Control).Where(Function(c) c.Bottom > marco.DisplayRectangle.Bottom).Select(Function(c) c.Name), [Is].Empty)
        Assert.That(Campo(Of ComboBox)(forma, "CboSucursalConsulta").Items, [Is].EqualTo({"TODAS", "01", "07"}))
    End Sub

    <Test>
    Public Sub ElRangoDeFechasDejaVerLosPedidosEnCaptura()
        ' With both dates set to yesterday, 03 enters by its date, and 01, 02 and 06 enter as
        ' Captura orders. Widening the start to 500 days back adds 04 and 05.
        Campo(Of DateTimePicker)(forma, "DpFechaIni").Value = hoy.AddDays(-1)
        Campo(Of DateTimePicker)(forma, "DpFechaFin").Value = hoy.AddDays(-1)
        Assert.That(Lista(), [Is].EquivalentTo({"8800000001", "8800000002", "8800000003", "8800000006"}))
        Campo(Of DateTimePicker)(forma, "DpFechaIni").Value = hoy.AddDays(-500)
        Assert.That(Lista(), [Is].EquivalentTo({"8800000001", "8800000002", "8800000003", "8800000004", "8800000005", "8800000006"}))
    End Sub

    <Test>
    Public Sub ElPedidoBuscadoPasaPorEncimaDeLosFiltros()
        ' These filters would hide 04. A TxtFiltro value that is part of an order number shows the
        ' matching orders regardless of combos, supplier and dates, and "88000000" matches all six
        ' seeds.
        Campo(Of ComboBox)(forma, "CboEstatusConsulta").Text = "CANCELADO"
        Campo(Of ComboBox)(forma, "CboSucursalConsulta").Text = "07"
        Campo(Of TextBox)(forma, "txtProveedor").Text = "9003"
        Campo(Of TextBox)(forma, "TxtFiltro").Text = "800000004"
        Assert.That(Lista(), [Is].EqualTo({"8800000004"}))
        Campo(Of TextBox)(forma, "TxtFiltro").Text = "88000000"
        Assert.That(Lista(), [Is].EquivalentTo({"8800000001", "8800000002", "8800000003", "8800000004", "8800000005", "8800000006"}))
    End Sub

    <Test>
    Public Sub RenglonDeTotalesYColores()
        ' The totals cover the default list of five orders with quantities 2, 1, 3, 1 and 1. That
        ' gives quantity 8, subtotal 8 × 100 = 800, taxes 8 × 16 = 128 and total 8 × 116 = 928.
        Lista()
        Dim totales = Grid.Rows(Grid.Rows.Count - 1)
        Assert.That(totales.Cells("ColPedido").Value, [Is].EqualTo(""))
        Assert.That(totales.Cells("ColCantidad").Value, [Is].EqualTo(FormatNumber(8D, 2)))
        Assert.That(totales.Cells("ColSubtotal").Value, [Is].EqualTo(FormatNumber(800D, 2)))
        Assert.That(totales.Cells("ColImpuestos").Value, [Is].EqualTo(FormatNumber(128D, 2)))
        Assert.That(totales.Cells("ColTotal").Value, [Is].EqualTo(FormatNumber(928D, 2)))
        Assert.That(totales.DefaultCellStyle.BackColor, [Is].EqualTo(Color.LightCyan))
        Assert.That(forma.Text, Does.Contain("(5) Pedidos Sin Inventariar"))

        ' Expected colors per seed: gray row for Captura PENDIENTE 01 and a green order cell for
        ' Captura SI 02. 06, with authorization id 5 and NO, gets a yellow row and a salmon order
        ' cell. Printed 03 gets a red print cell, unprinted 01 a yellow one, and cancelled 05 a
        ' pink row.
        Assert.That(Renglon("8800000001").DefaultCellStyle.BackColor, [Is].EqualTo(Color.LightGray))
        Assert.That(Renglon("8800000001").Cells("ColPedido").Style.BackColor, [Is].EqualTo(Color.LightGray))
        Assert.That(Renglon("8800000002").Cells("ColPedido").Style.BackColor, [Is].EqualTo(Color.LightGreen))
        Assert.That(Renglon("8800000006").DefaultCellStyle.BackColor, [Is].EqualTo(Color.Yellow))
        Assert.That(Renglon("8800000006").Cells("ColPedido").Style.BackColor, [Is].EqualTo(Color.Salmon))
        Assert.That(Renglon("8800000003").DefaultCellStyle.BackColor, [Is].EqualTo(Color.White))
        Assert.That(Renglon("8800000003").Cells("ColEstatusImp").Style.BackColor, [Is].EqualTo(Color.Red))
        Assert.That(Renglon("8800000001").Cells("ColEstatusImp").Style.BackColor, [Is].EqualTo(Color.Yellow))
        Assert.That(Renglon("8800000005").DefaultCellStyle.BackColor, [Is].EqualTo(Color.LightPink))
        ' The name comes from Proveedores for supplier 9001, the default of Pedido.
        Assert.That(Renglon("8800000003").Cells("ColNombreProveedor").Value, [Is].EqualTo("PROVEEDOR UNO"))
        Assert.That(Renglon("8800000003").Cells("ColAutorizado").Value, [Is].EqualTo("SI"))
    End Sub

    ''' Da de alta en la pantalla (Nuevo, lo que haga llena, Aceptar) un pedido del proveedor 9001 con el
    ''' número que sigue, que el aviso da; devuelve ese número.
    Private Function PedidoNuevo(Optional ByVal sucursal As String = "01", Optional ByVal llena As Action = Nothing) As String
        ' The next number is predicted as the highest ten-character order number plus one, padded
        ' to ten digits. With only the seeds present, 8800000006 gives 8800000007; with 8900000001
        ' present, the next is 8900000002.
        Dim numero = Format(Val(Valor("Select Max(Pedido) From Pedidos Where Pedido Between '0000000000' And '9999999999'")) + 1, "0000000000")
        Clic("CmdNuevo")
        ' Branch, supplier 9001 and concept are filled first; TearDown finds screen-created orders
        ' by the concept PEDIDO NUEVO. llena runs afterwards, so it can override or read these
        ' boxes.
        Campo(Of ComboBox)(forma, "CmbSucursal").Text = sucursal
        Campo(Of TextBox)(forma, "TxtCodProveedor").Text = "9001"
        Campo(Of TextBox)(forma, "TxtConcepto").Text = "PEDIDO NUEVO"
        If llena IsNot Nothing Then llena()
        Using mensajes As New Dialogos()
            Clic("CmdAceptar")
            Assert.That(mensajes.Todos, Does.Contain(numero))
        End Using
        Return numero
    End Function

    <Test>
    Public Sub PedidoNuevoEnCapturaConElNumeroQueSigue()
        ' The callback runs while the new header is open. It checks that the header starts on
        ' TabPedidos and sets limit L9 and client C1.
        Dim siguiente = PedidoNuevo("07", Sub()
                                              Assert.That(Campo(Of TabControl)(forma, "SSTab").SelectedTab.Name, [Is].EqualTo("TabPedidos"))
                                              Campo(Of ComboBox)(forma, "CmbLimiteCompras").Text = "L9"
                                              Campo(Of TextBox)(forma, "TxtIdCliente").Text = "C1"
                                          End Sub)
        Dim datos = CStr(Valor("Select Estatus + '|' + TempAutorizado + '|' + Confirmo + '|' + EstatusImp + '|' + Tipo + '|' + Id_Sucursal + '|' + " &
                               "Id_Comprador + '|' + Id_Cliente + '|' + Id_Usuario From Pedidos Where Pedido = @p0", siguiente))
        ' A new order is stored as Captura, with PENDIENTE in both TempAutorizado and Confirmo,
        ' EstatusImp NO and type SININVENT. After accepting, the screen returns to TabIndice.
        Assert.That(datos, [Is].EqualTo("Captura|PENDIENTE|PENDIENTE|NO|SININVENT|07|ADMIN|C1|ADMIN"))
        Assert.That(Campo(Of TabControl)(forma, "SSTab").SelectedTab.Name, [Is].EqualTo("TabIndice"))
        Assert.That(Renglon(siguiente).Cells("ColEstatus").Value, [Is].EqualTo("Captura"))
        Assert.That(Renglon(siguiente).Cells("ColAutorizado").Value, [Is].EqualTo("PENDIENTE"))
    End Sub

    <Test>
    Public Sub DosPedidosNuevosSeguidosGuardanLoQueMuestraSuEncabezado()
        ' The combos are captured once, so both calls and their callbacks act on the same
        ' controls.
        Dim moneda = Campo(Of ComboBox)(forma, "CmbMoneda"), formato = Campo(Of ComboBox)(forma, "CmbTipoDocto"),
            solicita = Campo(Of ComboBox)(forma, "CmbSolicitaPedido")
        Dim primero = PedidoNuevo("07", Sub()
                                            moneda.Text = "USD"
                                            formato.Text = "NOTA DE VENTA"
                                            solicita.SelectedValue = idCompra2
                                        End Sub)
        Dim encabezado As String() = Nothing
        ' The second order only reads its header, which shows that the first order's choices did
        ' not carry over: MN, FACTURA and no Solicita (index -1). That empty choice is saved as a
        ' NULL Id_Solicita and an empty Solicita.
        Dim segundo = PedidoNuevo(llena:=Sub() encabezado = {moneda.Text, formato.Text, solicita.Text, CStr(solicita.SelectedIndex)})
        Assert.That(encabezado, [Is].EqualTo({"MN", "FACTURA", "", "-1"}))

        Dim guardado = "Select Moneda + '|' + Formato + '|' + Solicita + '|' + CentroGastos From Pedidos Where Pedido = @p0"
        Assert.That(Valor(guardado, primero), [Is].EqualTo("USD|NOTA DE VENTA|COMPRADOR DOS|GASTOS"))
        Assert.That(Valor("Select Id_Solicita From Pedidos Where Pedido = @p0", primero), [Is].EqualTo(idCompra2))
        Assert.That(Valor(guardado, segundo), [Is].EqualTo("MN|FACTURA||GASTOS"))
        Assert.That(Valor("Select Id_Solicita From Pedidos Where Pedido = @p0", segundo), [Is].EqualTo(DBNull.Value))
    End Sub

    <Test>
    Public Sub PedidoNuevoSinProveedorSeRechaza()
        ' The whole table is counted before and after, so any inserted row fails the test, not
        ' just one with the expected number.
        Dim antes = CInt(Valor("Select Count(*) From Pedidos"))
        Clic("CmdNuevo")
        Campo(Of ComboBox)(forma, "CmbSucursal").Text = "01"
        Campo(Of TextBox)(forma, "TxtConcepto").Text = "PEDIDO NUEVO"
        Using mensajes As New Dialogos()
            Clic("CmdAceptar")
            Assert.That(mensajes.Todos, Does.Contain("Proveedor"))
        End Using
        Assert.That(CInt(Valor("Select Count(*) From Pedidos")), [Is].EqualTo(antes))
        ' After the rejection the form stays in new-order mode with Aceptar enabled, and Cancela
        ' brings back Nuevo.
        Assert.That(Campo(Of Button)(forma, "CmdAceptar").Enabled, [Is].True)
        Cancela()
        Assert.That(Campo(Of Button)(forma, "CmdNuevo").Enabled, [Is].True)
    End Sub

    <Test>
    Public Sub ProveedorSinEstatusNormalSeRechazaAlDejarLaClave()
        Clic("CmdNuevo")
        Dim clave = Campo(Of TextBox)(forma, "TxtCodProveedor"), nombre = Campo(Of TextBox)(forma, "TxtNomProveedor")
        Try
            clave.Text = "9001"
            ' The LostFocus handler is invoked directly, with the code box as sender. 9001 is
            ' NORMAL and fills the name, while 9002, SUSPENDIDO, raises the warning and clears
            ' both boxes.
            Invoca(forma, "TxtCodProveedor_LostFocus", clave, EventArgs.Empty)
            Assert.That(nombre.Text, [Is].EqualTo("PROVEEDOR UNO"))

            clave.Text = "9002"
            Using mensajes As New Dialogos()
                Invoca(forma, "TxtCodProveedor_LostFocus", clave, EventArgs.Empty)
                Procesa()
                Assert.That(mensajes.Todos, Does.Contain("9002 - PROVEEDOR SUSPENDIDO No Presenta un Estatus NORMAL"))
            End Using
            Assert.That(clave.Text, [Is].Empty)
            Assert.That(nombre.Text, [Is].Empty)
        Finally
            Cancela()
        End Try
    End Sub

    <Test>
    Public Sub ConsultaYModificaElEncabezado()
        ' One row with Pedida 3 is added to 03 for the consult and removed in Finally. The article
        ' grid shows it plus one more row.
        Ejecuta("Insert Into PedidoServicios (Id_Empresa, Pedido, Renglon, Concepto, Id_Sucursal1, Pedida, Costo, ImpIva, Recibida, CantPendiente) " &
                "Values ('01', '8800000003', 1, 'FLETE', '07', 3, 10, 1.6, 1, 2)")
        Try
            Selecciona("8800000003")
            Clic("CmdConsultar")
            Assert.That(Campo(Of TabControl)(forma, "SSTab").SelectedTab.Name, [Is].EqualTo("TabPedidos"))
            Assert.That(Campo(Of TextBox)(forma, "TxtPedido").Text, [Is].EqualTo("8800000003"))
            Assert.That(Campo(Of TextBox)(forma, "TxtNomProveedor").Text, [Is].EqualTo("PROVEEDOR UNO"))
            Assert.That(Campo(Of ComboBox)(forma, "CmbSolicitaPedido").SelectedValue, [Is].EqualTo(idCompra2))
            Assert.That(Campo(Of TextBox)(forma, "TxtEstatus").Text, [Is].EqualTo("ACTUALIZAD"))
            Assert.That(Campo(Of TextBox)(forma, "TxtCantPed").Text, [Is].EqualTo(FormatNumber(3D, 2)))
            Dim arti = Campo(Of DataGridView)(forma, "GridArti")
            Assert.That(arti.Rows.Count, [Is].EqualTo(2))
            Assert.That(arti.Rows(0).Cells("Descripcion").Value, [Is].EqualTo("FLETE"))
            ' Consulting an ACTUALIZAD order disables both the header frame and Modificar.
            Assert.That(Campo(Of GroupBox)(forma, "Fra_Pedidos").Enabled, [Is].False)
            Assert.That(Campo(Of Button)(forma, "CmdModificar").Enabled, [Is].False)
            Clic("CmdCancela")

            ' A Captura order can be modified. The new concept, supplier 9003 and limit L5 are
            ' saved while the status stays Captura, and the list then shows PROVEEDOR TRES.
            Pedido("8900000001", "Captura", hoy, "PENDIENTE")
            Selecciona("8900000001")
            Clic("CmdModificar")
            Assert.That(Campo(Of GroupBox)(forma, "Fra_Pedidos").Enabled, [Is].True)
            Assert.That(Campo(Of Button)(forma, "CmdAgregaArticulos").Enabled, [Is].True)
            Campo(Of TextBox)(forma, "TxtConcepto").Text = "OTRO CONCEPTO"
            Campo(Of TextBox)(forma, "TxtCodProveedor").Text = "9003"
            Campo(Of ComboBox)(forma, "CmbLimiteCompras").Text = "L5"
            Using mensajes As New Dialogos()
                Clic("CmdAceptar")
                Assert.That(mensajes.Todos, Does.Contain("Modificado"))
            End Using
            Assert.That(CStr(Valor("Select Observ1 + '|' + Proveedor + '|' + LimiteCompras + '|' + Estatus From Pedidos Where Pedido = '8900000001'")),
                        [Is].EqualTo("OTRO CONCEPTO|9003|L5|Captura"))
            Assert.That(Renglon("8900000001").Cells("ColNombreProveedor").Value, [Is].EqualTo("PROVEEDOR TRES"))
        Finally
            Ejecuta("Delete From PedidoServicios Where Pedido = '8800000003'")
        End Try
    End Sub

    <Test>
    Public Sub CancelaDesdeLaListaSegunElEstatusDelPedidoElegido()
        ' A Captura order is deleted outright, together with its PedidoServicios rows, after Yes
        ' and OK.
        Pedido("8900000001", "Captura", hoy, "PENDIENTE")
        Ejecuta("Insert Into PedidoServicios (Id_Empresa, Pedido, Renglon, Concepto) Values ('01', '8900000001', 1, 'FLETE')")
        Selecciona("8900000001")
        Using mensajes As New Dialogos(DialogResult.Yes, DialogResult.OK)
            Clic("CmdCancelar")
            Assert.That(mensajes.Todos, Does.Contain("Ha Sido Eliminado"))
        End Using
        Assert.That(Valor("Select Count(*) From Pedidos Where Pedido = '8900000001'"), [Is].EqualTo(0))
        Assert.That(Valor("Select Count(*) From PedidoServicios Where Pedido = '8900000001'"), [Is].EqualTo(0))
        Assert.That(Lista(), Has.No.Member("8900000001"))

        ' An ACTUALIZAD order first warns with its status. No keeps it; Yes marks it CANCELADO,
        ' and the list paints it pink.
        Pedido("8900000002", "ACTUALIZAD", hoy, "SI")
        Selecciona("8900000002")
        Using mensajes As New Dialogos(DialogResult.No)
            Clic("CmdCancelar")
            Assert.That(mensajes.Todos, Does.Contain("Presenta un Estatus de : ACTUALIZAD"))
        End Using
        Assert.That(EstatusDe("8900000002"), [Is].EqualTo("ACTUALIZAD"))
        Using mensajes As New Dialogos(DialogResult.Yes, DialogResult.OK)
            Clic("CmdCancelar")
            Assert.That(mensajes.Todos, Does.Contain("Ha Sido Cancelado"))
        End Using
        Assert.That(EstatusDe("8900000002"), [Is].EqualTo("CANCELADO"))
        Assert.That(Renglon("8900000002").DefaultCellStyle.BackColor, [Is].EqualTo(Color.LightPink))

        ' A further attempt on the cancelled order shows only one message and changes nothing.
        Selecciona("8900000002")
        Using mensajes As New Dialogos()
            Clic("CmdCancelar")
            Assert.That(mensajes.Todos, Does.Contain("ya ha sido cancelado"))
            Assert.That(mensajes.Textos.Count, [Is].EqualTo(1))
        End Using
        Assert.That(EstatusDe("8900000002"), [Is].EqualTo("CANCELADO"))
    End Sub

    <Test>
    Public Sub ActualizaSoloElPedidoEnCapturaAutorizado()
        ' One order per case of the check. ACTUALIZAD is refused as not in capture, Captura with
        ' PENDIENTE is refused as not authorized, and only Captura with SI moves to ACTUALIZAD.
        Pedido("8900000001", "ACTUALIZAD", hoy, "SI")
        Pedido("8900000002", "Captura", hoy, "PENDIENTE")
        Pedido("8900000003", "Captura", hoy, "SI")

        Selecciona("8900000001")
        Using mensajes As New Dialogos()
            Clic("CmdActualizar")
            Assert.That(mensajes.Todos, Does.Contain("no presenta un estatus de captura"))
        End Using
        Selecciona("8900000002")
        Using mensajes As New Dialogos()
            Clic("CmdActualizar")
            Assert.That(mensajes.Todos, Does.Contain("no ha sido correctamente autorizado"))
        End Using
        Assert.That(EstatusDe("8900000002"), [Is].EqualTo("Captura"))

        Selecciona("8900000003")
        Using mensajes As New Dialogos()
            Clic("CmdActualizar")
            Assert.That(mensajes.Todos, Does.Contain("Ha Sido Actualizado"))
        End Using
        Assert.That(EstatusDe("8900000003"), [Is].EqualTo("ACTUALIZAD"))
        Assert.That(Renglon("8900000003").Cells("ColEstatus").Value, [Is].EqualTo("ACTUALIZAD"))
    End Sub

End Class
