Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' Pedidos sin inventario: sus renglones, la solicitud de autorización, la impresión del pedido y
''' los reportes resumido y detallado.
''' </summary>
Partial Public Class PruebasPedidosSinInv

    ''' Escribe el renglón en frmPedArtSinInv (concepto, sucursal, cantidad, costo, IVA; Nothing
    ''' deja lo que trae) y lo acepta.
    Private Shared Function Llena(ParamArray valores() As String) As Action(Of Form)
        ' The returned handler fills the boxes by position in the order of cajas, so the first
        ' value goes to TxtArticulo and the fifth to TxtImpIva. A Nothing skips its box. An empty
        ' call fills nothing and only accepts, which is how the removal confirmation is answered.
        ' More than five values would index past cajas and throw.
        Return Sub(f)
                   Dim cajas = {"TxtArticulo", "TxtSucursal1", "TxtPedida", "TxtCosto", "TxtImpIva"}
                   For i = 0 To valores.Length - 1
                       If valores(i) IsNot Nothing Then Campo(Of TextBox)(f, cajas(i)).Text = valores(i)
                   Next
                   Campo(Of Button)(f, "CmdAceptar").PerformClick()
               End Sub
    End Function

    ''' <summary>
    ''' Reads the order's header totals as one pipe-joined string,
    ''' Articulos|Cantidad|Subtotal|Impuestos|Total, so a single equality checks all five after each
    ''' row change. The expected strings carry the four decimals these columns show once converted
    ''' to text.
    ''' </summary>
    Private Function Totales(ByVal numero As String) As String
        Return CStr(Valor("Select Convert(VarChar(10), Articulos) + '|' + Convert(VarChar(10), Cantidad) + '|' + Convert(VarChar(12), Subtotal) + '|' + " &
                          "Convert(VarChar(12), Impuestos) + '|' + Convert(VarChar(12), Total) From Pedidos Where Pedido = @p0", numero))
    End Function

    ''' <summary>
    ''' Refreshes the list, selects the order and points CurrentCell at the wanted column of its
    ''' row. It then calls the form's Grid_CellContentClick handler directly with that column index
    ''' and row index, so the handler sees the same cell whether it reads the event arguments or
    ''' CurrentCell.
    ''' </summary>
    Private Sub ClicCelda(ByVal numero As String, ByVal columna As String)
        Selecciona(numero)
        Grid.CurrentCell = Renglon(numero).Cells(columna)
        Invoca(forma, "Grid_CellContentClick", Grid, New DataGridViewCellEventArgs(Grid.Columns(columna).Index, Grid.CurrentCell.RowIndex))
        Procesa()
    End Sub

    ''' El reporte del último visor abierto, que se cierra.
    Private Shared Function UltimoReporte() As ReportDocument
        ' Last() throws when no report viewer is open, so a test that expects a report fails here
        ' if the click produced none. The viewer is closed after its ReportSource is read, so the
        ' next call finds the viewer opened by the next report rather than this one.
        Dim visor = Application.OpenForms.OfType(Of cyleDor.FrmReporte)().Last()
        Dim reporte = CType(Campo(Of CrystalDecisions.Windows.Forms.CrystalReportViewer)(visor, "Visor").ReportSource, ReportDocument)
        visor.Close()
        Return reporte
    End Function

    ''' Un pedido dado de alta en la pantalla, con un renglón por concepto (1 × 100 y 16 de IVA, en su sucursal).
    Private Function PedidoConRenglones(ByVal sucursal As String, ParamArray conceptos() As String) As String
        ' Each concept becomes one row of quantity 1, cost 100 and IVA 16 in the given branch. An
        ' order with one concept therefore totals 100 + 16 = 116, the figures the report test
        ' checks.
        Dim numero = PedidoNuevo(sucursal)
        Selecciona(numero)
        Clic("CmdModificar")
        Campo(Of TabControl)(forma, "SSTab").SelectedTab = Campo(Of TabPage)(forma, "TabArticulos")
        ' One Llena handler is built per concept, in the same order as the clicks below, so the
        ' first click writes the first concept.
        Using New Dialogos(conceptos.Select(Function(c) CObj(Llena(c, sucursal, "1", "100", "16"))).ToArray())
            For Each concepto In conceptos
                Clic("CmdAgregaArticulos")
            Next
        End Using
        ' Leaves modify mode before returning, so the caller starts again from the list.
        Cancela()
        Return numero
    End Function

    ''' <summary>
    ''' Starts from an order with quantity 0, so its header totals come only from the rows added
    ''' here. The first two rows are FLETE 2 × 100 and MANIOBRAS 1 × 50, giving a subtotal of 250.
    ''' IVA is per unit, 2 × 16 + 1 × 8 = 40, for a total of 290 over two articles and quantity 3.
    ''' </summary>
    <Test>
    Public Sub AgregaModificaConsultaYQuitaRenglones()
        Pedido("8900000001", "Captura", hoy, "PENDIENTE", cantidad:=0D)
        Selecciona("8900000001")
        Clic("CmdModificar")
        Campo(Of TabControl)(forma, "SSTab").SelectedTab = Campo(Of TabPage)(forma, "TabArticulos")
        ' The two handlers answer the two Agregar clicks in order. The second row uses branch 07,
        ' which Prepara adds to Sucursales.
        Using New Dialogos(Llena("FLETE", "01", "2", "100", "16"), Llena("MANIOBRAS", "07", "1", "50", "8"))
            Clic("CmdAgregaArticulos")
            Clic("CmdAgregaArticulos")
        End Using
        Dim arti = Campo(Of DataGridView)(forma, "GridArti")
        ' Two rows plus a third, whose column 6 holds the 250 subtotal.
        Assert.That(arti.Rows.Count, [Is].EqualTo(3))
        Assert.That(arti.Rows(2).Cells(6).Value, [Is].EqualTo(FormatNumber(250D, 4)))
        Assert.That(Totales("8900000001"), [Is].EqualTo("2.0000|3.0000|250.0000|40.0000|290.0000"))
        Assert.That(Valor("Select Count(*) From PedidosTienda Where Pedido = '8900000001'"), [Is].EqualTo(2))

        ' Changing row 0 (FLETE) to quantity 4 while keeping its other boxes gives subtotal 4 ×
        ' 100 + 50 = 450, IVA 4 × 16 + 8 = 72, total 522 and quantity 5.
        arti.CurrentCell = arti.Rows(0).Cells(1)
        Using New Dialogos(Llena(Nothing, Nothing, "4"))
            Clic("CmdModificaArticulos")
        End Using
        Assert.That(Totales("8900000001"), [Is].EqualTo("2.0000|5.0000|450.0000|72.0000|522.0000"))

        ' Starts True, so the assertion fails if the consult dialog never opens and the handler
        ' never runs.
        Dim aceptarVisible = True
        arti.CurrentCell = arti.Rows(1).Cells(1)
        Using New Dialogos(CType(Sub(f As Form)
                                     aceptarVisible = Campo(Of Button)(f, "CmdAceptar").Visible
                                     f.Close()
                                 End Sub, Action(Of Form)))
            Clic("CmdConsultaArticulos")
        End Using
        Assert.That(aceptarVisible, [Is].False)
        Assert.That(Totales("8900000001"), [Is].EqualTo("2.0000|5.0000|450.0000|72.0000|522.0000"))

        ' Removing row 1 (MANIOBRAS) leaves only FLETE: 400 + 64 = 464, one article and quantity
        ' 4. Llena() with no values just accepts the confirmation.
        arti.CurrentCell = arti.Rows(1).Cells(1)
        Using New Dialogos(Llena())
            Clic("CmdQuitaArticulos")
        End Using
        Assert.That(Valor("Select Concepto From PedidoServicios Where Pedido = '8900000001'"), [Is].EqualTo("FLETE"))
        Assert.That(Totales("8900000001"), [Is].EqualTo("1.0000|4.0000|400.0000|64.0000|464.0000"))
        Cancela()

        ' In consult mode the branch grid has two rows, and its first shows quantity 4, the FLETE
        ' quantity after the change.
        Selecciona("8900000001")
        Clic("CmdConsultar")
        Assert.That(Campo(Of DataGridView)(forma, "GridSucursales").Rows.Count, [Is].EqualTo(2))
        Assert.That(Campo(Of DataGridView)(forma, "GridSucursales").Rows(0).Cells(3).Value, [Is].EqualTo(FormatNumber(4D, 2)))
        Clic("CmdCancela")
    End Sub

    ''' <summary>
    ''' The user with Autoriza = 'SI' is added first, so the request has someone to be sent to.
    ''' Finally removes that user even when an assertion fails.
    ''' </summary>
    <Test>
    Public Sub SolicitaLaAutorizacionDelPedidoEnCapturaPendiente()
        Ejecuta("Insert Into Gob_Usuarios (Usuario, Nombre, Depto, Autoriza) Values ('JEFECTRL', 'JEFE DE CONTROL', 'CONTROL', 'SI')")
        Try
            Pedido("8900000001", "Captura", hoy, "PENDIENTE")
            Using mensajes As New Dialogos()
                ' 8800000003 is ACTUALIZAD, so it is refused. 8800000002 is Captura but already
                ' authorized SI, and clicking it raises no message at all.
                ClicCelda("8800000003", "ColAutorizado")
                Assert.That(mensajes.Todos, Does.Contain("no tiene estatus de captura"))
            End Using
            Using mensajes As New Dialogos()
                ClicCelda("8800000002", "ColAutorizado")
                Assert.That(mensajes.Textos, [Is].Empty)
            End Using

            Dim enviar = CType(Sub(f As Form) Campo(Of Button)(f, "CmdEnviar").PerformClick(), Action(Of Form))
            ' Answers in order: Yes to the question, then the send form's CmdEnviar, then OK to
            ' the confirmation.
            Using mensajes As New Dialogos(DialogResult.Yes, enviar, DialogResult.OK)
                ClicCelda("8900000001", "ColAutorizado")
                Assert.That(mensajes.Todos, Does.Contain("fue enviada a JEFE DE CONTROL"))
            End Using
            ' The history row is found through the Id_Autorizacion the screen wrote on the order,
            ' which ties it to this order and to the ID of JEFECTRL.
            Dim id = Valor("Select Id_Autorizacion From Pedidos Where Pedido = '8900000001'")
            Assert.That(Valor("Select Count(*) From comhistorialAutorizaciones Where id_autorizacion = @p0 And Pedido = '8900000001' " &
                              "And Autorizado = 'PENDIENTE' And EstatusAutorizacion = 'ACTIVA' And Tabla = 'Pedidos' And TipoAutorizacion = 'ACTUALIZAR' " &
                              "And id_autoriza = (Select ID From Gob_Usuarios Where Usuario = 'JEFECTRL')", id), [Is].EqualTo(1))
            Lista()
            Assert.That(Renglon("8900000001").DefaultCellStyle.BackColor, [Is].EqualTo(Color.Yellow))

            ' A second request on the same order is refused. Answering No leaves the history with
            ' its single row.
            Using mensajes As New Dialogos(DialogResult.No)
                ClicCelda("8900000001", "ColAutorizado")
                Assert.That(mensajes.Todos, Does.Contain("Ya existe una Solicitud de Autorizacion previa"))
            End Using
            Assert.That(Valor("Select Count(*) From comhistorialAutorizaciones Where Pedido = '8900000001'"), [Is].EqualTo(1))
        Finally
            Ejecuta("Delete From Gob_Usuarios Where Usuario = 'JEFECTRL'")
        End Try
    End Sub

    <Test>
    Public Sub ImprimeElPedidoYLaReimpresionPideSupervisor()
        ' SUPER, with permission REIMP_PEDSININV and password 'clave', is the user the reprint
        ' signature uses. Both rows are removed in Finally.
        Ejecuta("Insert Into Gob_Usuarios (Usuario, Nombre, Password) Values ('SUPER', 'SUPERVISOR', 'clave')")
        Ejecuta("Insert Into Gob_Permisos (Usuario, Permiso) Values ('SUPER', 'REIMP_PEDSININV')")
        Try
            ' The end date is pushed five days ahead so the order dated tomorrow falls inside the
            ' listed range.
            Campo(Of DateTimePicker)(forma, "DpFechaFin").Value = hoy.AddDays(5)
            Pedido("8900000001", "ACTUALIZAD", hoy.AddDays(1), "SI")
            Using mensajes As New Dialogos()
                ' This ACTUALIZAD order, inserted directly with EstatusImp NO, only gets the
                ' budget review message.
                ClicCelda("8900000001", "ColEstatusImp")
                Assert.That(mensajes.Todos, Does.Contain("Revision de Presupuesto"))
            End Using

            ' Two rows in branch 01, each 1 × 100 with IVA 16.
            Dim numero = PedidoConRenglones("01", "FLETE", "MANIOBRAS")
            ' Autorizado en frmAutorizaciones (PruebasAutorizaciones); se actualiza aquí.
            Ejecuta("Update Pedidos Set TempAutorizado = 'SI' Where Pedido = @p0", numero)
            ' Un renglón de otra empresa con el mismo número de pedido no entra en la impresión.
            Ejecuta("Insert Into PedidoServicios (Id_Empresa, Pedido, Renglon, Concepto) Values ('02', @p0, 9, 'AJENO')", numero)
            Selecciona(numero)
            Using New Dialogos()
                ' Actualizar only accepts a Captura order authorized SI, which is set just above.
                Clic("CmdActualizar")
            End Using
            Using New Dialogos(DialogResult.Yes)
                ' The first print only asks for confirmation. UltimoReporte then takes the report
                ' it opened.
                ClicCelda(numero, "ColEstatusImp")
            End Using
            Dim reporte = UltimoReporte()
            Assert.That(reporte.DataDefinition.FormulaFields.Item("NombreEmpresa").Text, [Is].EqualTo("'CYLEDOR SA DE CV'"))
            ' Only the two rows of company 01 reach the report, each with the order's
            ' CentroGastos. The AJENO row of company 02 under the same number is left out.
            Assert.That(reporte.DataSource.Rows.Cast(Of DataRow).Select(Function(r) r("Concepto") & "|" & r("CentroGastos")), [Is].EquivalentTo({"FLETE|GASTOS", "MANIOBRAS|GASTOS"}))
            Assert.That(Valor("Select EstatusImp From Pedidos Where Pedido = @p0", numero), [Is].EqualTo("SI"))
            Assert.That(Renglon(numero).Cells("ColEstatusImp").Value, [Is].EqualTo("SI"))

            ' Builds a signature answer for SUPER with the given password; the reprint asks for it
            ' because EstatusImp is now SI.
            Dim firma = Function(clave As String) CType(Sub(f As Form)
                                                            Campo(Of TextBox)(f, "txtUsuario").Text = "SUPER"
                                                            Campo(Of TextBox)(f, "txtPassword").Text = clave
                                                            Campo(Of Button)(f, "CmdAceptar").PerformClick()
                                                        End Sub, Action(Of Form))
            ' A wrong password is refused and produces no report. The right one leads to the
            ' report question, answered Yes, and the reprint holds the same two rows.
            Using mensajes As New Dialogos(firma("mala"), DialogResult.OK)
                ClicCelda(numero, "ColEstatusImp")
                Assert.That(mensajes.Todos, Does.Contain("No Tienes Permiso"))
            End Using
            Using mensajes As New Dialogos(firma("clave"), DialogResult.Yes)
                ClicCelda(numero, "ColEstatusImp")
                Assert.That(mensajes.Todos, Does.Contain("Deseas Generar El Reporte del Pedido"))
            End Using
            Assert.That(UltimoReporte().DataSource.Rows.Count, [Is].EqualTo(2))
        Finally
            Ejecuta("Delete From Gob_Permisos Where Usuario = 'SUPER'")
            Ejecuta("Delete From Gob_Usuarios Where Usuario = 'SUPER'")
        End Try
    End Sub

    <Test>
    Public Sub ReportesResumidoYDetalladoDeLosPedidosListados()
        ' One order per branch, each 1 × 100 + 16 = 116.
        Dim uno = PedidoConRenglones("01", "FLETE"), dos = PedidoConRenglones("07", "FLETE")
        ' The expected Periodo formula is built from the range the SetUp leaves, ten days back to
        ' today, in dd/MM/yyyy and wrapped in single quotes as the formula text holds it.
        Dim periodo = "'Periodo Del : " & Format(hoy.AddDays(-10), "dd/MM/yyyy") & " Al " & Format(hoy, "dd/MM/yyyy") & "'"

        Using New Dialogos(DialogResult.Yes)
            Clic("BtnReporteResumido")
        End Using
        ' The summary table is filled when the button is clicked. The order in branch 07 shows a
        ' total of 116.00, and the detail table below gives 100.00 as the article subtotal of the
        ' order in 01.
        Assert.That(Valor("Select Count(*) From rpt_RepPedidosConInv"), [Is].EqualTo(2))
        Assert.That(Valor("Select Total From rpt_RepPedidosConInv Where Pedido = @p0", dos), [Is].EqualTo("116.00"))
        Dim reporte = UltimoReporte()
        Assert.That(reporte.DataDefinition.FormulaFields.Item("Titulo").Text, Does.Contain("Resumido"))
        Assert.That(reporte.DataDefinition.FormulaFields.Item("Periodo").Text, [Is].EqualTo(periodo))

        Using New Dialogos(DialogResult.Yes)
            Clic("BtnReporteDetallado")
        End Using
        Assert.That(Valor("Select Count(*) From RptPedidosSinInvViajes"), [Is].EqualTo(2))
        Assert.That(Valor("Select SubTotalArt From RptPedidosSinInvViajes Where Pedido = @p0", uno), [Is].EqualTo("100.00"))
        reporte = UltimoReporte()
        Assert.That(reporte.DataDefinition.FormulaFields.Item("Titulo").Text, Does.Contain("Detallado"))
        Assert.That(reporte.DataDefinition.FormulaFields.Item("Periodo").Text, [Is].EqualTo(periodo))
    End Sub

End Class
