' Lists the current user's purchase-order authorization requests in a grid and lets them open
' details or authorize several at once. RellenaGrid asks EstableceSql for the query text, which
' also refills the shared ParametrosSql list, and then fills the grid one reader row at a time.
' Clicks on grid cells copy the current row into global variables before opening a detail or
' report form. Batch authorization records the checked rows in FilasMod and then removes those
' rows from the grid.
Imports System.Data.SqlClient

Public Class frmAutorizaciones
    Dim TotalLimite As Long
    Dim TotalPedidos As Long
    Dim TotalUnidades As Long
    Dim TotalGastado As Long
    Dim TotalBalance As Long
    Dim TotalPendientes As Long
    Dim IdAumento As String
    ''' <summary>
    ''' One flag per grid row index, marking the rows sent for authorization. BtnAutorizaVarias
    ''' fills it and RemueveFilasAutorizadas reads it; the array has 201 entries (indexes 0 to 200).
    ''' </summary>
    Dim FilasMod(200) As Boolean
    ''' <summary>
    ''' Filled by EstableceSql and consumed by RellenaGrid right after, so the list always matches
    ''' the SQL text last built.
    ''' </summary>
    Dim ParametrosSql As New List(Of SqlParameter)

    Private Sub frmAutorizaciones_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Any error while resizing is ignored; the grid takes the form's height less the action
        ' frame and a 40-pixel margin.
        On Error Resume Next
        Grid.Height = Me.Height - FrameAcciones.Height - 40
    End Sub
    Private Sub FormateaGrid()

        Grid.Columns("ColCodigo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Grid.Columns("ColPedido").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Grid.Columns("ColFecha").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Grid.Columns("ColIdProveedor").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        Grid.DefaultCellStyle.Font = New Font("Arial", 8.25, FontStyle.Regular)

    End Sub
    Private Sub cmdRefrescar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefrescar.Click
        RellenaGrid("SERVIDOR")
    End Sub
    ''' <summary>
    ''' Builds the query from the filter controls and, in the same pass, rebuilds ParametrosSql with
    ''' one parameter per placeholder added. Callers must use both together.
    ''' </summary>
    Private Function EstableceSql() As String
        Dim Sql_Text As String

        Sql_Text = ""
        ' New SqlParameter objects are created on every call because an ADO.NET parameter can
        ' belong to only one command's collection at a time.
        ParametrosSql.Clear()

        'Lo que cruza..
        Sql_Text = Sql_Text + " Select A.id_autorizacion, A.FechaSolicitud,P.Fecha As FechaPedido,P.Pedido as orden ,p.tipo, p.id_sucursal, "
        Sql_Text = Sql_Text + " + 'TIPO PEDIDO ' + P.tipo  + ' CONCEPTO : ' +   rtrim(P.Observ1) AS CONCEPTO, "
        ' The requester name comes from a correlated lookup; Coalesce turns a missing user into an
        ' empty string so the reader never returns DBNull for it.
        Sql_Text = Sql_Text + " Coalesce((Select N.Nombre From Gob_Usuarios N where A.id_Solicita    = N.ID),'') As NomSolicita,A.Autoriza,A.Autorizado ,p.proveedor,pr.nombre ,"
        ' These four columns are constants in the result set, not computed values.
        Sql_Text = Sql_Text + " 0 Pendientes,0 As Gastado,0 Limite, '' LimiteCompras,p.Depto,p.Total "
        Sql_Text = Sql_Text + " From comhistorialAutorizaciones A "
        Sql_Text = Sql_Text + " inner Join Pedidos P on A.Pedido = P.Pedido and P.id_empresa=A.id_empresa"
        Sql_Text = Sql_Text + " inner Join Proveedores PR on  P.Proveedor = PR.Proveedor  and PR.id_empresa=A.id_empresa"
        Sql_Text = Sql_Text + " Where  P.Estatus Not In ('Cancelado','CancPos')                                          "
        ' Only requests whose approver is the logged-in user are returned, matched by user name
        ' through a subquery.
        Sql_Text = Sql_Text + " And A.id_autoriza = (Select id From Gob_Usuarios Where usuario = @Usuario)"
        ParametrosSql.Add(New SqlParameter("@Usuario", Trim(Glb_Usuario)))

        If Trim(cmbNombreSolicita.Text) <> "TODAS" And Trim(cmbNombreSolicita.Text) <> "TODOS" Then
            Sql_Text = Sql_Text + " And A.id_Solicita = @IdSolicita"
            ParametrosSql.Add(New SqlParameter("@IdSolicita", cmbNombreSolicita.SelectedValue))
        End If

        If ChkFechas.Checked = True Then
            Sql_Text = Sql_Text + " And FechaSolicitud  >= @FechaIni                    "
            ' Dates are sent as yyyy/MM/dd text and converted by the server.
            ParametrosSql.Add(New SqlParameter("@FechaIni", Format(dpFechaIni.Value, "yyyy/MM/dd")))
            Sql_Text = Sql_Text + " And FechaSolicitud  < @FechaFin                     "
            ' The end bound is midnight after the end day, so every time on the end day is included.
            ParametrosSql.Add(New SqlParameter("@FechaFin", Format(dpFechaFin.Value.AddDays(1), "yyyy/MM/dd")))
        Else
            'Solo trae mensuales...
            Sql_Text = Sql_Text + " And Year (FechaSolicitud)  = @Ejercicio                             "
            ParametrosSql.Add(New SqlParameter("@Ejercicio", Trim(CmbEjercicio.Text)))
            Sql_Text = Sql_Text + " And Month (FechaSolicitud) = @Mes                           "
            ' The month parameter is whatever NumMes returns for the selected month text, passed
            ' as a string.
            ParametrosSql.Add(New SqlParameter("@Mes", CStr(NumMes(Trim(CmbMes.Text)))))
        End If

        ' The company filter and the ACTIVA status are always applied, whichever date mode is
        ' chosen.
        Sql_Text = Sql_Text + " And P.id_empresa      = @IdEmpresa  and A.EstatusAutorizacion='ACTIVA'"
        ParametrosSql.Add(New SqlParameter("@IdEmpresa", Trim(UCase(Glb_Id_Empresa))))

        If Trim(UCase(cmbSucursal.Text)) <> "TODAS" And Trim(cmbSucursal.Text) <> "TODOS" And Len(cmbSucursal.Text) >= 1 Then
            Sql_Text = Sql_Text + " And P.id_sucursal     = @IdSucursal"
            ParametrosSql.Add(New SqlParameter("@IdSucursal", Trim(UCase(cmbSucursal.Text))))
        End If

        If Trim(UCase(cmbEstatusSolicitud.Text)) <> "TODAS" And Trim(cmbEstatusSolicitud.Text) <> "TODOS" And Len(cmbEstatusSolicitud.Text) >= 1 Then
            Sql_Text = Sql_Text + " And A.Autorizado=@Autorizado"
            ParametrosSql.Add(New SqlParameter("@Autorizado", Trim(UCase(cmbEstatusSolicitud.Text))))
        End If

        ' Only a non-blank provider code filters; the LostFocus handler has already blanked
        ' non-numeric entries.
        If Trim(txtProveedor.Text) <> "" And Len(txtProveedor.Text) >= 1 Then
            Sql_Text = Sql_Text + " And P.Proveedor = @Proveedor"
            ParametrosSql.Add(New SqlParameter("@Proveedor", Trim(UCase(txtProveedor.Text))))
        End If

        Sql_Text += " Order By Fecha Asc,                               "
        Sql_Text += " P.id_Empresa Asc,                                 "
        Sql_Text += " P.Id_Sucursal Asc, P.Pedido Asc                   "

        EstableceSql = Sql_Text

    End Function

    ''' <summary>
    ''' Clears the grid and reloads it from the server using EstableceSql's text and parameters. The
    ''' counter Fila is shown in the form title.
    ''' </summary>
    Private Sub RellenaGrid(ByVal Conexion As String)

        ' Any runtime error jumps to L3, which closes the reader and restores the cursor before
        ' reporting.
        On Error GoTo L3

        Dim sql As String
        Dim Fila As Integer
        Dim rs As SqlDataReader

        sql = EstableceSql()

        Grid.Rows.Clear()

        Fila = 0

        TotalPedidos = 0
        TotalUnidades = 0
        TotalLimite = 0
        TotalBalance = 0
        TotalGastado = 0
        TotalPendientes = 0

        Cursor = Cursors.WaitCursor
        With New SqlCommand(sql, Glb_cnnServer())
            .Parameters.AddRange(ParametrosSql.ToArray())
            ' CloseConnection ties the connection's life to the reader, so closing rs also closes
            ' the connection from Glb_cnnServer.
            rs = .ExecuteReader(CommandBehavior.CloseConnection)
            With rs
                If .HasRows Then
                    While .Read()

                        ' One grid row per record, with values in the grid's column order. The
                        ' check cell starts False, and text values are trimmed and uppercased.
                        Grid.Rows.Add(New Object() {rs("id_autorizacion"), Trim(UCase(rs("Orden"))), "Ver", False, Format(rs("FechaSolicitud"), "dd/MM/yyyy"), Trim(UCase(rs("Id_Sucursal"))), Trim(UCase(rs("Tipo"))), FormatNumber(rs("Total"), 2), Trim(UCase(rs("Autorizado"))), Trim(UCase(rs("NomSolicita"))), Trim(UCase(rs("Concepto"))), Trim(UCase(rs("Proveedor"))), Trim(UCase(rs("Nombre"))), Trim(UCase(rs("Autoriza"))), "VER"})
                        Fila = Fila + 1

                        ' The status is trimmed but not uppercased here, so only exact uppercase
                        ' AUTORIZADO, RECHAZADO or PENDIENTE get a colour; anything else is white.
                        Select Case Trim(rs("Autorizado"))
                            Case Is = "AUTORIZADO"
                                Grid.Rows(Grid.Rows.Count - 1).Cells("ColEstatus").Style.BackColor = Color.LightGreen

                            Case Is = "RECHAZADO"
                                Grid.Rows(Grid.Rows.Count - 1).Cells("ColEstatus").Style.BackColor = Color.LightPink

                            Case Is = "PENDIENTE"
                                Grid.Rows(Grid.Rows.Count - 1).Cells("ColEstatus").Style.BackColor = Color.Yellow

                            Case Else
                                Grid.Rows(Grid.Rows.Count - 1).Cells("ColEstatus").Style.BackColor = Color.White
                        End Select

                    End While

                End If

            End With
            rs.Close()
            rs = Nothing
        End With

        Me.Text = Application.ProductName & " Autorizaciones (" & Fila & " Movimientos )"

        Cursor = Cursors.Default

        Exit Sub

L3:
        ' Closing the reader here also releases the connection because of CloseConnection.
        If rs IsNot Nothing Then rs.Close()
        Cursor = Cursors.Default
        MsgBox(Err.Description, vbOKOnly, "Error ( RellenaGrid )")

    End Sub
    Private Sub frmAutorizaciones_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        FormateaGrid()

        CargaSupervisores(CmbResponsables)

        CmbResponsables.SelectedValue = Glb_Id_Usuario
        CmbResponsables.Text = Glb_NombreUsuario

        ' The year combo offers the current year and the two before it; index 0 picks the current
        ' year.
        CmbEjercicio.Items.Add(Year(Date.Today))
        CmbEjercicio.Items.Add(Year(Date.Today) - 1)
        CmbEjercicio.Items.Add(Year(Date.Today) - 2)

        ' Selects the current month by position, e.g. March gives index 2, assuming the items run
        ' from January.
        CmbMes.SelectedIndex = Month(Date.Today) - 1
        CmbEjercicio.SelectedIndex = 0

        pubRellenarCboSucursales(cmbSucursal, True, New String() {})

        CargaUsuarios(cmbNombreSolicita, True, "Id")

        cmbEstatusSolicitud.SelectedIndex = 1

        cmbLimite.SelectedIndex = 0

    End Sub

    Private Sub cmdSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSalir.Click
        Me.Close()
    End Sub

    Private Sub txtProveedor_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProveedor.GotFocus
        pubResalta(txtProveedor)
    End Sub

    Private Sub txtProveedor_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProveedor.LostFocus
        On Error Resume Next
        ' Clears any non-numeric provider code, so the SQL filter only ever receives digits or
        ' nothing.
        If Not IsNumeric(txtProveedor.Text) Then
            txtProveedor.Text = ""
        End If
    End Sub

    Private Sub cmdBuscaProvConsulta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBuscaProvConsulta.Click
        On Error Resume Next
        frmSelProveedor.ShowDialog()
        ' Takes whatever provider the selection dialog left in Glb_Proveedor.
        txtProveedor.Text = Glb_Proveedor
        cmdRefrescar.Focus()
    End Sub

    Private Sub Grid_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid.CellContentClick
        If e.RowIndex >= 0 Then

            ' The refresh flags are reset on every click, so only a change made by the dialog
            ' opened below is acted on.
            Refresca = False
            RefrescaLimitePedidoNew = False
            RefrescaFechaPedidoNew = False
            RefrescaDeptoPedidoNew = False

            ' Clicking the check column while the current cell is on the last row acts as a
            ' select-all trigger.
            If Grid.Columns(e.ColumnIndex).Name = "ColChk" And _
               Grid.CurrentCell.RowIndex = Grid.Rows.Count - 1 And _
               Grid.Rows.Count >= 1 Then

                ActivaTodos()
            End If

            If (Grid.Columns(e.ColumnIndex).Name = "ColGastado" Or _
               Grid.Columns(e.ColumnIndex).Name = "ColPendientes" Or _
               Grid.Columns(e.ColumnIndex).Name = "ColBoletas" Or _
               Grid.Columns(e.ColumnIndex).Name = "ColDepartamento" Or _
               Grid.Columns(e.ColumnIndex).Name = "ColVer") And _
               Grid.Rows.Count >= 1 Then

                ChecaPedido(Grid.Columns(e.ColumnIndex).Name)
            End If

            If Grid.Columns(e.ColumnIndex).Name = "COLCUENTAS" Then
                ChecaPedido(Grid.Columns(e.ColumnIndex).Name)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Copies the current row's cells into global variables that the opened forms read, then opens
    ''' the form for the clicked column. Every cell read must hold a value, since .Value.ToString is
    ''' called on each.
    ''' </summary>
    Private Sub ChecaPedido(ByVal Columna As String)

        GlbCodigoDwh = UCase(Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColCodigo").Value.ToString))
        GlbPedidoArticulos = UCase(Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColPedido").Value.ToString))
        NumPedido = UCase(Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColPedido").Value.ToString))
        GlbTipoPedido = UCase(Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColTipo").Value.ToString))

        SolicitaSolicitudes = UCase(Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColSolicitante").Value.ToString))
        ProvSolicitudes = UCase(Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColIdProveedor").Value.ToString))
        NomProvSolicitudes = UCase(Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColNombreProveedor").Value.ToString))
        FechaSolicitudes = UCase(Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColFecha").Value.ToString))
        EmpresaSolicitudes = Glb_Id_Empresa
        SucursalSolicitudes = UCase(Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColSucursal").Value.ToString))
        EstatusSolicitudes = UCase(Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColEstatus").Value.ToString))
        ConceptoSolicitudes = UCase(Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColConcepto").Value.ToString))

        MesSolicitudes = Trim(CmbMes.Text)
        EjercicioSolicitudes = Trim(CmbEjercicio.Text)

        Select Case Columna.Trim.ToUpper
            Case "COLVER"
                Refresca = False
                frmAutorizacionesDet.ChkUsaTemp.Checked = False
                frmAutorizacionesDet.ShowDialog()
                ' Fila holds the row whose details were shown, so the cell updates below use it
                ' after the dialog closes.
                Fila = Grid.CurrentCell.RowIndex

                ' The detail dialog sets Refresca when the row should leave this list.
                If Refresca Then
                    Grid.Rows.RemoveAt(Fila)
                End If

                If RefrescaLimitePedidoNew Then
                    Grid.Rows(Fila).Cells("ColLimiteCompra").Value = If(LimiteCompraSolicitudesNew, "")
                End If

                If RefrescaDeptoPedidoNew Then
                    Grid.Rows(Fila).Cells("ColDepartamento").Value = If(DeptoSolicitudesNew, "")
                End If

                If RefrescaFechaPedidoNew Then
                    Grid.Rows(Fila).Cells("ColFecha").Value = If(FechaSolicitudesNew, "")
                End If

            Case "COLDEPARTAMENTO"

            Case "COLBOLETAS"
                ValoresBoletasNew = False
                frmVerBoletasFletes.TxtPedido.Text = NumPedido
                frmVerBoletasFletes.TxtTipo.Text = GlbTipoPedido
                frmVerBoletasFletes.ShowDialog()

            Case "COLGASTADO"
                Dim frm As New FrmResumenGastos
                With frm
                    .MdiParent = MdiPrincipal
                    .WindowState = FormWindowState.Maximized

                    ' The title is built from the globals filled above, so FrmResumenGastos sees
                    ' the same company, branch, year and month.
                    .Text = "Resumen Gastos ( " & EmpresaSolicitudes & " - " & SucursalSolicitudes & " - " & LimiteSolicitudes & " - " & EjercicioSolicitudes & " - " & MesSolicitudes & " )"
                    .SSTab.SelectedTab = .TabDetallesGastos

                    .Show()
                End With

            Case "COLPENDIENTES"
                Dim frm As New FrmResumenGastos
                With frm
                    .MdiParent = MdiPrincipal
                    .WindowState = FormWindowState.Maximized

                    .Text = "Resumen Gastos ( " & EmpresaSolicitudes & " - " & SucursalSolicitudes & " - " & LimiteSolicitudes & " - " & EjercicioSolicitudes & " - " & MesSolicitudes & " )"
                    .SSTab.SelectedTab = .TabDetallesPendientes

                    .Show()
                End With

            Case "COLCUENTAS"
                '-- llamar directamente a la consulta

                frmVerCtbPoliza.CmbEmpresa.Text = Glb_Id_Empresa
                frmVerCtbPoliza.TxtPoliza.Text = "NA"
                frmVerCtbPoliza.txtReferencia.Text = GlbPedidoArticulos
                frmVerCtbPoliza.TxtAccion.Text = "CONSULTA"
                frmVerCtbPoliza.ShowDialog()
                ' Closing the default instance and setting it to Nothing makes the next use create
                ' a fresh form, rather than one with the old referencing values.
                frmVerCtbPoliza.Close()
                frmVerCtbPoliza = Nothing
        End Select

    End Sub

    ''' <summary>
    ''' If the user answers Yes, ticks only rows whose status is PENDIENTE and unticks the rest; if
    ''' No, unticks every row. For example, statuses PENDIENTE, AUTORIZADO with Yes give True,
    ''' False.
    ''' </summary>
    Private Sub ActivaTodos()
        Dim PasaValidacion As Boolean
        Dim estatus As String

        If MsgBox("Deseas Marcar las Solicitudes Pendientes Para Autorizarlas", vbYesNo + vbQuestion, "Marcar Pendientes") = vbYes Then
            PasaValidacion = True
        Else
            PasaValidacion = False
        End If

        For t As Integer = 0 To Grid.Rows.Count - 1

            estatus = Trim(Grid.Rows(t).Cells("ColEstatus").Value.ToString)

            If PasaValidacion Then
                If estatus = "PENDIENTE" Then
                    Grid.Rows(t).Cells("ColChk").Value = True
                Else
                    Grid.Rows(t).Cells("ColChk").Value = False
                End If
            Else
                Grid.Rows(t).Cells("ColChk").Value = False
            End If

        Next t

    End Sub

    ''' <summary>
    ''' Sends every ticked row to SP_AutorizaOrdenCompra with "SI", then drops those rows from the
    ''' grid.
    ''' </summary>
    Private Sub BtnAutorizaVarias_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAutorizaVarias.Click
        Dim i As Integer = 0
        Dim id_autorizacion As String
        Dim pedido As String
        Dim chk As Boolean

        ' Clears indexes 0 to 199 so flags from an earlier run do not mark rows for removal.
        For k As Integer = 0 To 200 - 1
            FilasMod(k) = False
        Next

        Cursor = Cursors.WaitCursor
        Try
            While (i < Grid.Rows.Count)
                id_autorizacion = Trim(Grid.Rows(i).Cells("ColCodigo").Value.ToString)
                pedido = Trim(Grid.Rows(i).Cells("ColPedido").Value.ToString)
                ' The check cell is trimmed as text and converted back to Boolean, so both True
                ' and "True" count as ticked.
                chk = Trim(Grid.Rows(i).Cells("ColChk").Value)
                ' Rows past the end of the array are still sent to the procedure but are not
                ' marked for removal.
                If i < FilasMod.Length Then
                    FilasMod(i) = chk
                End If
                If chk = True Then
                    SP_AutorizaOrdenCompra(id_autorizacion, pedido, "SI")
                End If
                i += 1
            End While

            'Al final removemos las filas que supuestamente se van borrando
            RemueveFilasAutorizadas()

            MsgBox("Proceso de Autorizacion Listo!!", MsgBoxStyle.Information, "Autorizar Solicitudes")
            Cursor = Cursors.Default
        Catch ex As Exception
            ' If a call throws, the loop stops and no rows are removed from the grid on this path.
            Refresca = False
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error (Autorizar Solicitudes)")
            Cursor = Cursors.Default
        End Try


    End Sub

    ''' <summary>
    ''' Removes the flagged rows in one pass. Each removal shifts later rows up, so the index is
    ''' reduced by j, the count already removed. With flags T,F,T, it removes index 0, then index 1,
    ''' which was row 2.
    ''' </summary>
    Private Sub RemueveFilasAutorizadas()
        Dim i As Integer = 0
        Dim j As Integer = 0

        Do While (i < FilasMod.Length)
            If FilasMod(i) = True Then
                Grid.Rows.RemoveAt(i - j)
                j += 1
            End If
            i += 1
        Loop
    End Sub

    Private Sub FrameAcciones_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FrameAcciones.Enter

    End Sub

    Private Sub CmbResponsables_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbResponsables.SelectedIndexChanged

    End Sub


End Class
