' Prints purchase orders without inventory that are selected in the form's grid, and builds a
' summary report of such orders for a chosen date range. GenerarReporte reads the current grid row
' and checks the order date and reprint permission. It then fills a Crystal report with company
' data and, for an order whose status is ACTUALIZAD, marks the order as printed. The summary path
' starts at BtnReporteResumido_Click and calls GeneraReportePedidosResumido, which runs the query
' and parameters from EstableceSqlReporte and copies each result row into rpt_RepPedidosConInv
' before rpt_RepPedidos.rpt is loaded. The form-level fields Pedido, EstatusPedido and Reporte
' carry values between these steps.
Partial Public Class frmPedidosSinInvTaldedex
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs a chain of guards (row present, date allowed, reprint permission, user confirmation)
    ''' and shows the report only when all of them pass. Each guard that fails exits without
    ''' touching the print status.
    ''' </summary>
    Private Sub GenerarReporte()
        ' Cleared first, so the flag is True after this call only when the print status was
        ' actually updated below.
        NetVariables.RefrescaEstatusImpresionPedidoNew = False
        ' A grid with one row or fewer is treated as empty and nothing happens.
        If Grid.Rows.Count > 1 Then
            Pedido = Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColPedido").Value.ToString)
            TipoPedido = Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColTipo").Value.ToString)
            DeptoPedido = Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColDepartamento").Value.ToString)
            Id_Autorizacion = Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColId_Autorizacion").Value.ToString)
            DatosEmpresa(Glb_Id_Empresa)
            ' Today's date is formatted and converted back, which gives today at midnight. An
            ' order dated today passes, while an order dated tomorrow or later is refused.
            If DameFechaPedido(Trim(Pedido)) > CDate(Format(Date.Today, "yyyy/MM/dd")) Then
                MsgBox("No Tiene Permiso Para Imprimir el Pedido por Revision de Presupuesto.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Imposible Imprimir Pedido")
                Exit Sub
            End If
            ' Uppercased so the ACTUALIZAD comparison further down matches whatever case the
            ' stored status uses.
            EstatusPedido = UCase(DameValorPedido(Trim(Pedido), "ESTATUS"))
            ' Any print status other than exactly "NO" counts as already printed, so supervisor
            ' approval is required.
            If DameValorPedido(Trim(Pedido), "ESTATUSIMP") <> "NO" Then
                ' The permission key must be set before ShowDialog, and the outcome is read from
                ' the shared Supervisor value once the dialog closes.
                frmSupervisor.txtPermisoAutorizacion.Text = "REIMP_PEDSININV"
                frmSupervisor.ShowDialog()
                If Supervisor <> "SI" Then
                    MsgBox("No Tienes Permiso de Realizar Esta Operacion (Reimpresion de Pedidos Sin Inventariar) ", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Permiso Denegado")
                    Exit Sub
                Else
                    ' Reset after a successful approval, so the next reprint asks for the
                    ' supervisor again.
                    Supervisor = "NO"
                End If
            End If
            If MsgBox("Deseas Generar El Reporte del Pedido : " + Pedido, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Generar Reporte") = MsgBoxResult.Yes Then
                ' The report is loaded only when GeneraReportePedidoSinInv returns True, and
                ' dtTempPedidosSinInv is then used as its data source.
                If GeneraReportePedidoSinInv(Trim(Pedido), Trim(TipoPedido)) = True Then
                    Dim TForm As New FrmReporte
                    ' The file name depends on the report prefix and is read from the module
                    ' subfolder. For example, prefix A gives
                    ' GlbRutaAccesoReportes\Glb_Modulo\rptPedidosSinInvTaldedex_A.rpt.
                    NombreReporteCrystal = "rptPedidosSinInvTaldedex_" & Glb_Prefijo_Reporte & ".rpt"
                    Reporte.Load(GlbRutaAccesoReportes + "\" + Glb_Modulo + "\" + NombreReporteCrystal)
                    Reporte.SetDataSource(dtTempPedidosSinInv)
                    ' Each value is wrapped in single quotes so the formula field receives a
                    ' string literal.
                    Reporte.DataDefinition.FormulaFields.Item("NombreEmpresa").Text = "'" + Trim(GLb_NombreEmpresa) + "'"
                    Reporte.DataDefinition.FormulaFields.Item("CiudadEmpresa").Text = "'" + Trim(Glb_CiudadEdoPaisEmpresa) + "'"
                    Reporte.DataDefinition.FormulaFields.Item("DireccionEmpresa").Text = "'" + Trim(Glb_DomicilioEmpresa) + "'"
                    Reporte.DataDefinition.FormulaFields.Item("RFCEmpresa").Text = "'" + Trim(Glb_Rfc_Empresa) + "'"
                    Reporte.DataDefinition.FormulaFields.Item("TelefonoEmpresa").Text = "'" + Trim(Glb_TelefonoEmpresa) + "'"
                    ' A report file without the EstatusDocto formula throws here. The message
                    ' tells the user that printing continues without the status legend.
                    Try
                        Reporte.DataDefinition.FormulaFields.Item("EstatusDocto").Text = "'*** ESTATUS DEL DOCUMENTO : " + Trim(EstatusPedido) + " ***'"
                    Catch ex As Exception
                        MsgBox("El formato del reporte no esta actualizado (pulsa 'Sincronizar Reportes'), se imprimira sin la leyenda de estatus.", MsgBoxStyle.Exclamation, "Reporte desactualizado")
                    End Try
                    ' A numeric authorization id is turned into its subject text. Any other value,
                    ' including blank, prints the fixed text 'Autorizacion ORDEN'.
                    If IsNumeric(Id_Autorizacion) = True Then
                        Reporte.DataDefinition.FormulaFields.Item("Autorizacion").Text = "'" + DameAsuntoAutorizacionCompras(Id_Autorizacion) + "'"
                    Else
                        Reporte.DataDefinition.FormulaFields.Item("Autorizacion").Text = "'Autorizacion ORDEN'"
                    End If
                    TForm.Visor.ReportSource = Reporte
                    TForm.WindowState = FormWindowState.Maximized
                    TForm.Show()
                    ' Only orders in status ACTUALIZAD are marked as printed. Orders in any other
                    ' status are shown but their print status is left unchanged.
                    If EstatusPedido = "ACTUALIZAD" Then
                        If ActualizaEstatusImpresionPedido(Pedido) = True Then
                            NetVariables.RefrescaEstatusImpresionPedidoNew = True
                            ' The grid cell is updated in place, so the row shows SI without
                            ' reloading the grid.
                            Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColEstatusImp").Value = "SI"
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Highlights the concept text box when it receives focus.
    ''' </summary>
    Private Sub TxtConcepto_GotFocus(sender As Object, e As System.EventArgs) Handles TxtConcepto.GotFocus
        Call pubResalta(TxtConcepto)
    End Sub

    ''' <summary>
    ''' Returns True only when the query returned at least one row and every insert ran without
    ''' error. Any error jumps to salir, which closes the reader, restores the cursor, shows the
    ''' error text and returns False.
    ''' </summary>
    Private Function GeneraReportePedidosResumido() As Boolean
        On Error GoTo salir
        Dim sSql As String
        Dim Parametros As New List(Of SqlClient.SqlParameter)
        ' EstableceSqlReporte fills Parametros while it builds the text, so this call has to come
        ' before the parameters are added to the command.
        sSql = EstableceSqlReporte(Parametros)
        GeneraReportePedidosResumido = False
        Dim cmd2 As New SqlClient.SqlCommand(sSql, Glb_cnnServer)
        cmd2.Parameters.AddRange(Parametros.ToArray)
        Dim reader2 As SqlClient.SqlDataReader
        Dim cnnInserta As SqlClient.SqlConnection
        ' CloseConnection means that closing the reader further down also closes the connection
        ' the query used.
        reader2 = cmd2.ExecuteReader(CommandBehavior.CloseConnection)
        Cursor = Cursors.WaitCursor
        If reader2.HasRows Then
            ' While the reader is open, each row's insert runs on a connection taken from
            ' Glb_cnnServer() for that row, and that connection is closed after the insert.
            Do While reader2.Read
                sSql = ""
                sSql = sSql & " Insert Into                           "
                sSql = sSql & " rpt_RepPedidosConInv (                "
                sSql = sSql & " id_Empresa,                           "
                sSql = sSql & " id_Sucursal,                          "
                sSql = sSql & " LimiteCompras,                        "
                sSql = sSql & " Fecha,                                "
                sSql = sSql & " Pedido,                               "
                sSql = sSql & " Estatus,                              "
                sSql = sSql & " Depto,                                "
                sSql = sSql & " CentroGastos,                         "
                sSql = sSql & " Proveedor,                            "
                sSql = sSql & " NomProveedor,                         "
                sSql = sSql & " Observ1,                              "
                sSql = sSql & " Observ2,                              "
                sSql = sSql & " Cantidad,                             "
                sSql = sSql & " ImpIva,                               "
                sSql = sSql & " SubTotal,                             "
                sSql = sSql & " Total)                                "
                sSql = sSql & " Values  (                             "
                ' Text values are trimmed and quoted, and the date is written as yyyy/MM/dd.
                sSql = sSql & "'" & Trim(reader2.Item("id_Empresa")) & "',    "
                sSql = sSql & "'" & Trim(reader2.Item("id_Sucursal")) & "',   "
                sSql = sSql & "'" & Trim(reader2.Item("LimiteCompras")) & "', "
                sSql = sSql & "'" & Format(reader2.Item("Fecha"), "yyyy/MM/dd") & "', "
                sSql = sSql & "'" & Trim(reader2.Item("Pedido")) & "', "
                sSql = sSql & "'" & Trim(reader2.Item("Estatus")) & "', "
                sSql = sSql & "'" & Trim(reader2.Item("Depto")) & "', "
                sSql = sSql & "'" & Trim(reader2.Item("CentroGastos")) & "', "
                sSql = sSql & "'" & Trim(reader2.Item("Proveedor")) & "', "
                sSql = sSql & "'" & Trim(reader2.Item("NomProveedor")) & "', "
                sSql = sSql & "'" & Trim(reader2.Item("Observ1")) & "', "
                sSql = sSql & "'" & Trim(reader2.Item("Observ2")) & "', "
                ' Amounts are written with two decimals, so 10.456 is stored as 10.46.
                sSql = sSql & "'" & FormatNumber(reader2.Item("Cantidad"), 2) & "', "
                sSql = sSql & "'" & FormatNumber(reader2.Item("ImpIva"), 2) & "', "
                sSql = sSql & "'" & FormatNumber(reader2.Item("SubTotal"), 2) & "', "
                ' The Total column receives Importe, which is cost plus VAT. For example, costo
                ' 100 and impiva 16 store a Total of 116.
                sSql = sSql & "'" & FormatNumber(reader2.Item("Importe"), 2) & "') "
                cnnInserta = Glb_cnnServer()
                Call New SqlClient.SqlCommand(sSql, cnnInserta).ExecuteNonQuery()
                cnnInserta.Close()
            Loop
            ' An empty result leaves the function False, so the caller shows no report and no
            ' message.
            GeneraReportePedidosResumido = True
        End If
        Cursor = Cursors.Default
        reader2.Close()
        reader2 = Nothing
        Exit Function
salir:
        ' The reader is Nothing when the error happened before ExecuteReader.
        If reader2 IsNot Nothing Then reader2.Close()
        reader2 = Nothing
        Cursor = Cursors.Default
        GeneraReportePedidosResumido = False
        MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error ( GeneraReportePedidosResumido )")
    End Function

    ''' <summary>
    ''' The confirmation text appends Pedido, which holds whatever order was last taken from the
    ''' grid.
    ''' </summary>
    Private Sub BtnReporteResumido_Click(sender As System.Object, e As System.EventArgs) Handles BtnReporteResumido.Click
        If MsgBox("Deseas Generar El Reporte Resumido de los Pedidos de Compras Con los Parametros Seleccionados : " + Pedido, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Generar Reporte de Pedidos De Compras") = MsgBoxResult.Yes Then
            If GeneraReportePedidosResumido() Then
                Dim TForm As New FrmReporte
                NombreReporteCrystal = "rpt_RepPedidos.rpt"
                TForm.Text = "Reporte de Pedidos Sin Inventario Resumido"
                ' Unlike the single-order report, this file is loaded directly from
                ' GlbRutaAccesoReportes, without the module subfolder.
                Reporte.Load(GlbRutaAccesoReportes & NombreReporteCrystal)
                Reporte.DataDefinition.FormulaFields.Item("Titulo").Text = "'Sistema NetVOficina ( Reporte Resumido de Pedidos de Compras Sin Inventariar )'"
                ' The heading shows the period as dd/MM/yyyy, while the query filters on the same
                ' dates written as yyyy/MM/dd.
                Reporte.DataDefinition.FormulaFields.Item("Periodo").Text = "'Periodo Del : " & Format(DpFechaIni.Value, "dd/MM/yyyy") & " Al " & Format(DpFechaFin.Value, "dd/MM/yyyy") & "'"
                Reporte.DataDefinition.FormulaFields.Item("Estatus").Text = "'" & Trim(CboEstatusConsulta.Text) & "'"
                Reporte.DataDefinition.FormulaFields.Item("Empresa").Text = "'" & Trim(Glb_Id_Empresa) & "'"
                Reporte.DataDefinition.FormulaFields.Item("Sucursal").Text = "'" & Trim(CboSucursalConsulta.Text) & "'"
                Reporte.DataDefinition.FormulaFields.Item("LimiteCompra").Text = "'" & Trim(CboLimiteComprasConsulta.Text) & "'"
                Reporte.Refresh()
                TForm.Visor.ReportSource = Reporte
                TForm.WindowState = FormWindowState.Maximized
                System.Threading.Thread.Sleep(500)
                TForm.Show()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Builds a SELECT that joins Pedidos to PedidosTienda by order and to Proveedores by supplier.
    ''' It keeps only SININVENT orders with a cost center, in the current company and within the
    ''' date range. Each optional filter is added to the caller's list as a parameter, and the
    ''' caller must attach that same list to the command that runs the text.
    ''' </summary>
    Private Function EstableceSqlReporte(ByVal Parametros As List(Of SqlClient.SqlParameter)) As String
        Dim sSql As String = ""
        sSql = sSql & " Select P.Fecha,       "
        sSql = sSql & " P.id_Empresa,         "
        sSql = sSql & " P.id_Sucursal,        "
        sSql = sSql & " P.Pedido,             "
        sSql = sSql & " P.Centrogastos,       "
        sSql = sSql & " P.Proveedor,          "
        sSql = sSql & " PR.Nombre As NomProveedor , "
        sSql = sSql & " P.Depto,              "
        sSql = sSql & " P.LimiteCompras,      "
        sSql = sSql & " P.Estatus,            "
        sSql = sSql & " P.Cantidad,           "
        sSql = sSql & " P.Observ1,            "
        sSql = sSql & " P.Observ2,            "
        sSql = sSql & " P.cantidad,           "
        sSql = sSql & " P.costo As SubTotal,  "
        sSql = sSql & " P.impiva,             "
        ' El reporte detallado (GeneraReportePedidosSinInventariar) también lee estas columnas.
        sSql = sSql & " P.Solicita, P.Observ1 As Concepto, P.Cantidad As Pedida, P.Costo, P.Neto As SubTotalArt, "
        sSql = sSql & " P.Impuestos As ImpIvaTotal, P.Total, "
        ' Importe is the per-row cost plus VAT, and GeneraReportePedidosResumido stores it as
        ' Total.
        sSql = sSql & " (P.costo+P.impiva) As Importe         "
        sSql = sSql & " From Pedidos P,                       "
        sSql = sSql & " PedidosTienda PT, Proveedores PR      "
        sSql = sSql & " Where PT.pedido = P.pedido            "
        sSql = sSql & " And P.Proveedor = PR.Proveedor        "
        ' Both ends of the range are inclusive and compare dates only, because the picker values
        ' are formatted without a time.
        sSql = sSql & " And Fecha  >= '" & Format(DpFechaIni.Value, "yyyy/MM/dd") & "'"
        sSql = sSql & " And Fecha  <= '" & Format(DpFechaFin.Value, "yyyy/MM/dd") & "'"
        sSql = sSql & " And P.Tipo  = 'SININVENT'                                    "
        sSql = sSql & " And CentroGastos is not null                                  "
        If Trim(UCase(CboEstatusConsulta.Text)) <> "TODAS" And Trim(UCase(CboEstatusConsulta.Text)) <> "TODOS" And Len(Trim(UCase(CboEstatusConsulta.Text))) >= 1 Then
            sSql = sSql & " And P.Estatus = @Estatus"
            Parametros.Add(New SqlClient.SqlParameter("@Estatus", Trim(CboEstatusConsulta.Text)))
        End If
        sSql = sSql & " And P.id_Empresa = '" & Trim(Glb_Id_Empresa) & "'"
        If Trim(UCase(CboSucursalConsulta.Text)) <> "TODAS" And Trim(UCase(CboSucursalConsulta.Text)) <> "TODOS" And Len(Trim(UCase(CboSucursalConsulta.Text))) >= 1 Then
            sSql = sSql & " And P.Id_Sucursal = @Sucursal"
            Parametros.Add(New SqlClient.SqlParameter("@Sucursal", Trim(CboSucursalConsulta.Text)))
        End If
        ' The supplier filter applies whenever the text box holds anything other than spaces.
        If Len(Trim(txtProveedor.Text)) > 0 Then
            sSql = sSql & " And P.Proveedor = @Proveedor"
            Parametros.Add(New SqlClient.SqlParameter("@Proveedor", Trim(txtProveedor.Text)))
        End If
        If Trim(UCase(CboCompradorConsulta.Text)) <> "TODAS" And Trim(UCase(CboCompradorConsulta.Text)) <> "TODOS" And Len(Trim(UCase(CboCompradorConsulta.Text))) >= 1 Then
            sSql = sSql & " And Id_Comprador = @Comprador"
            Parametros.Add(New SqlClient.SqlParameter("@Comprador", Trim(CboCompradorConsulta.Text)))
        End If
        If Trim(UCase(CboDepartamentoConsulta.Text)) <> "TODAS" And Trim(UCase(CboDepartamentoConsulta.Text)) <> "TODOS" And Len(Trim(UCase(CboDepartamentoConsulta.Text))) >= 1 Then
            sSql = sSql & " And P.Depto = @Depto"
            Parametros.Add(New SqlClient.SqlParameter("@Depto", Trim(CboDepartamentoConsulta.Text)))
        End If
        If Trim(UCase(CboLimiteComprasConsulta.Text)) <> "TODAS" And Trim(UCase(CboLimiteComprasConsulta.Text)) <> "TODOS" And Len(UCase(CboLimiteComprasConsulta.Text)) >= 1 Then
            sSql = sSql & " And P.LimiteCompras = @LimiteCompras"
            Parametros.Add(New SqlClient.SqlParameter("@LimiteCompras", Trim(CboLimiteComprasConsulta.Text)))
        End If
        ' Rows come back sorted by company, branch, date and order.
        sSql = sSql & " Order By P.Id_empresa Asc, P.id_sucursal Asc, P.Fecha Asc, P.Pedido Asc   "
        Return sSql
    End Function

    ''' <summary>
    ''' On Error Resume Next means an error in the dialog or the lookup is ignored and the remaining
    ''' lines still run.
    ''' </summary>
    Private Sub BtnBuscaCli_Click(sender As Object, e As EventArgs) Handles BtnBuscaCli.Click
        On Error Resume Next
        frmSelCliente.ShowDialog()
        ' The selected client id is read from the shared Glb_IdCliente after the dialog closes.
        TxtIdCliente.Text = Trim(Glb_IdCliente)
        TxtNomCliente.Text = " " + TraeCliente(Trim(TxtIdCliente.Text))
        CmdRefrescar.Focus()
    End Sub

End Class
