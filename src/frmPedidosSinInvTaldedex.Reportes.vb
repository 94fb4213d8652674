' Handles the grid and button events of the purchase-order form and builds the rows its reports
' print from. Clicks on the orders grid look up the clicked order's authorization and status, then
' send an authorization request, run Actualiza or call GenerarReporte, depending on the column
' clicked. The item buttons copy the form's header fields into frmPedArtSinInv and open it to
' consult or remove the selected item. EstableceSqlPedido supplies the query that
' GeneraReportePedidoSinInv reads into dtTempPedidosSinInv, and GeneraReportePedidosSinInventariar
' copies EstableceSqlReporte's result into RptPedidosSinInvViajes one INSERT at a time. Both
' loaders turn the wait cursor on and return True only when the query returned at least one row.
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.FileIO
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource


Partial Public Class frmPedidosSinInvTaldedex
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Acts only on the ColAutorizado, ColAccion and ColEstatusImp columns of a data row. Both the
    ''' order status and the authorization state are read fresh from the database on every click, so
    ''' the grid's cached values cannot decide whether a request may be sent.
    ''' </summary>
    Private Sub Grid_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid.CellContentClick
        Dim renglon As Integer

        renglon = e.RowIndex
        ' Because And binds tighter than Or, a click on the header row (RowIndex -1) returns here
        ' whatever the column is, and so does a click on any column not named.
        If UCase(Trim(Grid.Columns(e.ColumnIndex).Name)) <> "COLESTATUSIMP" And UCase(Trim(Grid.Columns(e.ColumnIndex).Name)) <> "COLAUTORIZADO" And UCase(Trim(Grid.Columns(e.ColumnIndex).Name)) <> "COLACCION" And UCase(Trim(Grid.Columns(e.ColumnIndex).Name)) <> "COLESTATUSIMP" Or renglon < 0 Then
            Exit Sub
        Else
        ' Order number and branch come from the row of the current cell and go into shared
        ' variables that the authorization and report code can read after this handler returns.
        NetVariables.NumPedido = UCase(Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColPedido").Value.ToString))
        Sucursal = UCase(Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColSucursal").Value.ToString))

       
        '---------------------------Busca estatus de autorizacion
        ConfirmoPedidoSolicitud = Conexiones.DameValorPedido(NetVariables.NumPedido, "AUTORIZADO")
        EstatusPedidoSolicitud = Conexiones.DameValorPedido(NetVariables.NumPedido, "ESTATUS")
        ' The order type is set on every handled click, before any of the three actions, so each
        ' action runs with this form's type.
        NetVariables.GlbTipoPedido = "SIN INVENTARIO"

            '--------------Solicita Autorizacion

            If UCase(Trim(Grid.Columns(e.ColumnIndex).Name)) = "COLAUTORIZADO" And renglon >= 0 Then

                ' The comparison is trimmed and uppercased, so " captura " counts as CAPTURA. Any
                ' other status stops the request before any dialog is shown.
                If Trim(UCase(EstatusPedidoSolicitud)) <> "CAPTURA" Then
                    MsgBox("La Solicitud no tiene estatus de captura, no es posible enviarla", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Estatus Incorrecto de Solicitud")
                    Exit Sub
                End If

                ' A request is only offered while authorization is PENDIENTE. Any other state
                ' falls through silently with no message.
                If UCase(Trim(ConfirmoPedidoSolicitud)) = "PENDIENTE" Then
                    ' The check uses the same "Pedidos" table and "ACTUALIZAR" type that are
                    ' written into the dialog below, so it finds earlier requests of exactly the
                    ' kind this click would create. The user can still choose to send a duplicate.
                    If Conexiones.ExisteComSolicitudAutorizacion(NetVariables.NumPedido, "Pedidos", "ACTUALIZAR") = True Then
                        If MsgBox("Ya existe una Solicitud de Autorizacion previa pendiente de revisar. ¿Deseeas enviar otra nuevamente? ", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Solicitud de Autorizacion ") = MsgBoxResult.No Then
                            Exit Sub
                        End If
                    End If
                    If MsgBox("Deseas enviar la solicitud de este pedido de compra : " + Trim(NetVariables.NumPedido), MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Enviar solicitud de compra") = MsgBoxResult.Yes Then

                        FrmComSolicitaAutorizacion.txtTipoAutorizacion.Text = "ACTUALIZAR"
                        ' From here on, the request fields are taken from the clicked row
                        ' (renglon). The cell values are assigned directly, without ToString.
                        FrmComSolicitaAutorizacion.txtDocumento.Text = Grid.Rows(renglon).Cells("ColTipo").Value
                        FrmComSolicitaAutorizacion.txtId_Proveedor.Text = Grid.Rows(renglon).Cells("ColProveedor").Value
                        FrmComSolicitaAutorizacion.TxtProveedor.Text = Grid.Rows(renglon).Cells("ColNombreProveedor").Value
                        FrmComSolicitaAutorizacion.txt_Id_Sucursal.Text = Grid.Rows(renglon).Cells("ColSucursal").Value
                        FrmComSolicitaAutorizacion.txtTotal.Text = Grid.Rows(renglon).Cells("ColTotal").Value
                        FrmComSolicitaAutorizacion.txtTabla.Text = "Pedidos"
                        FrmComSolicitaAutorizacion.txtDeptoAutoriza.Text = "CONTROL"
                        FrmComSolicitaAutorizacion.txtMovimiento.Text = NetVariables.NumPedido
                        FrmComSolicitaAutorizacion.txtConcepto.Text = Grid.Rows(renglon).Cells("Comentarios").Value
                        ' The request time is stamped day-first with a 24-hour clock, for example
                        ' 05/03/2024 14:07:09.
                        FrmComSolicitaAutorizacion.txtFechaSolicitud.Text = Format(Date.Now, "dd/MM/yyyy HH:mm:ss")
                        FrmComSolicitaAutorizacion.Opacity = 0.9
                        ' Shown modally, so this handler does not return until the request dialog
                        ' closes.
                        FrmComSolicitaAutorizacion.ShowDialog()
                    Else
                        Exit Sub
                    End If
                End If

            Else

                ' ColAccion and ColEstatusImp are tested separately, but a click has only one
                ' column, so at most one of the two calls runs.
                If UCase(Trim(Grid.Columns(e.ColumnIndex).Name)) = "COLACCION" And renglon >= 0 Then
                    Actualiza()
                End If

                If UCase(Trim(Grid.Columns(e.ColumnIndex).Name)) = "COLESTATUSIMP" And renglon >= 0 Then
                    GenerarReporte()
                End If

            End If

        End If

    End Sub
    Private Sub Grid_CellContentDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid.CellContentDoubleClick
        ' A double-click on the first column prints the current order. The last grid row is
        ' excluded.
        If Grid.CurrentCell.ColumnIndex = 0 And Grid.CurrentCell.RowIndex < Grid.Rows.Count - 1 And Grid.Rows.Count >= 1 Then
            GenerarReporte()
        End If
    End Sub
    Private Sub CmdQuitaArticulos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdQuitaArticulos.Click
        Dim Articulo As String

        ' Stops on an empty item grid before CurrentCell is read, and on the totals row.
        If GridArti.Rows.Count < 1 OrElse GridArti.CurrentCell.RowIndex = GridArti.Rows.Count - 1 Then
            MsgBox("Selecciona Una Celda Valida e Intenta de Nuevo La Funcion", MsgBoxStyle.Information, "Celda Invalida")
            Exit Sub
        End If

        ' Action code 4 goes with the removal title set below. CmdConsultaArticulos sets 3 for the
        ' consult title.
        NetVariables.AccionArticulosPedidoServicios = 4
        ' The item key is the second cell of the selected row, trimmed.
        Articulo = Trim(GridArti.Rows(GridArti.CurrentCell.RowIndex).Cells(1).Value.ToString)

        ' The dialog receives a snapshot of the header controls, trimmed, so edits made on this
        ' form while it is open are not seen by it.
        frmPedArtSinInv.TxtArticulo.Text = Trim(Articulo)
        frmPedArtSinInv.TxtEmpresa.Text = Trim(NetVariables.Glb_Id_Empresa)
        frmPedArtSinInv.TxtSucursal.Text = Trim(CmbSucursal.Text)
        frmPedArtSinInv.TxtLimite.Text = Trim(CmbLimiteCompras.Text)
        frmPedArtSinInv.TxtPedido.Text = Trim(TxtPedido.Text)
        frmPedArtSinInv.TxtProveedor.Text = Trim(TxtCodProveedor.Text)
        frmPedArtSinInv.TxtNomProveedor.Text = Trim(TxtNomProveedor.Text)
        frmPedArtSinInv.TxtAutoNumSuc.Text = Trim(TxtAutoNumSuc.Text)
        frmPedArtSinInv.TxtFormato.Text = Trim(CmbTipoDocto.Text)
        frmPedArtSinInv.TxtDepartamento.Text = Trim(CmbDepartamento.Text)
        frmPedArtSinInv.TxtObservacion1.Text = Trim(TxtConcepto.Text)
        frmPedArtSinInv.TxtTitulo.Text = "Quitar Articulos Pedido de Compras sin Inventariar (" + Trim(TxtPedido.Text) + ")"
        frmPedArtSinInv.ShowDialog()
        ' The dialog is disposed and its reference cleared as soon as it closes.
        frmPedArtSinInv.Dispose()
        frmPedArtSinInv = Nothing

        ' Removal changes the order's items, so the item grid is reloaded. The consult path below
        ' skips this step.
        RellenaGridArti()

    End Sub
    Private Sub CmdConsultaArticulos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdConsultaArticulos.Click
        Dim Articulo As String

        ' Uses the same guards as the removal button: an empty grid, or the last row selected,
        ' shows the message and stops.
        If GridArti.Rows.Count < 1 OrElse GridArti.CurrentCell.RowIndex = GridArti.Rows.Count - 1 Then
            MsgBox("Selecciona Una Celda Valida e Intenta de Nuevo La Funcion", MsgBoxStyle.Information, "Celda Invalida")
            Exit Sub
        End If

        NetVariables.AccionArticulosPedidoServicios = 3
        Articulo = Trim(GridArti.Rows(GridArti.CurrentCell.RowIndex).Cells(1).Value.ToString)

        frmPedArtSinInv.TxtArticulo.Text = Trim(Articulo)
        frmPedArtSinInv.TxtEmpresa.Text = Trim(NetVariables.Glb_Id_Empresa)
        frmPedArtSinInv.TxtSucursal.Text = Trim(CmbSucursal.Text)
        frmPedArtSinInv.TxtLimite.Text = Trim(CmbLimiteCompras.Text)
        frmPedArtSinInv.TxtPedido.Text = Trim(TxtPedido.Text)
        frmPedArtSinInv.TxtProveedor.Text = Trim(TxtCodProveedor.Text)
        frmPedArtSinInv.TxtNomProveedor.Text = Trim(TxtNomProveedor.Text)
        frmPedArtSinInv.TxtAutoNumSuc.Text = Trim(TxtAutoNumSuc.Text)
        frmPedArtSinInv.TxtFormato.Text = Trim(CmbTipoDocto.Text)
        frmPedArtSinInv.TxtDepartamento.Text = Trim(CmbDepartamento.Text)
        frmPedArtSinInv.TxtObservacion1.Text = Trim(TxtConcepto.Text)
        frmPedArtSinInv.TxtTitulo.Text = "Consultar Articulos Pedido de Compras sin Inventariar (" + Trim(TxtPedido.Text) + ")"
        frmPedArtSinInv.ShowDialog()
        frmPedArtSinInv.Dispose()
        frmPedArtSinInv = Nothing
    End Sub
    ''' <summary>
    ''' Returns one row per service line of the order. The order header, the supplier name and the
    ''' order totals repeat on every line.
    ''' </summary>
    Private Function EstableceSqlPedido(ByVal Pedido1 As String, ByVal Tipo As String) As String
        Dim Sql As String
        Sql = ""

        Sql = Sql & " Select        "
        Sql = Sql & " P.id_empresa, "
        Sql = Sql & " P.id_sucursal,"
        Sql = Sql & " P.LimiteCompras,"
        Sql = Sql & " P.Pedido,     "
        Sql = Sql & " P.Tipo,       "
        Sql = Sql & " P.Fecha,      "
        Sql = Sql & " P.Proveedor,  "
        Sql = Sql & " PR.Nombre As NomProveedor,"
        Sql = Sql & " P.solicita,     "
        Sql = Sql & " P.depto,        "
        Sql = Sql & " P.Estatus,    "
        Sql = Sql & " P.id_comprador, "
        Sql = Sql & " P.confirmo,     "
        Sql = Sql & " P.observ1,      "
        Sql = Sql & " P.observ2,      "
        Sql = Sql & " P.formato,      "
        Sql = Sql & " P.moneda,       "
        Sql = Sql & " P.autonumsuc, "
        Sql = Sql & " P.fum,        "
        Sql = Sql & " P.id_usuario, "
        Sql = Sql & " P.EstatusImp,   "
        Sql = Sql & " P.centrogastos, "
        Sql = Sql & " P.Articulos,    "
        Sql = Sql & " P.RecArticulos, "
        Sql = Sql & " P.Cantidad,     "
        Sql = Sql & " P.RecCantidad,  "
        Sql = Sql & " PS.Concepto,  "
        Sql = Sql & " PS.Pedida,    "
        Sql = Sql & " PS.Costo ,    "
        Sql = Sql & " PS.Pedida,    "
        Sql = Sql & " PS.Concepto, "
        Sql = Sql & " PS.Costo, "
        Sql = Sql & " PS.impiva, "
        ' The line subtotal is net cost times the quantity ordered, for example 2 units at 150.00
        ' net gives 300.00. Order-level SubTotal, Impuestos and Total come from the header
        ' instead.
        Sql = Sql & " PS.costoneto  * PS.Pedida As SubTotalArt, "
        Sql = Sql & " P.Subtotal As SubTotal, "
        Sql = Sql & " P.Impuestos As ImpIvaTotal, "
        Sql = Sql & " P.Total "
        Sql = Sql & " From Pedidos P Inner join  Proveedores PR "
        Sql = Sql & " on P.Id_Empresa = PR.Id_Empresa and P.Proveedor = PR.Proveedor "
        Sql = Sql & " inner join PedidoServicios PS  "
        Sql = Sql & " on P.Id_Empresa = PS.Id_Empresa and P.pedido = PS.Pedido "
        Sql = Sql & " Where "
        ' Single quotes inside the values are doubled, so an order number such as A'1 is sent as
        ' 'A''1' and stays one literal.
        Sql = Sql & " P.Pedido = '" & Replace(Trim(Pedido1), "'", "''") & "'"
        Sql = Sql & " And P.Tipo   = '" & Replace(Trim(Tipo), "'", "''") & "'"

        EstableceSqlPedido = Sql

    End Function
    ''' <summary>
    ''' Rebuilds dtTempPedidosSinInv with one row per service line of the given order and type.
    ''' Returns True only if the query found rows. Errors jump to Error_Reporte, which shows the
    ''' message and returns False.
    ''' </summary>
    Private Function GeneraReportePedidoSinInv(ByVal Pedido1 As String, ByVal Tipo As String) As Boolean
        On Error GoTo Error_Reporte
        Dim sSql As String
        Dim rstReporte As SqlClient.SqlDataReader

        sSql = ""
        sSql = EstableceSqlPedido(Trim(Pedido1), Trim(Tipo))
        GeneraReportePedidoSinInv = False

        Dim cmd As New SqlClient.SqlCommand

        cmd = New SqlClient.SqlCommand(sSql, Conexiones.Glb_cnnServer)

        'Se ejecuta la consulta
        rstReporte = cmd.ExecuteReader(CommandBehavior.CloseConnection)
        Me.Cursor = Cursors.WaitCursor

        ' Runs before the loop, which copies the company name, city, address, tax ID and phone
        ' globals into every row.
        Call Conexiones.DatosEmpresa(Trim(NetVariables.Glb_Id_Empresa))

        ' Rows from the previous report are cleared first. An order with no lines therefore leaves
        ' the table empty and returns False.
        dtTempPedidosSinInv.Rows.Clear()

        If rstReporte.HasRows = True Then
            While rstReporte.Read()

                rowTemp = dtTempPedidosSinInv.NewRow
                rowTemp("Id_Empresa") = Trim(rstReporte("id_Empresa"))
                rowTemp("id_sucursal") = Trim(rstReporte("id_sucursal"))
                rowTemp("LimiteCompras") = Trim(rstReporte("LimiteCompras"))
                rowTemp("Pedido") = Trim(rstReporte("Pedido"))
                rowTemp("Depto") = Trim(rstReporte("Depto"))
                ' The date is stored as text, year first, for example 2024/03/05.
                rowTemp("Fecha") = Format(rstReporte("Fecha"), "yyyy/MM/dd")
                rowTemp("Solicita") = Trim(rstReporte("Solicita"))
                rowTemp("Proveedor") = Trim(rstReporte("Proveedor"))
                rowTemp("NomProveedor") = Trim(rstReporte("NomProveedor"))
                rowTemp("CentroGastos") = Trim(rstReporte("CentroGastos"))
                rowTemp("Observ1") = Trim(rstReporte("Observ1"))
                rowTemp("Observ2") = Trim(rstReporte("Observ2"))
                rowTemp("Concepto") = Trim(rstReporte("Concepto"))
                rowTemp("Comprador") = Trim(rstReporte("Id_Comprador"))
                ' FormatNumber turns amounts into text with regional grouping. For example, 1234.5
                ' at four decimals gives 1,234.5000 under en-US settings. Quantity keeps two
                ' decimals and money keeps four.
                rowTemp("Pedida") = FormatNumber(rstReporte("Pedida"), 2)
                rowTemp("Gastos") = 0
                rowTemp("Costo") = FormatNumber(rstReporte("Costo"), 4)
                rowTemp("ImpIva") = FormatNumber(rstReporte("ImpIva"), 4)
                rowTemp("SubTotalArt") = FormatNumber(rstReporte("SubTotalArt"), 4)
                rowTemp("ImpIvaTotal") = FormatNumber(rstReporte("ImpIvaTotal"), 4)
                rowTemp("SubTotal") = FormatNumber(rstReporte("SubTotal"), 4)
                rowTemp("Total") = FormatNumber(rstReporte("Total"), 4)
                rowTemp("NombreEmpresa") = Trim(GLb_NombreEmpresa)
                rowTemp("CiudadEmpresa") = Trim(Glb_CiudadEdoPaisEmpresa)
                rowTemp("DireccionEmpresa") = Trim(Glb_DomicilioEmpresa)
                rowTemp("RFCEmpresa") = Trim(Glb_Rfc_Empresa)
                rowTemp("TelefonoEmpresa") = Trim(Glb_TelefonoEmpresa)

                ' When Id_Autorizacion is numeric, the request subject is embedded with its
                ' apostrophes removed, so the text cannot close the surrounding quotes early.
                ' Otherwise a fixed ORDEN label is used.
                If IsNumeric(Id_Autorizacion) = True Then
                    rowTemp("Autorizacion") = "'Autorizacion = " + Replace(DameAsuntoAutorizacionCompras(Id_Autorizacion), "'", "") + "'"
                Else
                    rowTemp("Autorizacion") = "'Autorizacion ORDEN'"
                End If

                dtTempPedidosSinInv.Rows.Add(rowTemp)

            End While
            GeneraReportePedidoSinInv = True
        End If

        Me.Cursor = Cursors.Default
        rstReporte.Close()
        rstReporte = Nothing

        Exit Function

Error_Reporte:
        ' Only a reader that was actually opened is closed, and closing it also closes the
        ' connection. Cursor and result are reset whatever step failed.
        If rstReporte IsNot Nothing Then rstReporte.Close()
        rstReporte = Nothing
        Me.Cursor = Cursors.Default
        GeneraReportePedidoSinInv = False
        MsgBox(Err.Description, vbOKOnly, "Error ( GeneraReportePedidosSinInv )")

    End Function
    ''' <summary>
    ''' Copies the rows of the parameterized query from EstableceSqlReporte into
    ''' RptPedidosSinInvViajes, one INSERT per row read. Returns True only when at least one row was
    ''' copied.
    ''' </summary>
    Private Function GeneraReportePedidosSinInventariar() As Boolean
        On Error GoTo Error_Reporte
        Dim Sql As String
        Dim rstReporte As SqlClient.SqlDataReader
        Dim cnnInserta As SqlClient.SqlConnection

        Dim Parametros As New List(Of SqlClient.SqlParameter)
        Sql = ""
        Sql = EstableceSqlReporte(Parametros)
        GeneraReportePedidosSinInventariar = False

        Dim cmd As New SqlClient.SqlCommand

        cmd = New SqlClient.SqlCommand(Sql, Conexiones.Glb_cnnServer)
        ' The parameters filled by EstableceSqlReporte are attached to the command, so the filter
        ' values are not concatenated into the query text.
        cmd.Parameters.AddRange(Parametros.ToArray)

        'Se ejecuta la consulta
        rstReporte = cmd.ExecuteReader(CommandBehavior.CloseConnection)
        Me.Cursor = Cursors.WaitCursor

        If rstReporte.HasRows = True Then
            While rstReporte.Read()

                Sql = ""
                ' Unlike the single-order loader, every amount here is written with two decimals,
                ' and the values are placed between quotes as formatted text.
                Sql = Sql & " Insert Into                           "
                Sql = Sql & " RptPedidosSinInvViajes (              "
                Sql = Sql & " id_Empresa,                           "
                Sql = Sql & " id_Sucursal,                          "
                Sql = Sql & " LimiteCompras,                        "
                Sql = Sql & " Pedido,                               "
                Sql = Sql & " Fecha,                                "
                Sql = Sql & " Solicita,                             "
                Sql = Sql & " Proveedor,                            "
                Sql = Sql & " NomProveedor,                         "
                Sql = Sql & " CentroGastos,                         "
                Sql = Sql & " Observ1,                              "
                Sql = Sql & " Observ2,                              "
                Sql = Sql & " Concepto,                             "
                Sql = Sql & " Pedida,                               "
                Sql = Sql & " Costo,                                "
                Sql = Sql & " ImpIva,                               "
                Sql = Sql & " SubTotalArt,                          "
                Sql = Sql & " ImpIvaTotal,                          "
                Sql = Sql & " SubTotal,                             "
                Sql = Sql & " Total )                               "
                Sql = Sql & " Values  (                             "
                Sql = Sql & "'" & Trim(rstReporte("id_Empresa")) & "',      "
                Sql = Sql & "'" & Trim(rstReporte("id_Sucursal")) & "',     "
                Sql = Sql & "'" & Trim(rstReporte("LimiteCompras")) & "',   "
                Sql = Sql & "'" & Trim(rstReporte("Pedido")) & "',          "
                Sql = Sql & "'" & Format(rstReporte("Fecha"), "yyyy/MM/dd") & "',"
                Sql = Sql & "'" & Trim(rstReporte("Solicita")) & "',       "
                Sql = Sql & "'" & Trim(rstReporte("Proveedor")) & "',       "
                Sql = Sql & "'" & Trim(rstReporte("NomProveedor")) & "',    "
                Sql = Sql & "'" & Trim(rstReporte("CentroGastos")) & "',    "
                Sql = Sql & "'" & Trim(rstReporte("Observ1")) & "',         "
                Sql = Sql & "'" & Trim(rstReporte("Observ2")) & "',         "
                Sql = Sql & "'" & Trim(rstReporte("Concepto")) & "',        "
                Sql = Sql & "'" & FormatNumber(rstReporte("Pedida"), 2) & "',       "
                Sql = Sql & "'" & FormatNumber(rstReporte("Costo"), 2) & "',        "
                Sql = Sql & "'" & FormatNumber(rstReporte("ImpIva"), 2) & "',       "
                Sql = Sql & "'" & FormatNumber(rstReporte("SubTotalArt"), 2) & "',  "
                Sql = Sql & "'" & FormatNumber(rstReporte("ImpIvaTotal"), 2) & "',  "
                Sql = Sql & "'" & FormatNumber(rstReporte("SubTotal"), 2) & "',     "
                Sql = Sql & "'" & FormatNumber(rstReporte("Total"), 2) & "')        "
                ' Each INSERT gets its connection from Conexiones.Glb_cnnServer, and that
                ' connection is closed after the statement runs.
                cnnInserta = Conexiones.Glb_cnnServer()
                Call New SqlClient.SqlCommand(Sql, cnnInserta).ExecuteNonQuery()
                cnnInserta.Close()

            End While

            ' Company data is loaded only after rows were copied. When the query returns nothing,
            ' this call is skipped along with the True result.
            Call Conexiones.DatosEmpresa(Trim(NetVariables.Glb_Id_Empresa))
            GeneraReportePedidosSinInventariar = True
        End If

        Me.Cursor = Cursors.Default
        rstReporte.Close()
        rstReporte = Nothing

        Exit Function

Error_Reporte:
        If rstReporte IsNot Nothing Then rstReporte.Close()
        rstReporte = Nothing
        Me.Cursor = Cursors.Default
        GeneraReportePedidosSinInventariar = False
        MsgBox(Err.Description, vbOKOnly, "Error ( GeneraReportePedidosSinInventariar )")

    End Function
    
    Private Sub CmdReporte_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdReporte.Click

        ' The button, the ColEstatusImp column and a double-click on the first grid column all
        ' lead to this same GenerarReporte call.
        GenerarReporte()

    End Sub
End Class
