''' <summary>
''' Autorizaciones (las solicitudes del usuario, su detalle, autorizar varias, pólizas) y las
''' boletas de fletes, abiertas desde el menú de la ventana principal.
''' </summary>
<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public Class PruebasAutorizaciones

    ''' <summary>
    ''' Prepara opens a new form for each test and Termina closes it.
    ''' </summary>
    Private forma As cyleDor.frmAutorizaciones
    ''' <summary>
    ''' The IDs are read back after the insert because the table assigns them. Tests use them as
    ''' solicitante and filter values.
    ''' </summary>
    Private idJuan, idOtro As Integer

    <SetUp>
    Public Sub Prepara()
        ' Clearing before inserting, as well as in Termina, keeps rows left by an interrupted run
        ' from changing the counts.
        Limpia()
        Ejecuta("Insert Into Gob_Usuarios (Usuario, Nombre, Correo) Values ('JUAN', 'JUAN PEREZ', 'juan@localhost'), ('OTRO', 'OTRO JEFE', 'otro@localhost')")
        idJuan = CInt(Valor("Select ID From Gob_Usuarios Where Usuario = 'JUAN'"))
        idOtro = CInt(Valor("Select ID From Gob_Usuarios Where Usuario = 'OTRO'"))
        Ejecuta("Insert Into Sucursales (Id_Empresa, Id_Sucursal, Nombre) Values ('01', '03', 'SUR')")
        Ejecuta("Insert Into Proveedores (Id_Empresa, Proveedor, Nombre) Values ('01', '100', 'PROVEEDOR CIEN'), ('01', '200', 'PROVEEDOR DOSCIENTOS')")
        ' Every pedido is pending authorization with a total of 1160. Only sucursal, proveedor and
        ' estatus vary, and AUT0000005 is Cancelado.
        Dim pedido = "Insert Into Pedidos (Id_Empresa, Id_Sucursal, Pedido, Fecha, Tipo, Proveedor, Observ1, Estatus, TempAutorizado, Total) " &
                     "Values ('01', @p0, @p1, @p2, 'SININVENT', @p3, 'PAPELERIA', @p4, 'PENDIENTE', 1160)"
        Ejecuta(pedido, "01", "AUT0000001", Date.Today, "100", "CAPTURA")
        Ejecuta(pedido, "03", "AUT0000002", Date.Today, "200", "CAPTURA")
        Ejecuta(pedido, "01", "AUT0000003", Date.Today, "100", "CAPTURA")
        Ejecuta(pedido, "01", "AUT0000004", Date.Today, "100", "CAPTURA")
        Ejecuta(pedido, "01", "AUT0000005", Date.Today, "100", "Cancelado")
        Dim solicitud = "Insert Into comhistorialAutorizaciones (id_empresa, Pedido, FechaSolicitud, id_Solicita, id_autoriza, Autoriza, Autorizado) " &
                        "Values ('01', @p0, @p1, @p2, @p3, 'ADMINISTRADOR', @p4)"
        ' Requests with id_autoriza 1 are the ones the form lists and updates, as the later
        ' queries on id_autoriza = 1 show. AUT0000002 is requested by user 1 instead of idJuan.
        Ejecuta(solicitud, "AUT0000001", Date.Today, idJuan, 1, "PENDIENTE")
        Ejecuta(solicitud, "AUT0000002", Date.Today, 1, 1, "PENDIENTE")
        Ejecuta(solicitud, "AUT0000003", Date.Today, idJuan, 1, "AUTORIZADO")
        ' Dated two months back, so it appears only when the month filter or the date range
        ' reaches that month.
        Ejecuta(solicitud, "AUT0000004", Date.Today.AddMonths(-2), idJuan, 1, "RECHAZADO")
        ' A second request for AUT0000001, addressed to idOtro. AUT0000001 must still appear only
        ' once in the lists.
        Ejecuta(solicitud, "AUT0000001", Date.Today, idJuan, idOtro, "PENDIENTE")
        ' Pending, but its pedido is cancelled, so it never appears in the list.
        Ejecuta(solicitud, "AUT0000005", Date.Today, idJuan, 1, "PENDIENTE")

        forma = AbreDesdeMenu(Of cyleDor.frmAutorizaciones)("mnuAutorizaciones")
    End Sub

    <TearDown>
    Public Sub Termina()
        forma.Close()
        FormaPorOmision("MdiPrincipal").Close()
        Limpia()
    End Sub

    Private Sub Limpia()
        ' These tables are emptied completely, while the shared catalogs below lose only the rows
        ' this fixture added.
        For Each tabla In {"comhistorialAutorizaciones", "Pedidos", "RelBoletasFletesPedido", "ComEntradas", "Articulos", "Clientes", "CtbMovimientos"}
            Ejecuta("Delete From " & tabla)
        Next
        Ejecuta("Delete From Proveedores Where Proveedor In ('100', '200')")
        Ejecuta("Delete From Sucursales Where Id_Sucursal = '03'")
        Ejecuta("Delete From Gob_Usuarios Where Usuario In ('JUAN', 'OTRO')")
    End Sub

    Private ReadOnly Property Grid As DataGridView
        Get
            Return Campo(Of DataGridView)(forma, "Grid")
        End Get
    End Property

    Private Function Pedidos() As String()
        Return Grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("ColPedido").Value)).ToArray()
    End Function

    ''' <summary>
    ''' Sets only the estatus filter, then refreshes and returns the listed pedidos. The other
    ''' filters keep whatever the caller set.
    ''' </summary>
    Private Function Lista(Optional ByVal estatus As String = "TODAS") As String()
        Campo(Of ComboBox)(forma, "cmbEstatusSolicitud").SelectedItem = estatus
        Campo(Of Button)(forma, "cmdRefrescar").PerformClick()
        Procesa()
        Return Pedidos()
    End Function

    ''' Un clic en la celda, como lo recibe el grid.
    Private Sub Clic(ByVal fila As Integer, ByVal columna As String)
        Grid.CurrentCell = Grid.Rows(fila).Cells(columna)
        ' A grid cell has no PerformClick, so the content-click handler is called with the same
        ' column index and row it would receive from a real click.
        Invoca(forma, "Grid_CellContentClick", Grid, New DataGridViewCellEventArgs(Grid.Columns(columna).Index, fila))
        Procesa()
    End Sub

    ''' <summary>
    ''' Wraps an action so that the form it runs on is closed afterwards if the action left it open,
    ''' which lets a modal form hand control back to the test.
    ''' </summary>
    Private Shared Function Cierra(ByVal accion As Action(Of Form)) As Action(Of Form)
        Return Sub(f)
                   accion(f)
                   If f.Visible Then f.Close()
               End Sub
    End Function

    <Test>
    Public Sub ListaSoloLasSolicitudesDelUsuarioConCadaFiltro()
        ' AUT0000005 is pending too, but its pedido is cancelled, so only two rows appear.
        Assert.That(Lista("PENDIENTE"), [Is].EquivalentTo({"AUT0000001", "AUT0000002"}))
        Dim todas = Lista()
        ' AUT0000004 falls outside the default period and AUT0000005's pedido is cancelled.
        ' AUT0000001 appears once despite its second request.
        Assert.That(todas, [Is].EquivalentTo({"AUT0000001", "AUT0000002", "AUT0000003"}))

        ' Estatus colors: yellow for PENDIENTE and light green for AUTORIZADO, and below, light
        ' pink for RECHAZADO.
        Dim colores = Grid.Rows.Cast(Of DataGridViewRow).ToDictionary(Function(r) CStr(r.Cells("ColPedido").Value), Function(r) r.Cells("ColEstatus").Style.BackColor)
        Assert.That(colores("AUT0000001"), [Is].EqualTo(Color.Yellow))
        Assert.That(colores("AUT0000003"), [Is].EqualTo(Color.LightGreen))

        Campo(Of ComboBox)(forma, "cmbNombreSolicita").SelectedValue = idJuan
        ' AUT0000002 drops out because user 1, not idJuan, requested it.
        Assert.That(Lista(), [Is].EquivalentTo({"AUT0000001", "AUT0000003"}))
        ' Index 0 clears the requester filter for the checks that follow.
        Campo(Of ComboBox)(forma, "cmbNombreSolicita").SelectedIndex = 0

        Campo(Of ComboBox)(forma, "cmbSucursal").SelectedItem = "03"
        Assert.That(Lista(), [Is].EqualTo({"AUT0000002"}))
        Campo(Of ComboBox)(forma, "cmbSucursal").SelectedItem = "TODAS"

        Campo(Of TextBox)(forma, "txtProveedor").Text = "200"
        Assert.That(Lista(), [Is].EqualTo({"AUT0000002"}))
        Campo(Of TextBox)(forma, "txtProveedor").Text = ""

        ' The month list is zero-based, so month m maps to index m - 1. The year combo holds
        ' Integer items.
        Campo(Of ComboBox)(forma, "CmbMes").SelectedIndex = Date.Today.AddMonths(-2).Month - 1
        Campo(Of ComboBox)(forma, "CmbEjercicio").SelectedItem = Date.Today.AddMonths(-2).Year
        Assert.That(Lista(), [Is].EqualTo({"AUT0000004"}))
        Assert.That(Grid.Rows(0).Cells("ColEstatus").Style.BackColor, [Is].EqualTo(Color.LightPink))

        ' El último día del rango entra completo, no solo su medianoche.
        Ejecuta("Update comhistorialAutorizaciones Set FechaSolicitud = @p0 Where Pedido = 'AUT0000002'", Date.Today.AddHours(15))
        ' The range runs from three months back to today, so AUT0000004 comes back, and
        ' AUT0000002, now at 15:00 today, must still match.
        Campo(Of CheckBox)(forma, "ChkFechas").Checked = True
        Campo(Of DateTimePicker)(forma, "dpFechaIni").Value = Date.Today.AddMonths(-3)
        Campo(Of DateTimePicker)(forma, "dpFechaFin").Value = Date.Today
        Assert.That(Lista(), [Is].EquivalentTo({"AUT0000001", "AUT0000002", "AUT0000003", "AUT0000004"}))
    End Sub

    ''' Un clic en Ver del renglón que contesta el detalle con ese botón; cuenta los detalles abiertos.
    Private Function Ver(ByVal fila As Integer, ByVal boton As String) As Integer
        ' Each form opened during the click gets the named button clicked and is then closed if it
        ' is still open.
        Using mensajes As New Dialogos(Cierra(Sub(f) Campo(Of Button)(f, boton).PerformClick()))
            Clic(fila, "ColVer")
            Return mensajes.Textos.Count
        End Using
    End Function

    <Test>
    Public Sub VerAbreUnSoloDetalleQueAutorizaORechazaHastaLaUnicaSolicitud()
        Dim filas = Lista("PENDIENTE")
        ' CmdSalir leaves without answering, so the list keeps both rows in the same order.
        Assert.That(Ver(0, "CmdSalir"), [Is].EqualTo(1))
        Assert.That(Pedidos(), [Is].EqualTo(filas))

        ' Rejecting writes RECHAZADO on the id_autoriza 1 request, sets the pedido's
        ' TempAutorizado to NO and removes it from the pending list.
        Assert.That(Ver(1, "CmdRechazar"), [Is].EqualTo(1))
        Assert.That(Valor("Select Autorizado From comhistorialAutorizaciones Where Pedido = @p0 And id_autoriza = 1", filas(1)), [Is].EqualTo("RECHAZADO"))
        Assert.That(Valor("Select TempAutorizado From Pedidos Where Pedido = @p0", filas(1)), [Is].EqualTo("NO"))
        Assert.That(Pedidos(), [Is].EqualTo({filas(0)}))

        ' After the rejection, the remaining pedido sits at index 0.
        Assert.That(Ver(0, "CmdAutorizar"), [Is].EqualTo(1))
        Assert.That(Valor("Select Autorizado From comhistorialAutorizaciones Where Pedido = @p0 And id_autoriza = 1", filas(0)), [Is].EqualTo("AUTORIZADO"))
        Assert.That(Valor("Select TempAutorizado From Pedidos Where Pedido = @p0", filas(0)), [Is].EqualTo("SI"))
        Assert.That(Pedidos(), [Is].Empty)
    End Sub

    <Test>
    Public Sub MarcaLasPendientesYAutorizaVarias()
        Lista()
        ' The check column is clicked on the last row, and a Yes answer marks every pending row at
        ' once, not just that one.
        Dim ultima = Grid.Rows.Count - 1
        Using New Dialogos(DialogResult.Yes)
            Clic(ultima, "ColChk")
        End Using
        ' A lazy query that is evaluated again at each assertion, so the later Empty check sees
        ' the grid as it is after the second click.
        Dim marcadas = Grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) CBool(r.Cells("ColChk").Value)).Select(Function(r) CStr(r.Cells("ColPedido").Value))
        Assert.That(marcadas, [Is].EquivalentTo({"AUT0000001", "AUT0000002"}))
        ' Answering No to the same click unmarks all of them.
        Using New Dialogos(DialogResult.No)
            Clic(ultima, "ColChk")
        End Using
        Assert.That(marcadas, [Is].Empty)

        Using New Dialogos(DialogResult.Yes)
            Clic(ultima, "ColChk")
        End Using
        Using mensajes As New Dialogos()
            Campo(Of Button)(forma, "BtnAutorizaVarias").PerformClick()
            Assert.That(mensajes.Todos, Does.Contain("Proceso de Autorizacion Listo"))
        End Using
        ' Three in all: AUT0000003 was already authorized, plus the two marked rows.
        Assert.That(Valor("Select Count(*) From comhistorialAutorizaciones Where id_autoriza = 1 And Autorizado = 'AUTORIZADO'"), [Is].EqualTo(3))
        Assert.That(Valor("Select Count(*) From Pedidos Where TempAutorizado = 'SI' And Pedido In ('AUT0000001', 'AUT0000002')"), [Is].EqualTo(2))
        Assert.That(Pedidos(), [Is].EqualTo({"AUT0000003"}))
    End Sub

    <Test>
    Public Sub CuentasMuestraLasPolizasDelPedido()
        ' Movements point to pedidos through Referencia. The E-2 line belongs to AUT0000002 and
        ' must not show up for AUT0000001.
        Dim movimiento = "Insert Into CtbMovimientos (Id_Empresa, Poliza, Fecha, Cuenta, Referencia, Cargo, Abono) Values ('01', @p0, @p1, @p2, @p3, @p4, @p5)"
        Ejecuta(movimiento, "E-1", Date.Today, "5101", "AUT0000001", 1000D, 0D)
        Ejecuta(movimiento, "E-1", Date.Today, "2101", "AUT0000001", 0D, 1000D)
        Ejecuta(movimiento, "E-2", Date.Today, "5101", "AUT0000002", 50D, 0D)
        Lista()
        ' The grid order is not fixed, so the row is found by its pedido.
        Dim fila = Array.IndexOf(Pedidos(), "AUT0000001")
        Dim cuentas As New List(Of String)
        Using New Dialogos(Cierra(Sub(f) cuentas.AddRange(Campo(Of DataGridView)(f, "Grid").Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Cuenta").Value)))))
            Clic(fila, "COLCUENTAS")
        End Using
        Assert.That(cuentas, [Is].EquivalentTo({"5101", "2101"}))
    End Sub

    ''' frmVerBoletasFletes no tiene columna en esta versión: se abre como lo hace ChecaPedido.
    Private Function Boletas(ByVal pedido As String, ByVal accion As Action(Of Form)) As Boolean
        ' Lista resets the estatus filter to TODAS, so both AUT0000001 and AUT0000003 are in the
        ' grid.
        Lista()
        ' ChecaPedido receives only a column name, so the pedido has to come from the current cell
        ' set here.
        Grid.CurrentCell = Grid.Rows(Array.IndexOf(Pedidos(), pedido)).Cells("ColPedido")
        Dim abierta = False
        ' abierta turns true only if a form reaches the action, so the return value tells whether
        ' the boleta window opened at all.
        Using New Dialogos(Cierra(Sub(f)
                                      abierta = True
                                      accion(f)
                                  End Sub), DialogResult.Yes)
            Invoca(forma, "ChecaPedido", "COLBOLETAS")
            Procesa()
        End Using
        Return abierta
    End Function

    <Test>
    Public Sub LasBoletasDelPedidoSeVenYSeBorranSoloEnCaptura()
        Ejecuta("Insert Into Articulos (Articulo, Nombre) Values ('FR-1', 'FRIJOL')")
        Ejecuta("Insert Into ComEntradas (Boleta, CodArticulo) Values ('B1', 'FR-1'), ('B2', 'FR-1')")
        Ejecuta("Insert Into RelBoletasFletesPedido (Pedido, Boleta, Tipo, PesoNeto, Procedencia, Chofer) Values " &
                "('AUT0000001', 'B1', 'SININVENT', 12340, 'RANCHO', 'PEDRO'), ('AUT0000001', 'B2', 'SININVENT', 8760, 'RANCHO', 'LUIS'), " &
                "('AUT0000003', 'B1', 'SININVENT', 500, 'RANCHO', 'PEDRO')")
        Ejecuta("Insert Into Clientes (Id_Cliente, Nombre) Values ('C1', 'TRANSPORTES DEL NORTE')")
        ' Every pedido gets LimiteCompras GASTOS and cliente C1 before the boleta window is
        ' opened.
        Ejecuta("Update Pedidos Set LimiteCompras = 'GASTOS', Id_Cliente = 'C1'")
        ' AUT0000003 leaves CAPTURA, so its boleta must survive the delete below.
        Ejecuta("Update Pedidos Set Estatus = 'ACTUALIZAD' Where Pedido = 'AUT0000003'")

        Dim renglones As String() = Nothing
        Dim quedan As Integer, total As String = Nothing
        Assert.That(Boletas("AUT0000001", Sub(f)
                                               Dim g = Campo(Of DataGridView)(f, "Grid")
                                               ' Each row is read as boleta:peso using the grid's
                                               ' thousands formatting; the last row is a total with
                                               ' no boleta.
                                               renglones = g.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("ColBoleta").Value) & ":" & CStr(r.Cells("ColPesoNeto").Value)).ToArray()
                                               g.CurrentCell = g.Rows(0).Cells("ColSuprimir")
                                               Invoca(f, "Grid_CellContentClick", g, New DataGridViewCellEventArgs(0, 0))
                                               quedan = g.Rows.Count
                                               ' The total row is read again after the delete to
                                               ' check that it was recalculated.
                                               total = CStr(g.Rows(quedan - 1).Cells("ColPesoNeto").Value)
                                           End Sub))
        ' 12,340 + 8,760 = 21,100 in the total row.
        Assert.That(renglones, [Is].EqualTo({"B1:12,340", "B2:8,760", ":21,100"}))
        ' Deleting B1 leaves B2 and the total row, which is now 8,760.
        Assert.That({quedan.ToString(), total}, [Is].EqualTo({"2", "8,760"}))
        Assert.That(Valor("Select Count(*) From RelBoletasFletesPedido Where Pedido = 'AUT0000001'"), [Is].EqualTo(1))

        Boletas("AUT0000003", Sub(f)
                                  Dim g = Campo(Of DataGridView)(f, "Grid")
                                  g.CurrentCell = g.Rows(0).Cells("ColSuprimir")
                                  Invoca(f, "Grid_CellContentClick", g, New DataGridViewCellEventArgs(0, 0))
                              End Sub)
        ' Still one row, because the delete has no effect once the pedido is ACTUALIZAD.
        Assert.That(Valor("Select Count(*) From RelBoletasFletesPedido Where Pedido = 'AUT0000003'"), [Is].EqualTo(1))
    End Sub

End Class
