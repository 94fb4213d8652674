' Handlers for a purchase-order screen with no inventory items. The add and modify buttons copy
' the order's header fields into the frmPedArtSinInv dialog and show it modally. They then dispose
' it and reload the article grid, so changes made in the dialog appear at once. Grid fills read
' the shared connection Conexiones.Glb_cnnServer through readers opened with CloseConnection.
' Shared fields carry state between handlers: AccionArticulosPedidoServicios holds 1 for add or 2
' for modify, and AccionPedidosSinInv holds the screen action (3 consult, 5 cancel, 6 update, 0 on
' exit). Pedido, TipoPedido, Fila and Columna hold the selected Grid row. The cancel and update
' paths check the order's status first, then delete it, hand off to CmdAceptar_Click, or call
' BtnActualiza.
Partial Public Class frmPedidosSinInvTaldedex
    Inherits System.Windows.Forms.Form

    Private Sub CmdAgregaArticulos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdAgregaArticulos.Click
        ' The mode is set before the dialog opens. No grid row is read here, so adding works even
        ' when the grid holds only the totals row.
        AccionArticulosPedidoServicios = 1
        frmPedArtSinInv.TxtEmpresa.Text = Trim(Glb_Id_Empresa)
        frmPedArtSinInv.TxtSucursal.Text = Trim(CmbSucursal.Text)
        frmPedArtSinInv.TxtLimite.Text = Trim(CmbLimiteCompras.Text)
        frmPedArtSinInv.TxtPedido.Text = Trim(TxtPedido.Text)
        frmPedArtSinInv.TxtProveedor.Text = Trim(TxtCodProveedor.Text)
        frmPedArtSinInv.TxtNomProveedor.Text = Trim(TxtNomProveedor.Text)
        frmPedArtSinInv.TxtAutoNumSuc.Text = Trim(TxtAutoNumSuc.Text)
        frmPedArtSinInv.TxtFormato.Text = Trim(CmbTipoDocto.Text)
        frmPedArtSinInv.TxtDepartamento.Text = Trim(CmbDepartamento.Text)
        frmPedArtSinInv.TxtObservacion1.Text = Trim(TxtConcepto.Text)
        ' The order number is trimmed into the title, so order " 1234 " shows as "(1234)".
        frmPedArtSinInv.TxtTitulo.Text = "Agregar Articulos Pedido de Compras sin Inventariar (" & Trim(TxtPedido.Text) & ")"
        frmPedArtSinInv.ShowDialog()
        ' The dialog is disposed after it closes and the reference is cleared, so later code never
        ' reaches the disposed instance.
        frmPedArtSinInv.Dispose()
        frmPedArtSinInv = Nothing
        ' The grid is reloaded whether the dialog saved anything or not.
        RellenaGridArti()
    End Sub

    Private Sub CmdModificaArticulos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdModificaArticulos.Click
        Dim TxtArticulo As String
        ' RellenaGridArti always appends a totals row last; it holds no line, so selecting it is
        ' refused like an empty grid.
        If GridArti.Rows.Count < 1 OrElse GridArti.CurrentCell.RowIndex = GridArti.Rows.Count - 1 Then
            MsgBox("Selecciona Una Celda Valida e Intenta de Nuevo La Funcion", MsgBoxStyle.Information, "Celda Invalida")
            Exit Sub
        End If
        AccionArticulosPedidoServicios = 2
        ' Column index 1 is the Concepto column in the order RellenaGridArti adds cells, so the
        ' row's Concepto value becomes the dialog's TxtArticulo.
        TxtArticulo = Trim(GridArti.Rows(GridArti.CurrentCell.RowIndex).Cells(1).Value.ToString)
        frmPedArtSinInv.TxtArticulo.Text = Trim(TxtArticulo)
        frmPedArtSinInv.TxtEmpresa.Text = Trim(Glb_Id_Empresa)
        frmPedArtSinInv.TxtSucursal.Text = Trim(CmbSucursal.Text)
        frmPedArtSinInv.TxtLimite.Text = Trim(CmbLimiteCompras.Text)
        frmPedArtSinInv.TxtPedido.Text = Trim(TxtPedido.Text)
        frmPedArtSinInv.TxtProveedor.Text = Trim(TxtCodProveedor.Text)
        frmPedArtSinInv.TxtNomProveedor.Text = Trim(TxtNomProveedor.Text)
        frmPedArtSinInv.TxtAutoNumSuc.Text = Trim(TxtAutoNumSuc.Text)
        frmPedArtSinInv.TxtFormato.Text = Trim(CmbTipoDocto.Text)
        frmPedArtSinInv.TxtDepartamento.Text = Trim(CmbDepartamento.Text)
        frmPedArtSinInv.TxtObservacion1.Text = Trim(TxtConcepto.Text)
        frmPedArtSinInv.TxtTitulo.Text = "Modificar Articulos Pedido de Compras sin Inventariar (" & Trim(TxtPedido.Text) & ")"
        frmPedArtSinInv.ShowDialog()
        frmPedArtSinInv.Dispose()
        frmPedArtSinInv = Nothing
        ' The reload rebuilds the totals row, which keeps the last-row check above valid for the
        ' next click.
        RellenaGridArti()
    End Sub

    ''' <summary>
    ''' Each Pedidostienda row for the order becomes two grid rows sharing its id_sucursal1: a cyan
    ''' row with the ordered figures and the Pendiente value, then a light-green row with the
    ''' received (Rec) figures. An order spread over three branches therefore fills six rows.
    ''' </summary>
    Private Sub RellenaGridSuc()
        On Error GoTo e_RellenaGridSuc
        Dim SQL As String
        Dim Cmd As SqlClient.SqlCommand
        Dim Dr As SqlClient.SqlDataReader
        SQL = "" : Dr = Nothing
        SQL = SQL & " Select * From Pedidostienda                       "
        SQL = SQL & " Where id_empresa = @Empresa"
        SQL = SQL & " And Pedido = @Pedido       "
        Me.Cursor = Cursors.WaitCursor
        ' ExecuteReader needs Glb_cnnServer to be open already. With CloseConnection, closing the
        ' reader also closes that shared connection.
        Cmd = New SqlClient.SqlCommand(SQL, Conexiones.Glb_cnnServer)
        Cmd.Parameters.AddWithValue("@Empresa", Trim(Glb_Id_Empresa))
        Cmd.Parameters.AddWithValue("@Pedido", Trim(TxtPedido.Text))
        Dr = Cmd.ExecuteReader(CommandBehavior.CloseConnection)
        ' The grid is cleared only after the query runs, so a failing query leaves the old rows in
        ' place.
        GridSucursales.Rows.Clear()
        If Dr.HasRows = True Then
            While Dr.Read = True

                GridSucursales.Rows.Add(Trim(Dr("id_sucursal1")), _
                                               Trim(Dr("Pendiente")), _
                                               FormatNumber(Dr("Articulos"), 2), _
                                               FormatNumber(Dr("Cantidad"), 2), _
                                                FormatNumber(Dr("Costo"), 2), _
                                               FormatNumber(Dr("Neto"), 2))
                GridSucursales.Rows(GridSucursales.Rows.Count - 1).DefaultCellStyle.BackColor = Color.Cyan

                GridSucursales.Rows.Add(Trim(Dr("id_sucursal1")), _
                                             " ", _
                                             FormatNumber(Dr("Recarticulos"), 2), _
                                             FormatNumber(Dr("Reccantidad"), 2), _
                                              FormatNumber(Dr("Reccosto"), 2), _
                                             FormatNumber(Dr("Recneto"), 2))
                GridSucursales.Rows(GridSucursales.Rows.Count - 1).DefaultCellStyle.BackColor = Color.LightGreen

            End While
        End If
        Dr.Close()
        Me.Cursor = Cursors.Default
        Exit Sub
' The reader is closed only if it was opened, which also closes the connection. Rows added before
' the error stay in the grid.
e_RellenaGridSuc:
        If Dr IsNot Nothing Then Dr.Close()
        Me.Cursor = Cursors.Default
        MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error ( RellenaGridSuc )")
    End Sub

    ''' <summary>
    ''' The order's lines are listed by Renglon, and Neto is computed in SQL as Pedida times Costo.
    ''' One yellow totals row is then appended. With no lines, that row shows all zeros, so a
    ''' successful fill always leaves at least one row.
    ''' </summary>
    Private Sub RellenaGridArti()
        Dim SIva, SNeto, SImpIva As Decimal
        On Error GoTo e_Rellena
        Dim SQL As String
        Dim Cmd As SqlClient.SqlCommand
        Dim Dr As SqlClient.SqlDataReader
        SQL = "" : Dr = Nothing : SIva = 0 : SImpIva = 0 : SNeto = 0
        ' Numeric columns are formatted to 2 or 4 decimals as text, so grid cells hold strings
        ' rather than numbers.
        SQL = SQL & " Select Renglon,                                   "
        SQL = SQL & " Concepto,                                         "
        SQL = SQL & " Id_Sucursal1,                                     "
        SQL = SQL & " Costo,                                            "
        SQL = SQL & " ImpIva,                                           "
        SQL = SQL & " (Pedida * Costo) As Neto,                         "
        SQL = SQL & " Pedida,                                           "
        SQL = SQL & " Recibida,                                         "
        SQL = SQL & " CantPendiente,                                    "
        SQL = SQL & " Descto                                            "
        SQL = SQL & " From PedidoServicios                              "
        SQL = SQL & " Where id_empresa = @Empresa"
        SQL = SQL & " And Pedido = @Pedido       "
        SQL = SQL & " Order By Renglon Asc"
        Me.Cursor = Cursors.WaitCursor
        Cmd = New SqlClient.SqlCommand(SQL, Conexiones.Glb_cnnServer)
        Cmd.Parameters.AddWithValue("@Empresa", Trim(Glb_Id_Empresa))
        Cmd.Parameters.AddWithValue("@Pedido", Trim(TxtPedido.Text))
        Dr = Cmd.ExecuteReader(CommandBehavior.CloseConnection)
        GridArti.Rows.Clear()
        If Dr.HasRows = True Then
            While Dr.Read = True

                GridArti.Rows.Add(Dr("Renglon"), _
                                      Dr("Concepto"), _
                                      Dr("id_sucursal1"), _
                                         FormatNumber(Dr("Pedida"), 2), _
                                         FormatNumber(Dr("Costo"), 4), _
                                         FormatNumber(Dr("impIva"), 4), _
                                         FormatNumber(Dr("Neto"), 4), _
                                         FormatNumber(Dr("Recibida"), 2), _
                                         FormatNumber(Dr("CantPendiente"), 2), _
                                      FormatNumber(Dr("Descto"), 4))

                SNeto = SNeto + CDec(Dr("Costo")) 'ojo esto no es neto es solo costo
                SImpIva = SImpIva + CDec(Dr("ImpIva"))
                ' Example: lines (Pedida 2, Costo 10, ImpIva 1.6) and (Pedida 3, Costo 5, ImpIva
                ' 0.8) give Neto 20 and 15. The totals row then reads 15.0000, 2.4000 and 35.0000
                ' in the Costo, ImpIva and Neto columns.
                SIva = SIva + CDec(Dr("Neto"))
            End While
        End If
        Me.Cursor = Cursors.Default
        ' Eight cells are added, so the three sums fall under columns 4, 5 and 6: Costo, ImpIva
        ' and Neto.
        GridArti.Rows.Add("", _
                              "", _
                              "", _
                              "", _
                              FormatNumber(SNeto, 4), _
                              FormatNumber(SImpIva, 4), _
                              FormatNumber(SIva, 4), _
                             "")
        GridArti.Rows(GridArti.Rows.Count - 1).DefaultCellStyle.BackColor = Color.Yellow
        ' Closing the reader here also closes Glb_cnnServer.
        Dr.Close()
        Exit Sub
' An error ends the fill without the totals row, so the last grid row may then be a real line.
e_Rellena:
        If Dr IsNot Nothing Then Dr.Close()
        Me.Cursor = Cursors.Default
        MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error ( RellenaGridArti )")

    End Sub

    ''' <summary>
    ''' Actions 1, 2, 4, 5, 6 and 7 show "Accion Cancelada" first, while consult (3) resets
    ''' silently. Any other value, such as 0, skips both branches. In every case the common tail
    ''' still resets the title, disables controls, returns to TabIndice and reloads the main grid.
    ''' </summary>
    Private Sub CmdCancela_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdCancela.Click
        Select Case AccionPedidosSinInv
            Case 1, 2, 4, 5, 6, 7
                MsgBox("Accion Cancelada", MsgBoxStyle.Exclamation, "Cancelar")
                Reset()
                ActivaAcciones()
                DesActivaOpciones()
            Case 3
                Reset()
                SSTab.SelectedTab = TabIndice
                ActivaAcciones()
                DesActivaOpciones()
        End Select
        Me.Text = My.Application.Info.ProductName
        DesActivaControles()
        SSTab.SelectedTab = TabIndice
        RellenaGrid()
    End Sub

    Private Sub CmdSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSalir.Click
        ' The action is cleared before the form is disposed, so the shared field never keeps a
        ' stale mode after exit.
        AccionPedidosSinInv = 0
        Me.Dispose()
    End Sub

    Private Sub txtProveedor_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProveedor.LostFocus
        ' If the provider lookup raises an error, it is ignored and txtProveedorConsulta is left
        ' empty.
        On Error Resume Next
        ' Non-numeric input clears both the code and the name, so only numeric codes are looked
        ' up.
        If IsNumeric(txtProveedor.Text) = False Then
            txtProveedor.Text = ""
            txtProveedorConsulta.Text = ""
        Else
            txtProveedorConsulta.Text = ""
            txtProveedorConsulta.Text = TraeProveedor(Trim(txtProveedor.Text), "", "PROVEEDOR")
        End If
    End Sub

    Private Sub cmdBuscaProvConsulta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBuscaProvConsulta.Click
        ' The selection dialog hands back its choice through Glb_Proveedor; the name is shown as
        ' when the code box is left.
        frmSelProveedor.CboTipo.Text = CboTipoProv.Text
        frmSelProveedor.ShowDialog()
        txtProveedor.Text = Glb_Proveedor
        txtProveedor_LostFocus(sender, e)
    End Sub

    Private Sub CmdConsultar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdConsultar.Click
        ' This check rejects a grid of one row or none, while CmdCancelar and Actualiza reject
        ' only an empty grid.
        If Grid.Rows.Count <= 1 Then
            MsgBox("Selecciona Una Celda Valida e Intenta de Nuevo La Funcion", MsgBoxStyle.Information, "Celda Invalida")
            Exit Sub
        End If
        ' The mode is set before the lookup and stays 3 even when the order is not found.
        AccionPedidosSinInv = 3
        Pedido = Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColPedido").Value.ToString)
        TipoPedido = Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColTipo").Value.ToString)

        Fila = Grid.CurrentCell.RowIndex
        Columna = Grid.CurrentCell.ColumnIndex
        ' Only a True result switches the form to TabPedidos, swaps options and actions, and
        ' enables CmdConsultaArticulos. Otherwise only a message is shown.
        If TraerDatosPedido(Pedido, TipoPedido) = True Then
            DesActivaControles() : SSTab.SelectedTab = TabPedidos
            ActivaOpciones() : DesActivaAcciones()
            CmdConsultaArticulos.Enabled = True
            Me.Text = My.Application.Info.ProductName & "( Consultando Pedido " & Trim(Pedido) & " )"
        Else
            MsgBox("El Pedido : " & Trim(Pedido) & " No Ha Sido Localizado, Refresca Los Datos", MsgBoxStyle.Critical, "Pedido no Localizado")
        End If
    End Sub

    Private Sub CmdCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdCancelar.Click
        If Grid.Rows.Count < 1 Then
            MsgBox("Selecciona Una Celda Valida e Intenta de Nuevo La Funcion", MsgBoxStyle.Information, "Celda Invalida")
            Exit Sub
        End If
        AccionPedidosSinInv = 5
        Pedido = Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColPedido").Value.ToString)
        TipoPedido = Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColTipo").Value.ToString)
        ' The branch is read because the delete procedure needs it along with company and order.
        Sucursal = Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColSucursal").Value.ToString)
        Fila = Grid.CurrentCell.RowIndex
        Columna = Grid.CurrentCell.ColumnIndex
        ' These status comparisons ignore case and surrounding spaces; the status is the selected
        ' order's own.
        EstatusPedido = DameValorPedido(Pedido, "ESTATUS")
        If EstatusPedido.Trim.ToUpper = "CANCELADO" Then
            MsgBox("El Pedido  : " & Pedido & " ya ha sido cancelado anteriormente", MsgBoxStyle.Information, "Cancelacion de Pedido")
            Exit Sub
        End If
        ' Only orders in capture status are deleted outright, after a yes/no confirmation.
        If EstatusPedido.Trim.ToUpper = "CAPTURA" Then
            If MsgBox("Deseas Cancelar  el Pedido : " & Trim(Pedido) & " ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Confirmar") = MsgBoxResult.No Then
                Exit Sub
            Else
                ' A first result of zero means the order was removed. Any other value leaves the
                ' screen unchanged and says the order was not removed.
                If Val(PRO_SP_EliminaPedidosCompras(Trim(Glb_Id_Empresa), Trim(Sucursal), Trim(Pedido))(0)) <> 0 Then
                    ' On failure nothing is reloaded, and the grid keeps showing the order.
                    MsgBox("El Pedido de Compra : " & Trim(Pedido) & " No Pudo Ser Eliminado ", MsgBoxStyle.Critical, "Pedido No Cancelado")

                Else
                    MsgBox("El Pedido de Compra : " & Trim(Pedido) & " Ha Sido Eliminado ", MsgBoxStyle.Information, "Pedido Cancelado")
                    RellenaGrid()
                    Exit Sub
                End If
            End If
        Else
            ' Any status other than cancelled or capture needs a second, stronger confirmation. On
            ' Yes, CmdAceptar_Click runs with AccionPedidosSinInv still 5 and the title naming the
            ' order.
            If MsgBox("El Pedido  : " & Pedido & " Presenta un Estatus de : " & Trim(EstatusPedido) & " , Estas Seguro de Querer Cancelarlo?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo, "Cancelacion de Pedido") = MsgBoxResult.Yes Then
                Me.Text = My.Application.Info.ProductName & " ( Cancelar Pedido : " & Trim(Pedido) & " )"
                CmdAceptar_Click(sender, e)
                Exit Sub
            End If
        End If
    End Sub

    Private Sub Actualiza()
        If Grid.Rows.Count < 1 Then
            MsgBox("Selecciona Una Celda Valida e Intenta de Nuevo La Funcion", MsgBoxStyle.Information, "Celda Invalida")
            Exit Sub
        End If
        ' Update mode is recorded before any check, together with the row's order, type and
        ' ColAutorizado value.
        AccionPedidosSinInv = 6
        Pedido = Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColPedido").Value.ToString)
        TipoPedido = Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColTipo").Value.ToString)
        EstatusConfirmoPedido = Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColAutorizado").Value.ToString)

        Fila = Grid.CurrentCell.RowIndex
        Columna = Grid.CurrentCell.ColumnIndex
        If TraerDatosPedido(Pedido, TipoPedido) = True Then
            ' This comparison is exact and case-sensitive, unlike CmdCancelar's upper-cased one: a
            ' status of "CAPTURA" fails here although CmdCancelar accepts it. The EstatusPedido
            ' value present after TraerDatosPedido is the one tested.
            If Trim(EstatusPedido) <> "Captura" Then
                Reset()
                MsgBox("El pedido seleccionado : " & Pedido & " no presenta un estatus de captura" & vbCr &
                       "no es posible actualizar el pedido de compra en este momento",
                       MsgBoxStyle.Critical, "Estatus Incorrecto")
                Exit Sub
            Else
                ' The row's authorization column must read exactly "SI" after trimming. Both
                ' refusals call Reset before the message.
                If Trim(EstatusConfirmoPedido) <> "SI" Then
                    Reset()
                    MsgBox("El pedido seleccionado : " & Pedido & " no ha sido correctamente autorizado " & vbCr &
                           "no es posible actualizar el pedido de compra en este momento",
                           MsgBoxStyle.Critical, "Estatus Incorrecto")
                    Exit Sub
                Else
                    ' Unlike the other titles, this one omits the product name and takes the order
                    ' number from TxtPedido rather than Pedido.
                    DesActivaControles() : Me.Text = " ( Actualizar Pedido Sin Inventariar : " & Trim(TxtPedido.Text) & " ) "
                    BtnActualiza()
                End If
            End If

        Else
            MsgBox("El pedido : " & Trim(Pedido) & " no ha sido localizado, Refresca Los Datos", MsgBoxStyle.Critical, "Pedido no Localizado")
        End If

    End Sub

    Private Sub CmdActualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdActualizar.Click
        ' All update checks live in Actualiza, so this button only delegates to it.
        Actualiza()
    End Sub
End Class
