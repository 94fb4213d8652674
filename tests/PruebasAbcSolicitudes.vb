Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>
''' Solicitudes de aumento de límite (frmAbcSolicitudes), abierta desde el menú de la ventana
''' principal: cargar pedidos en los cinco lugares, enviarlos por correo (al sustituto de correo,
''' que deja cada mensaje en la carpeta CarpetaCorreo) y registrarlos en TareasAumentosLimites.
''' </summary>
<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public Class PruebasAbcSolicitudes

    ''' <summary>
    ''' The one instance of the form, opened from the main window's menu in the one-time setup and
    ''' shared by every test; each test starts from it after the per-test Reset, so tests must not
    ''' close it or replace it.
    ''' </summary>
    Private forma As cyleDor.frmAbcSolicitudes
    ''' <summary>
    ''' User IDs read once from Gob_Usuarios. idAdmin is the requester selected before each test and
    ''' the expected idSolicita of every saved request; idSupervisor is the expected idResponsable
    ''' when mail goes to the purchasing supervisor.
    ''' </summary>
    Private idAdmin, idSupervisor As Integer
    ''' <summary>
    ''' Folder named by the CarpetaCorreo app setting; each test's setup creates it and deletes its
    ''' .eml files, so a test can count the messages its own send produced.
    ''' </summary>
    Private ReadOnly carpeta As String = System.Configuration.ConfigurationManager.AppSettings("CarpetaCorreo")

    ''' <summary>
    ''' All five order numbers share the prefix 06000000, which is what the teardown's Like
    ''' '06000000%' relies on to delete them; a new order number outside that prefix would be left
    ''' in the tables.
    ''' </summary>
    Private Const Inventario As String = "0600000001"
    Private Const SinInventario As String = "0600000002"
    Private Const Taller As String = "0600000003"
    Private Const NoEsSolicitud As String = "0600000004"
    Private Const SinRenglones As String = "0600000005"
    ''' <summary>
    ''' These are Nombre values, not Usuario codes: Envia looks the recipient ID up by Nombre.
    ''' SUPCOMP is inserted with AutorizaPedidos 'SI', JEFESP with 'NO'.
    ''' </summary>
    Private Const Supervisor As String = "SUPERVISOR DE COMPRAS"
    Private Const SinPermiso As String = "JEFE SIN PEDIDOS"

    ''' <summary>
    ''' Taken once when the fixture is built, so the dates written in setup and the dates asserted
    ''' later all count from the same day.
    ''' </summary>
    Private ReadOnly Hoy As Date = Date.Today

    <OneTimeSetUp>
    Public Sub Prepara()
        ' Both users get department COMPRAS and Autoriza 'SI'; only AutorizaPedidos differs, which
        ' is the field the permission rejection in the sending tests depends on.
        Dim usuario = "Insert Into Gob_Usuarios (Usuario, Nombre, Correo, Password, Depto, Autoriza, AutorizaPedidos) " &
                      "Values (@p0, @p1, @p2, 'x', 'COMPRAS', 'SI', @p3)"
        Ejecuta(usuario, "SUPCOMP", Supervisor, "supervisor@localhost", "SI")
        Ejecuta(usuario, "JEFESP", SinPermiso, "jefe@localhost", "NO")
        ' ADMIN is expected to exist already and is the requester whose orders and name
        ' (ADMINISTRADOR) appear in the assertions.
        idAdmin = CInt(Valor("Select ID From Gob_Usuarios Where Usuario = 'ADMIN'"))
        idSupervisor = CInt(Valor("Select ID From Gob_Usuarios Where Usuario = 'SUPCOMP'"))

        Ejecuta("Insert Into Proveedores (Id_Empresa, Proveedor, Nombre) Values ('01', 'P-001', 'PROVEEDOR DE PRUEBA')")
        Ejecuta("Insert Into Articulos (Articulo, Nombre) Values ('ART-001', 'TORNILLO HEXAGONAL DE ACERO INOXIDABLE 3/8')")
        Ejecuta("Insert Into Articulos (Articulo, Nombre) Values ('ART-002', 'FILTRO DE ACEITE')")

        ' Every order starts with CodigoDwh 'DWH-ANTERIOR' so the sending test can see it cleared
        ' to an empty string; the Total column is what the form later shows as the place's total.
        Dim pedido = "Insert Into Pedidos (Id_Empresa, Id_Sucursal, Pedido, Fecha, Tipo, Formato, Proveedor, LimiteCompras, " &
                     "Id_Solicita, Observ1, Observ2, Total, CodigoDwh) Values ('01', '01', @p0, @p1, @p2, @p3, 'P-001', @p4, @p5, @p6, @p7, @p8, 'DWH-ANTERIOR')"
        ' Total 348 matches its single detail row: 3 units × (100 cost + 16 VAT) = 348. Dated ten
        ' days back, so loading it moves the place's date up to today.
        Ejecuta(pedido, Inventario, Hoy.AddDays(-10), "INVENTARIO", "SOLICITUD", "MATERIALES", idAdmin, "URGENTE", "PLANTA 2", 348D)
        ' Total 1160 = 2 × (500 + 80) from its one service row; dated yesterday, which is already
        ' inside the picker's range and so is kept as is.
        Ejecuta(pedido, SinInventario, Hoy.AddDays(-1), "SININV", "SOLICITUD", "SERVICIOS", idAdmin, "AIRE", "OFICINAS", 1160D)
        ' Formato NORMAL instead of SOLICITUD is what makes loading it produce the "no es de tipo
        ' solicitud" rejection.
        Ejecuta(pedido, NoEsSolicitud, Hoy.AddDays(-30), "INVENTARIO", "NORMAL", "MATERIALES", idAdmin, "", "", 116D)
        ' A SININV order with no PedidoServicios rows and total 0, used for the "no tiene
        ' articulos" rejection.
        Ejecuta(pedido, SinRenglones, Hoy.AddDays(-20), "SININV", "SOLICITUD", "SERVICIOS", idAdmin, "", "", 0D)
        Ejecuta("Insert Into PedidosDet (Id_Empresa, Pedido, Renglon, Articulo, Pedida, Costo, ImpIva) Values ('01', @p0, 1, @p1, @p2, @p3, @p4)",
                Inventario, "ART-001", 3D, 100D, 16D)
        Ejecuta("Insert Into PedidosDet (Id_Empresa, Pedido, Renglon, Articulo, Pedida, Costo, ImpIva) Values ('01', @p0, 1, @p1, @p2, @p3, @p4)",
                NoEsSolicitud, "ART-002", 1D, 100D, 16D)
        ' The concept text is what appears on the Conc. line of the body for place 2;
        ' CantPendiente equals Pedida.
        Ejecuta("Insert Into PedidoServicios (Id_Empresa, Pedido, Renglon, Concepto, Id_Sucursal1, Pedida, Costo, ImpIva, CostoNeto, CantPendiente) " &
                "Values ('01', @p0, 1, 'MANTENIMIENTO DE AIRE ACONDICIONADO', '01', 2, 500, 80, 500, 2)", SinInventario)

        ' Client, employee, machine type, brand, model and machine chain into the workshop body:
        ' the Maquinaria line joins type, brand, model and serial with dashes, and Mecanico joins
        ' first name and both surnames.
        Ejecuta("Insert Into Clientes (Id_Cliente, Nombre) Values ('CLI-1', 'AGRICOLA DEL NORTE')")
        Ejecuta("Insert Into Empleados (Id_Empleado, Nombre, App, Apm) Values ('EMP-1', 'JUAN', 'PEREZ', 'LOPEZ')")
        Ejecuta("Insert Into TipoMaquinaria (Id_TipoMaquinaria, TipoMaquinaria) Values ('TIP-1', 'TRACTOR')")
        Ejecuta("Insert Into Marcas (Id_Marca, Marca) Values ('MAR-1', 'JOHN DEERE')")
        Ejecuta("Insert Into ModeloMaquinaria (Id_Modelo, Modelo, Id_TipoMaquinaria) Values ('MOD-1', '5090E', 'TIP-1')")
        Ejecuta("Insert Into Maquinaria (Id_Maquinaria, Id_Marca, Id_Modelo, Id_Cliente, Serie) Values ('MAQ-1', 'MAR-1', 'MOD-1', 'CLI-1', 'SERIE-123')")
        Ejecuta("Insert Into RecepcionMaquinaria (Movimiento, Id_Maquinaria, Id_Empleado) Values ('SRV-001', 'MAQ-1', 'EMP-1')")
        ' TotalPrecioVenta 812.5, not TotalCosto 500, is the figure the form shows as total for
        ' place 3 and stores as Cantidad; GrupoGastos becomes its limit.
        Ejecuta("Insert Into PedidosTaller (Id_Empresa, Id_Sucursal, Pedido, Fecha, Tipo, Movimiento, GrupoGastos, TotalCosto, TotalPrecioVenta) " &
                "Values ('01', '01', @p0, @p1, 'TALLER', 'SRV-001', 'REFACCIONES', 500, 812.5)", Taller, Hoy.AddDays(-5))
        ' 5 units at PrecioVenta 140 give SubtotalPrecioVenta 700, and ImpIvaPrecioVenta 22.4 is
        ' 16% of 140; the body prints the sale-price columns, not the cost columns.
        Ejecuta("Insert Into PedidosTallerDet (Pedido, Renglon, Articulo, Pedida, Costo, PrecioVenta, ImpIvaCosto, ImpIvaPrecioVenta, SubtotalCosto, SubtotalPrecioVenta) " &
                "Values (@p0, 1, 'ART-002', 5, 100, 140, 16, 22.4, 500, 700)", Taller)

        ' Opening through the main window's menu item exercises the same path a user takes, rather
        ' than constructing the form directly.
        forma = AbreDesdeMenu(Of cyleDor.frmAbcSolicitudes)("mnuSolicitudes")
    End Sub

    ''' Los renglones de TareasAumentosLimites se quedan: NumAumento cuenta desde el mayor escrito.
    <OneTimeTearDown>
    Public Sub Termina()
        ' The form is closed before the main window it was opened from.
        forma.Close()
        FormaPorOmision("MdiPrincipal").Close()
        ' Detail tables come before Pedidos and PedidosTaller, so each order's rows are removed
        ' before its header.
        For Each tabla In {"PedidosDet", "PedidoServicios", "PedidosTallerDet", "PedidosTaller", "Pedidos"}
            Ejecuta("Delete From " & tabla & " Where Pedido Like '06000000%'")
        Next
        ' Workshop support rows are deleted in the reverse of the order they were inserted.
        Ejecuta("Delete From RecepcionMaquinaria Where Movimiento = 'SRV-001'")
        Ejecuta("Delete From Maquinaria Where Id_Maquinaria = 'MAQ-1'")
        Ejecuta("Delete From ModeloMaquinaria Where Id_Modelo = 'MOD-1'")
        Ejecuta("Delete From Marcas Where Id_Marca = 'MAR-1'")
        Ejecuta("Delete From TipoMaquinaria Where Id_TipoMaquinaria = 'TIP-1'")
        Ejecuta("Delete From Empleados Where Id_Empleado = 'EMP-1'")
        Ejecuta("Delete From Clientes Where Id_Cliente = 'CLI-1'")
        Ejecuta("Delete From Articulos Where Articulo In ('ART-001', 'ART-002')")
        Ejecuta("Delete From Proveedores Where Proveedor = 'P-001'")
        Ejecuta("Delete From Gob_Usuarios Where Usuario In ('SUPCOMP', 'JEFESP')")
    End Sub

    ''' Cada prueba empieza con la forma limpia, los pedidos como se escribieron y el buzón vacío.
    <SetUp>
    Public Sub Limpia()
        ' Reset is the form's own clearing routine; the sending tests also call it mid-test to
        ' empty all five places.
        Invoca(forma, "Reset")
        ' The successful send overwrites Fecha and clears CodigoDwh, so both are restored here to
        ' keep every test independent of which ran before.
        Ejecuta("Update Pedidos Set Fecha = @p0, CodigoDwh = 'DWH-ANTERIOR' Where Pedido = @p1", Hoy.AddDays(-10), Inventario)
        Ejecuta("Update Pedidos Set Fecha = @p0, CodigoDwh = 'DWH-ANTERIOR' Where Pedido = @p1", Hoy.AddDays(-1), SinInventario)
        Ejecuta("Update PedidosTaller Set Fecha = @p0 Where Pedido = @p1", Hoy.AddDays(-5), Taller)
        ' BuscaLosPedidosDelSolicitante switches the requester to the supervisor, so ADMIN is
        ' selected again here.
        Combo("cmbNombreSolicita").SelectedValue = idAdmin
        Combo("cmbCorreoPara").SelectedIndex = 0
        ' CreateDirectory does nothing when the folder exists; only .eml files are removed
        ' afterwards.
        Directory.CreateDirectory(carpeta)
        For Each f In Directory.GetFiles(carpeta, "*.eml")
            File.Delete(f)
        Next
    End Sub

    Private Function Caja(ByVal nombre As String) As TextBoxBase
        Return Campo(Of TextBoxBase)(forma, nombre)
    End Function

    Private Function Combo(ByVal nombre As String) As ComboBox
        Return Campo(Of ComboBox)(forma, nombre)
    End Function

    ''' <summary>
    ''' Reads the ChkOK check box of a place; the tests treat it as whether that place goes into the
    ''' mail.
    ''' </summary>
    Private Function Marca(ByVal lugar As Integer) As Boolean
        Return Campo(Of CheckBox)(forma, "ChkOK" & lugar).Checked
    End Function

    ''' <summary>
    ''' Only the date part is compared, so the picker's time of day never affects the assertions.
    ''' </summary>
    Private Function Fecha(ByVal lugar As Integer) As Date
        Return Campo(Of DateTimePicker)(forma, "DpFecha" & lugar).Value.Date
    End Function

    ''' Escribe el pedido y su tipo en el lugar y oprime su botón Carga; devuelve los avisos.
    Private Function Carga(ByVal lugar As Integer, ByVal pedido As String, ByVal tipo As String) As List(Of String)
        ' The number is typed before the type, then the place's load button is clicked with both
        ' values in place.
        Caja("txtPedido" & lugar).Text = pedido
        Combo("cmbTipoPedido" & lugar).Text = tipo
        ' The messages shown during the click are collected and returned as text; an empty list
        ' means the load raised no notice.
        Using avisos As New Dialogos()
            Campo(Of Button)(forma, "btnCargarPedido" & lugar).PerformClick()
            Procesa()
            Return avisos.Textos
        End Using
    End Function

    ''' Oprime Enviar contestando Sí a la confirmación; devuelve los avisos.
    Private Function Envia(ByVal para As String, ByVal asunto As String) As List(Of String)
        ' The recipient is chosen by the ID behind the given Nombre, so callers pass Supervisor or
        ' SinPermiso.
        Combo("cmbCorreoPara").SelectedValue = CInt(Valor("Select ID From Gob_Usuarios Where Nombre = @p0", para))
        Caja("txtAsunto").Text = asunto
        Using avisos As New Dialogos(DialogResult.Yes)
            Campo(Of Button)(forma, "cmdSend").PerformClick()
            Procesa()
            Return avisos.Textos
        End Using
    End Function

    ''' <summary>
    ''' Counts every row in TareasAumentosLimites, including those kept from earlier runs, so it is
    ''' only meaningful as a before/after comparison.
    ''' </summary>
    Private Function Solicitudes() As Integer
        Return CInt(Valor("Select Count(*) From TareasAumentosLimites"))
    End Function

    ''' <summary>
    ''' Loads one order of each kind into places 1 to 3 and checks the body text, the hidden fields,
    ''' the check mark and the date each one receives.
    ''' </summary>
    <Test>
    Public Sub CargaPedidosDeInventarioSinInventarioYTaller()
        ' The fifth group box's caption is expected to begin with the request number.
        Assert.That(Campo(Of GroupBox)(forma, "GroupBox5").Text, [Does].StartWith("Solicitud 1 ---"))
        Assert.That(Carga(1, Inventario, "INVENTARIO"), [Is].Empty)
        ' Inventory lines print quantities with four decimals and the total with eight, and the
        ' article name is cut to its first 25 characters ("TORNILLO HEXAGONAL DE ACE").
        Assert.That(Caja("txtCuerpoMensaje1").Text, [Is].EqualTo(
            "Provee   :  P-001" & vbCrLf & "Nombre   :  PROVEEDOR DE PRUEBA" & vbCrLf & "Observ1  :  URGENTE" & vbCrLf &
            "Observ2  :  PLANTA 2" & vbCrLf & vbCrLf & "Articulos del Pedido :" & vbCrLf &
            "Cant. : 3.0000" & vbCrLf & "Arti. : ART-001" & vbCrLf & "Nomb. : TORNILLO HEXAGONAL DE ACE" & vbCrLf &
            "Cost. : 100.0000" & vbCrLf & "Iva . : 16.0000" & vbCrLf & "Tota. : 348.00000000" & vbCrLf & vbCrLf))
        Assert.That(Marca(1), [Is].True)
        ' Place 1 shows supplier P-001, while place 2 below is expected to leave its supplier box
        ' empty even though that order also has P-001.
        Assert.That({Caja("txtEmpresa1").Text, Caja("txtSucursal1").Text, Caja("txtLimite1").Text, Caja("txtTotal1").Text, Caja("TxtProveedor1").Text},
                    [Is].EqualTo({"01", "01", "MATERIALES", "348.00", "P-001"}))
        ' Más viejo que ayer (el mínimo del selector): queda hoy.
        Assert.That(Fecha(1), [Is].EqualTo(Hoy))

        Assert.That(Carga(2, SinInventario, "SIN INVENTARIO"), [Is].Empty)
        ' Service lines use two decimals with a thousands separator, so 1160 appears as
        ' "1,160.00".
        Assert.That(Caja("txtCuerpoMensaje2").Text, [Is].EqualTo(
            "Provee   :  P-001" & vbCrLf & "Nombre   :  PROVEEDOR DE PRUEBA" & vbCrLf & "Observ1  :  AIRE" & vbCrLf &
            "Observ2  :  OFICINAS" & vbCrLf & vbCrLf & "Articulos del Pedido :" & vbCrLf &
            "Cant. : 2.00" & vbCrLf & "Conc. : MANTENIMIENTO DE AIRE ACONDICIONADO" & vbCrLf &
            "Cost. : 500.00" & vbCrLf & "Iva . : 80.00" & vbCrLf & "Tota. : 1,160.00" & vbCrLf & vbCrLf))
        Assert.That(Marca(2), [Is].True)
        Assert.That({Caja("txtEmpresa2").Text, Caja("txtSucursal2").Text, Caja("txtLimite2").Text, Caja("txtTotal2").Text, Caja("TxtProveedor2").Text},
                    [Is].EqualTo({"01", "01", "SERVICIOS", "1,160.00", ""}))
        Assert.That(Fecha(2), [Is].EqualTo(Hoy.AddDays(-1)))

        Assert.That(Carga(3, Taller, "TALLER"), [Is].Empty)
        ' The workshop body uses the sale-price columns: Cost. is PrecioVenta 140, Iva is
        ' ImpIvaPrecioVenta 22.4, and Tota. is SubtotalPrecioVenta 700.
        Assert.That(Caja("txtCuerpoMensaje3").Text, [Is].EqualTo(
            "Servicio   :  SRV-001" & vbCrLf & "Cliente   :  CLI-1" & vbCrLf & "Nombre   :  AGRICOLA DEL NORTE" & vbCrLf &
            "Maquinaria   :  TRACTOR-JOHN DEERE-5090E-SERIE-123" & vbCrLf & "Tipo  :  TALLER" & vbCrLf &
            "Mecanico  :  JUAN PEREZ LOPEZ" & vbCrLf & vbCrLf & "Articulos del Pedido :" & vbCrLf &
            "Cant. : 5.0000" & vbCrLf & "Arti. : ART-002" & vbCrLf & "Nomb. : FILTRO DE ACEITE" & vbCrLf &
            "Cost. : 140.0000" & vbCrLf & "Iva . : 22.4000" & vbCrLf & "Tota. : 700.0000" & vbCrLf & vbCrLf))
        Assert.That(Marca(3), [Is].True)
        Assert.That({Caja("txtEmpresa3").Text, Caja("txtSucursal3").Text, Caja("txtLimite3").Text, Caja("txtTotal3").Text},
                    [Is].EqualTo({"01", "01", "REFACCIONES", "812.50"}))
        ' Five days old, older than the picker's minimum, so it becomes today, as with place 1.
        Assert.That(Fecha(3), [Is].EqualTo(Hoy))
    End Sub

    <Test>
    Public Sub RechazaNumeroCortoPedidoQueNoEsSolicitudYPedidoSinRenglones()
        ' Fills place 4 with a valid order before each rejection, so every check shows that a
        ' rejected load also clears what was already there.
        Dim ocupado = Sub()
                          Assert.That(Carga(4, Inventario, "INVENTARIO"), [Is].Empty)
                          Assert.That(Caja("txtEmpresa4").Text, [Is].EqualTo("01"))
                      End Sub

        ocupado()
        ' Six digits instead of ten triggers the length message and clears the place's fields.
        Dim avisos = Carga(4, "060000", "INVENTARIO")
        Assert.That(avisos.Single(), [Does].Contain("Debe Ser de 10 Cifras"))
        Assert.That({Caja("txtEmpresa4").Text, Caja("txtSucursal4").Text, Caja("txtLimite4").Text, Caja("txtTotal4").Text},
                    [Is].EqualTo({"", "", "", ""}))
        Assert.That(Marca(4), [Is].False)

        ' Vaciar el número y cargar limpia el lugar y lo deja fuera del correo.
        ocupado()
        ' An empty number loads with no message but still removes the place from the mail.
        Assert.That(Carga(4, "", "INVENTARIO"), [Is].Empty)
        Assert.That(Marca(4), [Is].False)

        ocupado()
        avisos = Carga(4, NoEsSolicitud, "INVENTARIO")
        Assert.That(avisos.Single(), [Does].Contain("no es de tipo solicitud"))
        Assert.That(Caja("txtCuerpoMensaje4").Text, [Is].Empty)
        Assert.That(Marca(4), [Is].False)

        ocupado()
        ' SinRenglones is loaded as SIN INVENTARIO, so the lookup goes to PedidoServicios, where
        ' it has no rows.
        avisos = Carga(4, SinRenglones, "SIN INVENTARIO")
        Assert.That(avisos.Single(), [Does].Contain("no tiene articulos"))
        Assert.That({Caja("txtCuerpoMensaje4").Text, Caja("txtEmpresa4").Text, Caja("txtSucursal4").Text, Caja("txtTotal4").Text},
                    [Is].EqualTo({"", "", "", ""}))
        Assert.That(Marca(4), [Is].False)
    End Sub

    <Test>
    Public Sub RechazaElMismoPedidoEnDosLugares()
        Caja("txtPedido1").Text = Inventario
        Caja("txtPedido2").Text = SinInventario
        Using avisos As New Dialogos()
            ' The LostFocus handler is invoked directly, with the form as sender, because no real
            ' focus change happens in the test.
            Invoca(forma, "txtPedido2_LostFocus", forma, EventArgs.Empty)
            Procesa()
            Assert.That(avisos.Textos, [Is].Empty)
        End Using
        Assert.That(Caja("txtPedido2").Text, [Is].EqualTo(SinInventario))

        ' The leading space must not hide the duplicate: the check matches the number already in
        ' place 1 and empties place 2 only.
        Caja("txtPedido2").Text = " " & Inventario
        Using avisos As New Dialogos()
            Invoca(forma, "txtPedido2_LostFocus", forma, EventArgs.Empty)
            Procesa()
            Assert.That(avisos.Textos.Single(), [Does].Contain("Ya Esta En La Solicitud"))
        End Using
        Assert.That(Caja("txtPedido2").Text, [Is].Empty)
        Assert.That(Caja("txtPedido1").Text, [Is].EqualTo(Inventario))
    End Sub

    <Test>
    Public Sub BuscaLosPedidosDelSolicitante()
        ' The search dialog is answered OK, which takes the requester's most recent order into
        ' place 5.
        Using New Dialogos(DialogResult.OK)
            Campo(Of Button)(forma, "btnBuscaPedido5").PerformClick()
            Procesa()
        End Using
        ' El más reciente del solicitante (ADMINISTRADOR) es el de ayer.
        Assert.That(Caja("txtPedido5").Text, [Is].EqualTo(SinInventario))
        ' The search also leaves the chosen requester's ID in the global GlbId_Solicitante.
        Assert.That(cyleDor.NetVariables.GlbId_Solicitante, [Is].EqualTo(idAdmin))

        ' The supervisor has no orders, so the same search leaves place 5 empty.
        Combo("cmbNombreSolicita").SelectedValue = idSupervisor
        Using New Dialogos(DialogResult.OK)
            Campo(Of Button)(forma, "btnBuscaPedido5").PerformClick()
            Procesa()
        End Using
        Assert.That(Caja("txtPedido5").Text, [Is].Empty)
    End Sub

    <Test>
    Public Sub NoEnviaSinAsuntoSinPedidoNiAQuienNoAutorizaPedidos()
        ' Taken first so the final count can prove that none of the failed sends wrote a row.
        Dim antes = Solicitudes()

        Carga(1, Inventario, "INVENTARIO")
        Assert.That(Envia(Supervisor, "").Single(), [Does].Contain("El Asunto de la Solicitud es Obligatorio"))

        ' After Reset no place holds an order, so a subject alone is not enough to send.
        Invoca(forma, "Reset")
        Assert.That(Envia(Supervisor, "AUMENTO").Single(), [Does].Contain("al menos un pedido"))

        ' El pedido de inventario lleva proveedor: quien lo recibe necesita AutorizaPedidos = SI.
        Carga(1, Inventario, "INVENTARIO")
        Dim avisos = Envia(SinPermiso, "AUMENTO")
        Assert.That(avisos.Single(), [Does].Contain("no tiene permiso de autorizar solicitudes de tipo 'PEDIDOS'"))
        ' The rejection names the recipient who lacks the permission.
        Assert.That(avisos.Single(), [Does].Contain(SinPermiso))

        ' Si el correo no sale, nada se registra y la forma conserva sus pedidos.
        Ejecuta("Update Gob_Usuarios Set Correo = '' Where Usuario = 'SUPCOMP'")
        Try
            avisos = Envia(Supervisor, "AUMENTO")
        Finally
            Ejecuta("Update Gob_Usuarios Set Correo = 'supervisor@localhost' Where Usuario = 'SUPCOMP'")
        End Try
        ' The failure notice is expected to be the last message, and place 1 keeps its order and
        ' its check mark.
        Assert.That(avisos.Last(), [Does].Contain("No se pudo enviar el correo"))
        Assert.That({Caja("txtPedido1").Text, CStr(Marca(1))}, [Is].EqualTo({Inventario, "True"}))

        Assert.That(Directory.GetFiles(carpeta, "*.eml"), [Is].Empty)
        Assert.That(Solicitudes(), [Is].EqualTo(antes))
        ' CodigoDwh is only cleared on a successful send, so after the failure it still holds its
        ' setup value.
        Assert.That(Valor("Select CodigoDwh From Pedidos Where Pedido = @p0", Inventario), [Is].EqualTo("DWH-ANTERIOR"))
    End Sub

    <Test>
    Public Sub EnviaElCorreoRegistraLasSolicitudesYLimpiaLaForma()
        Carga(1, Inventario, "INVENTARIO")
        Carga(2, SinInventario, "SIN INVENTARIO")
        Carga(3, Taller, "TALLER")
        ' Subjects are typed in mixed case; the saved Asunto and the mail body carry them in upper
        ' case.
        Caja("TxtAsunto1").Text = "material urgente"
        Caja("TxtAsunto2").Text = "SERVICIO DE AIRE"
        Caja("TxtAsunto3").Text = "REFACCIONES DEL TRACTOR"
        Caja("txtConcepto1").Text = "para la linea 2"
        ' The number the first request will receive; the three places are expected to get base,
        ' base + 1 and base + 2 in place order.
        Dim base = cyleDor.Conexiones.NumAumento()

        Dim avisos = Envia(Supervisor, "Aumento de limite de prueba")
        ' The first message is the confirmation answered Yes by Envia; the registration notice
        ' follows, then one numbered notice per place.
        Assert.That(avisos(0), [Does].Contain("CONFIRMAR DATOS DE SOLICITUD"))
        Assert.That(avisos.Skip(1), [Is].EqualTo({
            "Las solicitudes de compra se registraron correctamente en el sistema",
            "Se envio la solicitud correctamente con el numero : " & base,
            "Se envio la solicitud correctamente con el numero : " & (base + 1),
            "Se envio la solicitud correctamente con el numero : " & (base + 2)}))

        ' Un correo HTML del solicitante al supervisor.
        Dim mensaje = Correo.Lee(Directory.GetFiles(carpeta, "*.eml").Single())
        ' The envelope sender and recipient are checked separately from the From and To headers;
        ' the sender is the requester's address.
        Assert.That(mensaje.Encabezado("X-Envelope-From"), [Is].EqualTo("admin@localhost"))
        Assert.That(mensaje.Encabezado("X-Envelope-To"), [Is].EqualTo("supervisor@localhost"))
        Assert.That(mensaje.Encabezado("From"), [Does].Contain("admin@localhost"))
        Assert.That(mensaje.Encabezado("To"), [Does].Contain("supervisor@localhost"))
        Assert.That(mensaje.Encabezado("Subject"), [Is].EqualTo("Aumento de limite de prueba"))
        Assert.That(mensaje.Encabezado("Content-Type"), [Does].StartWith("text/html"))
        Dim cuerpo = mensaje.Cuerpo
        ' The body's heading joins the first request number, the subject and the requester's name.
        Assert.That(cuerpo, [Does].Contain(base & "-Aumento de limite de prueba - ADMINISTRADOR"))
        ' Template for each authorization link: {0} is the request number, {1} the order, {2} the
        ' answer. The href is unquoted and the label is closed with a second <b>.
        Dim liga = "<a href=http://localhost/AutorizaOrdenCompra.aspx?id={0}&Orden={1}&ok={2}><b>{2}<b></a>"
        Dim pedidos = {Inventario, SinInventario, Taller}
        For i = 0 To 2
            ' For the approve link the label reads OK while the URL keeps ok=SI, so the template
            ' is filled with SI and only the label is replaced. With base 41, place 1 gives
            ' id=41&Orden=0600000001&ok=SI with label OK.
            Assert.That(cuerpo, [Does].Contain(String.Format(liga, base + i, pedidos(i), "SI").Replace("<b>SI<b>", "<b>OK<b>")))
            Assert.That(cuerpo, [Does].Contain(String.Format(liga, base + i, pedidos(i), "NO")))
        Next
        ' Exactly one approve and one reject link per order, three of each.
        Assert.That(Regex.Matches(cuerpo, "<b>OK<b></a>").Count, [Is].EqualTo(3))
        Assert.That(Regex.Matches(cuerpo, "<b>NO<b></a>").Count, [Is].EqualTo(3))
        ' Each total appears bold at the end of its table row, formatted with two decimals and a
        ' thousands separator.
        For Each total In {"348.00", "1,160.00", "812.50"}
            Assert.That(cuerpo, [Does].Contain("<b>" & total & "<b></td></tr>"))
        Next
        Assert.That(cuerpo, [Does].Contain("MATERIAL URGENTE"))
        Assert.That(cuerpo, [Does].Contain("CYLEDOR SA DE CV"))

        ' Una solicitud por lugar marcado, con lo que mostraba la forma.
        Dim tabla As New DataTable
        ' Only rows numbered from base upward are read, so rows kept from earlier runs are
        ' excluded.
        Using cnn = cyleDor.Conexiones.Glb_cnnServer()
            Dim cmd As New SqlClient.SqlCommand("Select * From TareasAumentosLimites Where IdAumento >= @p0 Order By IdAumento", cnn)
            cmd.Parameters.AddWithValue("@p0", base)
            tabla.Load(cmd.ExecuteReader())
        End Using
        Assert.That(tabla.Rows.Count, [Is].EqualTo(3))
        ' Concepto is "AUTORIZACION ORDEN : " plus the order and a CR, followed by a space and the
        ' upper-cased concept when one was typed. FechaSol is each place's picker date: today,
        ' yesterday, today.
        Dim esperado = {
            New Object() {base, Inventario, "INVENTARIO", "MATERIALES", 348D, "MATERIAL URGENTE", "AUTORIZACION ORDEN : " & Inventario & vbCr & " PARA LA LINEA 2", Hoy},
            New Object() {base + 1, SinInventario, "SIN INVENTARIO", "SERVICIOS", 1160D, "SERVICIO DE AIRE", "AUTORIZACION ORDEN : " & SinInventario & vbCr, Hoy.AddDays(-1)},
            New Object() {base + 2, Taller, "TALLER", "REFACCIONES", 812.5D, "REFACCIONES DEL TRACTOR", "AUTORIZACION ORDEN : " & Taller & vbCr, Hoy}}
        For i = 0 To 2
            Dim r = tabla.Rows(i)
            Assert.That({r("IdAumento"), r("Orden"), r("TipoAumento"), r("idLimite"), r("Cantidad"), r("Asunto"), r("Concepto"), r("FechaSol")},
                        [Is].EqualTo(esperado(i)))
            ' Fields every row shares: requester, supervisor as responsible, company and branch
            ' 01, the requester's name, and status PENDIENTE.
            Assert.That({r("idSolicita"), r("idResponsable"), r("idEmpresa"), r("idSucursal"), r("Solicitante"), r("Estatus")},
                        [Is].EqualTo(New Object() {idAdmin, idSupervisor, "01", "01", "ADMINISTRADOR", "PENDIENTE"}))
        Next

        ' Cada pedido lleva la fecha de su lugar y pierde su código anterior.
        Assert.That(Valor("Select Fecha From Pedidos Where Pedido = @p0", Inventario), [Is].EqualTo(Hoy))
        ' Sending writes each place's date back to its order and leaves CodigoDwh as an empty
        ' string.
        Assert.That(Valor("Select CodigoDwh From Pedidos Where Pedido = @p0", Inventario), [Is].EqualTo(""))
        Assert.That(Valor("Select Fecha From Pedidos Where Pedido = @p0", SinInventario), [Is].EqualTo(Hoy.AddDays(-1)))
        Assert.That(Valor("Select CodigoDwh From Pedidos Where Pedido = @p0", SinInventario), [Is].EqualTo(""))
        ' The workshop order's date is updated in PedidosTaller as well.
        Assert.That(Valor("Select Fecha From PedidosTaller Where Pedido = @p0", Taller), [Is].EqualTo(Hoy))

        ' La forma queda limpia.
        For i = 1 To 3
            ' After a successful send, places 1 to 3 are cleared and unchecked, and so is the main
            ' subject.
            Assert.That({Caja("txtPedido" & i).Text, Caja("txtCuerpoMensaje" & i).Text, Caja("TxtAsunto" & i).Text, Caja("txtTotal" & i).Text},
                        [Is].EqualTo({"", "", "", ""}))
            Assert.That(Marca(i), [Is].False)
        Next
        Assert.That(Caja("txtAsunto").Text, [Is].Empty)
    End Sub

End Class

''' <summary>
''' Un mensaje .eml tal como lo dejó el sustituto de correo: encabezados (con las palabras
''' codificadas =?charset?B|Q?...?= ya leídas) y el cuerpo según su Content-Transfer-Encoding.
''' </summary>
Public Class Correo

    ''' <summary>
    ''' Header names compare case-insensitively; when a name appears twice, the later value replaces
    ''' the earlier one.
    ''' </summary>
    Private ReadOnly encabezados As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    ''' <summary>
    ''' Body text after undoing the transfer encoding and applying the charset from Content-Type.
    ''' </summary>
    Public Cuerpo As String

    ''' <summary>
    ''' Returns Nothing for a header that is absent; Lee wraps each lookup with If(..., "") before
    ''' using it.
    ''' </summary>
    Public Function Encabezado(ByVal nombre As String) As String
        Dim v As String = Nothing
        Return If(encabezados.TryGetValue(nombre, v), v, Nothing)
    End Function

    Public Shared Function Lee(ByVal archivo As String) As Correo
        ' The whole file is read with the same code page that Lee and Imprimible later use to turn
        ' text back into bytes.
        Dim texto = File.ReadAllText(archivo, Encoding.GetEncoding(28591))
        ' Headers end at the first blank line. A file without one makes IndexOf return -1 and the
        ' Substring call throw.
        Dim corte = texto.IndexOf(vbCrLf & vbCrLf)
        Dim c As New Correo
        ' Folded headers are unfolded first: a CRLF followed by spaces or tabs becomes one space,
        ' so "Subject: a\r\n  b" reads "Subject: a b".
        Dim lineas = Regex.Replace(texto.Substring(0, corte), "\r\n[ \t]+", " ").Split({vbCrLf}, StringSplitOptions.None)
        For Each l In lineas
            ' Splits at the first colon; lines with no colon, or one in first position, are
            ' skipped. The value is trimmed and its encoded words are decoded.
            Dim p = l.IndexOf(":"c)
            If p > 0 Then c.encabezados(l.Substring(0, p).Trim()) = Palabras(l.Substring(p + 1).Trim())
        Next
        ' The body starts after the four characters of the blank-line CRLFCRLF.
        Dim cuerpo = texto.Substring(corte + 4)
        Dim bytes As Byte()
        ' A missing Content-Transfer-Encoding header falls to Case Else, which takes the body text
        ' as it is.
        Select Case LCase(If(c.Encabezado("Content-Transfer-Encoding"), ""))
            ' All whitespace, including line breaks, is removed because FromBase64String rejects
            ' wrapped lines.
            Case "base64" : bytes = Convert.FromBase64String(Regex.Replace(cuerpo, "\s", ""))
            Case "quoted-printable" : bytes = Imprimible(cuerpo)
            Case Else : bytes = Encoding.GetEncoding(28591).GetBytes(cuerpo)
        End Select
        ' The charset may be quoted or not and ends at a quote or semicolon; without one the bytes
        ' are read as UTF-8.
        Dim juego = Regex.Match(If(c.Encabezado("Content-Type"), ""), "charset=""?([^"";]+)", RegexOptions.IgnoreCase)
        c.Cuerpo = If(juego.Success, Encoding.GetEncoding(juego.Groups(1).Value), Encoding.UTF8).GetString(bytes)
        Return c
    End Function

    ''' <summary>
    ''' Removes soft line breaks ("=" at the end of a line) first, then turns each "=" and two hex
    ''' digits into one byte, so "caf=C3=A9" gives the bytes 63 61 66 C3 A9. An "=" in the last two
    ''' positions is copied as is.
    ''' </summary>
    Private Shared Function Imprimible(ByVal texto As String) As Byte()
        Dim b As New List(Of Byte), l = Encoding.GetEncoding(28591).GetBytes(Regex.Replace(texto, "=\r\n", ""))
        Dim i = 0
        While i < l.Length
            If l(i) = AscW("="c) AndAlso i + 2 < l.Length Then
                b.Add(Convert.ToByte(Encoding.ASCII.GetString(l, i + 1, 2), 16)) : i += 3
            Else
                b.Add(l(i)) : i += 1
            End If
        End While
        Return b.ToArray()
    End Function

    ''' <summary>
    ''' Whitespace between two adjacent encoded words is removed first, so split subjects join
    ''' without spaces. Then each =?charset?B|Q?text?= is decoded in the charset it names.
    ''' </summary>
    Private Shared Function Palabras(ByVal valor As String) As String
        Return Regex.Replace(Regex.Replace(valor, "\?=\s+=\?", "?==?"), "=\?([^?]+)\?([BbQq])\?([^?]*)\?=",
            Function(m)
                Dim juego = Encoding.GetEncoding(m.Groups(1).Value)
                If UCase(m.Groups(2).Value) = "B" Then Return juego.GetString(Convert.FromBase64String(m.Groups(3).Value))
                ' In Q words an underscore stands for a space and is replaced before the hex
                ' escapes are decoded, so "Aumento_de" gives "Aumento de".
                Return juego.GetString(Imprimible(m.Groups(3).Value.Replace("_", " ")))
            End Function)
    End Function

End Class
