' Builds and runs the listing query for orders of type SININVENT and fills the grid with one
' coloured row per order, followed by a totals row. EstableceSql assembles the SQL text and
' refills the form-level ParametrosSql list; RellenaGrid then attaches that list to the command,
' so the two must run in that order. The remaining handlers open a blank order for capture and
' look up or pick the supplier for it.
Imports System.Data.SqlClient

Partial Public Class frmPedidosSinInvTaldedex
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared between EstableceSql, which replaces it with a new list on every call, and
    ''' RellenaGrid, which copies it into the command; it holds only the parameters of the most
    ''' recent query.
    ''' </summary>
    Private ParametrosSql As New List(Of SqlParameter)

    ''' <summary>
    ''' Returns the text of "Select * from ( branch1 [UNION ALL branch2] ) x Order By ...". Branch
    ''' one carries the on-screen filters, the date range and excludes CAPTURA orders; branch two
    ''' repeats the same filters without dates and keeps only CAPTURA orders, so orders still in
    ''' capture appear whatever their date.
    ''' </summary>
    Private Function EstableceSql() As String
        Dim Sql As String = ""
        Dim Union1 As String = ""
        Dim Union2 As String = ""
        Dim Ordenamiento As String = ""
        Dim Condiciones As String = ""

        Sql = ""
        Union1 = ""
        Union2 = ""
        ParametrosSql = New List(Of SqlParameter)

        ' Boletas and PesoBoletas are constant zero columns, so every row carries the same column
        ' set.
        Union1 = Union1 + " Select                                                        "
        Union1 = Union1 + " Pe.Fecha,                                                     "
        Union1 = Union1 + " Pe.Pedido,                                                    "
        Union1 = Union1 + " Pe.id_empresa,                                                "
        Union1 = Union1 + " Pe.id_Sucursal,                                               "
        Union1 = Union1 + " Pe.LimiteCompras,                                             "
        Union1 = Union1 + " Pe.Depto,                                                     "
        Union1 = Union1 + " Pe.Tipo,                                                      "
        Union1 = Union1 + " Pe.Formato,                                                   "
        Union1 = Union1 + " Pe.Proveedor,                                                 "
        Union1 = Union1 + " PR.Nombre as NomProv,                                         "
        Union1 = Union1 + " PR.Rfc,                                                       "
        Union1 = Union1 + " Coalesce(Pe.TempAccion,'') as Accion,Coalesce(Pe.TempAutorizado,'') as Autorizado, "
        Union1 = Union1 + " Pe.CentroGastos,                                              "
        Union1 = Union1 + " Pe.Confirmo,                                                  "
        Union1 = Union1 + " Pe.id_comprador,                                              "
        Union1 = Union1 + " Pe.Solicita,                                                  "
        Union1 = Union1 + " Pe.Observ1,                                                   "
        Union1 = Union1 + " Pe.id_autorizacion,                                                   "
        Union1 = Union1 + " Pe.Estatus,                                                   "
        Union1 = Union1 + " Pe.EstatusImp,                                                "
        Union1 = Union1 + " Pe.Fum,                                                       "
        Union1 = Union1 + " Pe.id_Usuario,                                                "
        Union1 = Union1 + " Pe.Articulos,                                                 "
        Union1 = Union1 + " 0 As Boletas,       "
        Union1 = Union1 + " 0 As PesoBoletas,"
        Union1 = Union1 + " Pe.Cantidad,                                                  "
        Union1 = Union1 + " Pe.Subtotal,                                                     "
        Union1 = Union1 + " Pe.Impuestos,                                                      "
        Union1 = Union1 + " Pe.Total "
        Union1 = Union1 + " From Pedidos Pe Inner Join  Proveedores PR on Pe.Id_Empresa = PR.Id_Empresa "
        Union1 = Union1 + " and Pe.Proveedor = PR.Proveedor                             "
        Union1 = Union1 + " Where Pe.Tipo  = 'SININVENT'                                    "

        ' A non-empty order filter replaces all other filters: the query then matches orders whose
        ' number contains the text, with no company, date or status limit and no second branch.
        If TxtFiltro.Text.Trim.Length > 0 Then
            Union1 = Union1 + "  AND Pe.Pedido like '%' + @Filtro + '%'"
            ParametrosSql.Add(New SqlParameter("@Filtro", TxtFiltro.Text.Trim))
            Condiciones = Condiciones + Union1
        Else
            If (Trim(UCase(CboEstatusConsulta.Text)) <> "TODAS" And Trim(UCase(CboEstatusConsulta.Text)) <> "TODOS" And Len(Trim(UCase(CboEstatusConsulta.Text))) >= 1) Then
                Union1 = Union1 + " And Pe.estatus     = @Estatus"
                ParametrosSql.Add(New SqlParameter("@Estatus", Trim(CboEstatusConsulta.Text)))
            End If
            If (Trim(UCase(CboEstatusAutorizacionConsulta.Text)) <> "TODAS" And Trim(UCase(CboEstatusAutorizacionConsulta.Text)) <> "TODOS" And Len(Trim(UCase(CboEstatusAutorizacionConsulta.Text))) >= 1) Then
                Union1 = Union1 + " And Pe.Confirmo    = @Confirmo"
                ParametrosSql.Add(New SqlParameter("@Confirmo", Trim(CboEstatusAutorizacionConsulta.Text)))
            End If

            ' The company condition is always added on this path, from the global company id.
            Union1 = Union1 + " And Pe.id_empresa  = @IdEmpresa"
            ParametrosSql.Add(New SqlParameter("@IdEmpresa", Trim(Glb_Id_Empresa)))

            If (Trim(UCase(CboSucursalConsulta.Text)) <> "TODAS" And Trim(UCase(CboSucursalConsulta.Text)) <> "TODOS" And Len(Trim(UCase(CboSucursalConsulta.Text))) >= 1) Then
                Union1 = Union1 + " And Pe.Id_sucursal = @IdSucursal"
                ParametrosSql.Add(New SqlParameter("@IdSucursal", Trim(CboSucursalConsulta.Text)))
            End If

            If (Len(Trim(txtProveedor.Text)) > 0) Then
                Union1 = Union1 + " And Pe.Proveedor   = @Proveedor"
                ParametrosSql.Add(New SqlParameter("@Proveedor", Trim(txtProveedor.Text)))
            End If
            If (Trim(UCase(CboCompradorConsulta.Text)) <> "TODAS" And Trim(UCase(CboCompradorConsulta.Text)) <> "TODOS" And Len(Trim(UCase(CboCompradorConsulta.Text))) >= 1) Then
                Union1 = Union1 + " And Id_Comprador   = @IdComprador"
                ParametrosSql.Add(New SqlParameter("@IdComprador", Trim(CboCompradorConsulta.Text)))
            End If
            If (Trim(UCase(CboDepartamentoConsulta.Text)) <> "TODAS" And Trim(UCase(CboDepartamentoConsulta.Text)) <> "TODOS" And Len(Trim(UCase(CboDepartamentoConsulta.Text))) >= 1) Then
                Union1 = Union1 + " And Pe.Depto = @Depto"
                ParametrosSql.Add(New SqlParameter("@Depto", Trim(CboDepartamentoConsulta.Text)))
            End If
            If ((Trim(UCase(CboLimiteComprasConsulta.Text)) <> "TODAS") And (Trim(UCase(CboLimiteComprasConsulta.Text)) <> "TODOS") And Len(UCase(CboLimiteComprasConsulta.Text)) >= 1) Then
                Union1 = Union1 + " And Pe.LimiteCompras = @LimiteCompras"
                ParametrosSql.Add(New SqlParameter("@LimiteCompras", Trim(CboLimiteComprasConsulta.Text)))
            End If
            ' The requester filter is used only when the combo has items and its SelectedValue is
            ' not 0; the value is passed as it is, without trimming.
            If (CboSolicitaPedidoConsulta.Items.Count > 0 AndAlso (CboSolicitaPedidoConsulta.SelectedValue <> 0)) Then
                Union1 = Union1 & " And Pe.Id_Solicita = @IdSolicita"
                ParametrosSql.Add(New SqlParameter("@IdSolicita", CboSolicitaPedidoConsulta.SelectedValue))
            End If

            '   AQUI HACEMOS EL FILTRO POR EL ESTADO DE LOS CHEQUES (Pagadas, SinChequeAsignado, Errores)
            If ((Trim(CboConsultaPedidoCheque.Text) <> "TODOS") And (Trim(CboConsultaPedidoCheque.Text) <> "TODAS") And (Trim(CboConsultaPedidoCheque.Text) <> "")) Then
                If Trim(CboConsultaPedidoCheque.Text) = "PAGADAS" Then
                    Union1 = Union1 + " And Pedido in (Select Pedido From RelPedidoCheque)        "
                Else
                    Union1 = Union1 + " And Pedido Not in (Select Pedido From RelPedidoCheque)    "
                End If
            End If
            ' The second branch is copied here, before the date conditions are added, so it gets
            ' every filter so far and the CAPTURA restriction instead of the dates.
            Condiciones = Condiciones + Union1
            ' **** Para incluir pedidos en captura ****
            Condiciones = Condiciones + " and Pe.estatus='CAPTURA'"

            ' Dates are written into the text as yyyy/MM/dd literals rather than parameters; only
            ' the date part of each picker is used, e.g. a start of 5 March 2024 gives Fecha >=
            ' '2024/03/05'.
            Union1 = Union1 + " And Fecha >= '" + Format(DpFechaIni.Value, "yyyy/MM/dd") + "' "
            Union1 = Union1 + " And Fecha <= '" + Format(DpFechaFin.Value, "yyyy/MM/dd") + "' "
            Union1 = Union1 + " and Pe.estatus<>'CAPTURA'"

        End If

        ' Columns are named without alias because they are read from the derived table x.
        Ordenamiento = " Order By id_empresa, id_sucursal, Fecha Desc, Pedido Desc "

        Sql = "Select * from (" + Union1

        ' PARA INCLUIR PEDIDOS DE CAPTURA EN OTRO ROJO,
        If TxtFiltro.Text.Trim.Length = 0 And (Trim(UCase(CboEstatusConsulta.Text)) = "TODAS" Or Trim(UCase(CboEstatusConsulta.Text)) = "TODOS" Or Len(Trim(UCase(CboEstatusConsulta.Text))) >= 1) Then
            Sql = Sql + " UNION ALL " & Condiciones
        End If

        Sql = Sql + " ) x " + Ordenamiento

        EstableceSql = Sql
    End Function

    ''' <summary>
    ''' Runs the query from EstableceSql, writes one grid row per order with totals, colours rows by
    ''' status and authorisation, then adds a totals row and shows the count in the window title.
    ''' </summary>
    Private Sub RellenaGrid()
        Dim TotalCantidad As Decimal
        Dim TotalSubtotal As Decimal
        Dim TotalImpuestos As Decimal
        Dim Totaltotal As Decimal
        Dim EstatusPedido As String = ""
        Dim Autorizado As String = ""
        Dim Sql As String = ""

        ' Any error jumps to the handler at the end, which closes the reader, restores the cursor
        ' and reports the message.
        On Error GoTo ErrRellenaGrid

        EstatusPedido = ""
        Autorizado = ""
        Sql = ""

        Sql = EstableceSql()

        Dim cmd As SqlCommand = New SqlCommand(Sql, Glb_cnnServer)
        cmd.Parameters.AddRange(ParametrosSql.ToArray())
        Dim reader As SqlDataReader
        ' CloseConnection makes closing the reader also close Glb_cnnServer; ExecuteReader needs
        ' that connection already open.
        reader = cmd.ExecuteReader(CommandBehavior.CloseConnection)
        Dim Contador As Integer
        Contador = 0
        Barra.Value = 0

        Me.Cursor = Cursors.WaitCursor

        Grid.Rows.Clear()
        If reader.HasRows Then
            Do While reader.Read

                EstatusPedido = UCase(Trim(reader.Item("Estatus")))
                Autorizado = Trim(reader.Item("Autorizado"))
                EstatusPedido = Trim(reader.Item("Accion"))

                ' The argument order must match the grid's column order; the first column shows
                ' the Accion value.
                Grid.Rows.Add(Trim(EstatusPedido),
                              Autorizado,
                              Trim(reader.Item("EstatusImp")),
                              Trim(reader.Item("Pedido")),
                              Trim(reader.Item("id_autorizacion")),
                              Trim(reader.Item("id_sucursal")),
                              Trim(reader.Item("LimiteCompras")),
                              Format(reader.Item("fecha"), "dd/MM/yyyy"),
                              Trim(reader.Item("Tipo")),
                              Trim(reader.Item("Formato")),
                              Trim(reader.Item("Depto")),
                              Trim(reader.Item("Estatus")),
                              Trim(reader.Item("Proveedor")),
                              Trim(reader.Item("Nomprov")),
                              Trim(reader.Item("Rfc")),
                              Trim(reader.Item("id_comprador")),
                              FormatNumber((reader.Item("Articulos")), 2),
                              FormatNumber((reader.Item("Cantidad")), 2),
                              FormatNumber((reader.Item("Subtotal")), 2),
                              FormatNumber((reader.Item("Impuestos")), 2),
                              FormatNumber((reader.Item("Total")), 2),
                              Trim(reader.Item("Observ1")),
                              Trim(reader.Item("Solicita")),
                              Format(reader.Item("fum"), "dd/MM/yyyy HH:mm:ss"),
                              Trim(reader.Item("Id_Usuario")))

                ' Totals add the raw database values, not the rounded strings shown in the row.
                TotalCantidad = TotalCantidad + CDec(reader.Item("Cantidad"))
                TotalSubtotal = TotalSubtotal + CDec(reader.Item("Subtotal"))
                TotalImpuestos = TotalImpuestos + CDec(reader.Item("Impuestos"))
                Totaltotal = Totaltotal + CDec(reader.Item("Total"))

                ' Rows are styled by Estatus: cancelled pink, CAPTURA grey, ACTUALIZAD white;
                ' other statuses keep the grid default.
                Select Case Trim(UCase(reader.Item("Estatus")))
                    Case "CANCELADO", "CANCPOS"
                        Grid.Rows(Grid.Rows.Count - 1).DefaultCellStyle.BackColor = Color.LightPink
                    Case "CAPTURA"
                        Grid.Rows(Grid.Rows.Count - 1).DefaultCellStyle.BackColor = Color.LightGray
                        Grid.Rows(Grid.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.DarkBlue
                        ' For capture rows the order-number cell shows authorisation: SI green, NO
                        ' salmon, anything else grey. A cell style outranks the row default, so
                        ' this cell keeps its colour even if the row turns yellow below.
                        Select Case UCase(Trim(reader.Item("Autorizado")))
                            Case "SI"
                                Grid.Rows(Grid.Rows.Count - 1).Cells("ColPedido").Style.BackColor = Color.LightGreen
                                Grid.Rows(Grid.Rows.Count - 1).Cells("ColPedido").Style.ForeColor = Color.DarkBlue
                            Case "NO"
                                Grid.Rows(Grid.Rows.Count - 1).Cells("ColPedido").Style.BackColor = Color.Salmon
                                Grid.Rows(Grid.Rows.Count - 1).Cells("ColPedido").Style.ForeColor = Color.Maroon
                            Case Else
                                Grid.Rows(Grid.Rows.Count - 1).Cells("ColPedido").Style.BackColor = Color.LightGray
                                Grid.Rows(Grid.Rows.Count - 1).Cells("ColPedido").Style.ForeColor = Color.DarkBlue
                        End Select
                        ' A capture row with an authorisation id above zero is turned yellow, e.g.
                        ' id 12 gives a yellow row while its order cell keeps the SI/NO colour.
                        If UCase(Trim(reader.Item("Id_Autorizacion"))) > 0 Then
                            Grid.Rows(Grid.Rows.Count - 1).DefaultCellStyle.BackColor = Color.Yellow
                            Grid.Rows(Grid.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.DarkBlue
                        End If

                    Case "ACTUALIZAD"
                        Grid.Rows(Grid.Rows.Count - 1).DefaultCellStyle.BackColor = Color.White
                        Grid.Rows(Grid.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.DarkBlue
                End Select

                ' Foreground and background are set to the same or near colours, so this cell
                ' reads as a colour mark: red when printed (SI), yellow otherwise.
                If UCase(Trim(reader.Item("EstatusImp"))) = "SI" Then
                    Grid.Rows(Grid.Rows.Count - 1).Cells("ColEstatusImp").Style.BackColor = Color.Red
                    Grid.Rows(Grid.Rows.Count - 1).Cells("colEstatusImp").Style.ForeColor = Color.Red
                Else
                    Grid.Rows(Grid.Rows.Count - 1).Cells("ColEstatusImp").Style.BackColor = Color.Yellow
                    Grid.Rows(Grid.Rows.Count - 1).Cells("ColEstatusImp").Style.ForeColor = Color.LightYellow
                End If

                Contador = Contador + 1
                ' Maximum is kept one above Value so the assignment never goes past the bar's
                ' limit; after 3 rows Maximum is 4 and Value 3.
                Barra.Maximum = Contador + 1
                Barra.Value = Contador

            Loop

        End If

        Barra.Value = Barra.Maximum
        ' A blank row is added for totals; only the four amount columns are filled, and it is
        ' counted neither in Contador nor in the title.
        Grid.Rows.Add("", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
        Grid.Rows(Grid.Rows.Count - 1).Cells("ColCantidad").Value = FormatNumber(TotalCantidad, 2)
        Grid.Rows(Grid.Rows.Count - 1).Cells("ColImpuestos").Value = FormatNumber(TotalImpuestos, 2)
        Grid.Rows(Grid.Rows.Count - 1).Cells("ColSubtotal").Value = FormatNumber(TotalSubtotal, 2)
        Grid.Rows(Grid.Rows.Count - 1).Cells("ColTotal").Value = FormatNumber(Totaltotal, 2)

        Grid.Rows(Grid.Rows.Count - 1).DefaultCellStyle.BackColor = Color.LightCyan
        ' Contador counts only data rows, so an empty result shows (0) with just the totals row in
        ' the grid.
        Me.Text = My.Application.Info.ProductName & " (" & CStr(Contador) & ") Pedidos Sin Inventariar Encontrados "

        Me.Cursor = Cursors.Default

        reader.Close()
        reader = Nothing
        Exit Sub
ErrRellenaGrid:
        ' The reader may still be Nothing if the failure came before ExecuteReader, hence the
        ' check.
        If reader IsNot Nothing Then reader.Close()
        reader = Nothing
        Me.Cursor = Cursors.Default
        Barra.Value = Barra.Maximum
        MsgBox(Err.Description, , "Error ( RellenaGrid )")
    End Sub

    ''' <summary>
    ''' Rebuilds the whole list from the current filter controls.
    ''' </summary>
    Private Sub CmdRefrescar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdRefrescar.Click
        RellenaGrid()
    End Sub

    ''' <summary>
    ''' Switches the form to capture a new order: sets the action flag to 1, enables the new-order
    ''' controls, clears the form, then loads defaults.
    ''' </summary>
    Private Sub CmdNuevo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdNuevo.Click
        AccionPedidosSinInv = 1

        DesActivaAcciones()
        ActivaOpciones()
        ActivaControles("NUEVO")
        ' Reset runs before the defaults below, so it does not wipe them.
        Reset()

        SSTab.SelectedTab = TabPedidos
        txtUsuario.Text = Glb_Usuario

        ' The buyer defaults to the logged-in user; if that leaves the combo text empty, the first
        ' item is taken, which needs at least one item in the list.
        CmbComprador.Text = Glb_Usuario
        If Len(Trim(CmbComprador.Text)) <= 0 Then
            CmbComprador.SelectedIndex = 0
        End If
        Glb_Id_Empresa = Trim(Glb_Id_Empresa)

        ' New orders of this form are always of type SININVENT with department GASTOS, status
        ' Captura and today's date.
        CmbTipo.Text = "SININVENT"
        txtFum.Text = Format(Date.Today, "dd/MM/yyyy")
        TxtEstatus.Text = "Captura"

        CmbDepartamento.Text = "GASTOS"
        CmbDepartamento.Enabled = True
        CmbTipoDocto.SelectedIndex = 0
        Text = " ( Nuevo Pedido Sin Inventario ) "
    End Sub

    ''' <summary>
    ''' Validates the supplier code when the box loses focus: a non-numeric or empty code clears
    ''' both boxes; otherwise the name is looked up and the status checked.
    ''' </summary>
    Private Sub TxtCodProveedor_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtCodProveedor.LostFocus

        ' With Resume Next, a failing lookup is skipped and the code runs on with whatever values
        ' are left.
        On Error Resume Next

        If Not IsNumeric(TxtCodProveedor.Text) Then
            TxtCodProveedor.Text = ""
            TxtNomProveedor.Text = ""
        Else
            TxtNomProveedor.Text = TraeProveedor(Trim(TxtCodProveedor.Text), "", "PROVEEDOR")
            ' Only the first four letters are compared, so any status starting with NORM, such as
            ' NORMAL, is accepted; any other status clears the boxes and returns focus to the
            ' code.
            If Mid(UCase(Trim(NetVariables.Glb_EstatusProveedor)), 1, 4) <> "NORM" Then
                Beep()
                MsgBox("El Proveedor : " & Trim(TxtCodProveedor.Text) & " - " & Trim(TxtNomProveedor.Text) & " No Presenta un Estatus NORMAL", vbCritical, "Proveedor no Valido")
                TxtCodProveedor.Text = ""
                TxtNomProveedor.Text = ""
                TxtCodProveedor.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the supplier picker modally with the form's supplier type preset, then reads the
    ''' chosen code back from NetVariables.Glb_Proveedor and fills in the name.
    ''' </summary>
    Private Sub BtnBuscaProv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnBuscaProv.Click
        On Error Resume Next

        frmSelProveedor.CboTipo.Text = CboTipoProvAcr.Text
        frmSelProveedor.ShowDialog()

        TxtCodProveedor.Text = NetVariables.Glb_Proveedor
        TxtNomProveedor.Text = TraeProveedor(Trim(TxtCodProveedor.Text), "", "PROVEEDOR")
        ' Returning focus to the code box means leaving it later fires the LostFocus status check
        ' on the picked supplier.
        TxtCodProveedor.Focus()
    End Sub

End Class
