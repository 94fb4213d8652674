' Shows one order's header and the scale tickets (boletas) linked to it, and lets a ticket be
' removed. On Load, FormateaGrid styles the grid and MuestraDatosPedido copies the order header
' into the controls. Only when that finds a row does RellenaGridBoletas fill the grid with one row
' per ticket plus a highlighted total row; otherwise the form is cleared and closed. Both queries
' run on the shared Glb_cnnServer with CommandBehavior.CloseConnection, so closing each reader
' also closes that connection. A confirmed deletion from the grid refills it through the same
' routine.
Imports System.Data.SqlClient
Imports System.Drawing.Color
Public Class frmVerBoletasFletes
    ''' <summary>
    ''' Centers columns 0 to 4 and right-aligns column 6, which holds the formatted net weight.
    ''' Other columns keep the grid default.
    ''' </summary>
    Private Sub FormateaGrid()
        Grid.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Grid.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Grid.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Grid.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Grid.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Grid.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Grid.DefaultCellStyle.Font = New Font("Arial", 8.25!, FontStyle.Regular)
    End Sub
    Private Function EstableceSql(ByVal Pedido As String, ByVal Tipo As String) As String
        Dim Sql As String

        Sql = ""
        Sql = Sql & " Select        "
        Sql = Sql & " id_empresa,   "
        Sql = Sql & " id_sucursal,  "
        Sql = Sql & " LimiteCompras,"
        Sql = Sql & " Pedido,       "
        Sql = Sql & " Tipo,         "
        Sql = Sql & " Afectacion,   "
        Sql = Sql & " Fecha,        "
        Sql = Sql & " proveedor,    "
        Sql = Sql & " id_Cliente,   "
        Sql = Sql & " Solicita,     "
        Sql = Sql & " depto,        "
        Sql = Sql & " Estatus,      "
        Sql = Sql & " Pendiente,    "
        Sql = Sql & " id_comprador, "
        Sql = Sql & " confirmo,     "
        Sql = Sql & " observ1,      "
        Sql = Sql & " observ2,      "
        Sql = Sql & " formato,      "
        Sql = Sql & " moneda,       "
        Sql = Sql & " autonumsuc,   "
        Sql = Sql & " fum,          "
        Sql = Sql & " id_usuario,   "
        Sql = Sql & " EstatusImp,   "
        Sql = Sql & " centrogastos, "
        Sql = Sql & " Articulos,    "
        Sql = Sql & " RecArticulos, "
        Sql = Sql & " Cantidad,     "
        Sql = Sql & " RecCantidad,  "
        Sql = Sql & " Neto,         "
        Sql = Sql & " ( Neto + impIva ) As Total,"
        Sql = Sql & " RecNeto,      "
        Sql = Sql & " Costo,        "
        Sql = Sql & " RecCosto      "
        Sql = Sql & " From Pedidos  "
        Sql = Sql & " Where Pedido = @Pedido "

        EstableceSql = Sql
    End Function
    Private Function EstableceSqlBoletas(ByVal Pedido As String) As String
        Dim Sql As String

        Sql = ""
        Sql = Sql & " Select P.Pedido,  "
        Sql = Sql & " B.Boleta,     "
        Sql = Sql & " P.Fecha,      "
        Sql = Sql & " P.Proveedor,  "
        Sql = Sql & " C.CodArticulo,"
        Sql = Sql & " A.Nombre,     "
        Sql = Sql & " P.Observ1,    "
        Sql = Sql & " B.PesoBruto,  "
        Sql = Sql & " B.PesoTara,   "
        Sql = Sql & " B.PesoNeto,   "
        Sql = Sql & " B.Procedencia,"
        Sql = Sql & " B.Chofer      "
        Sql = Sql & " From Pedidos P, RelBoletasFletesPedido B , "
        Sql = Sql & " ComEntradas C , Articulos A       "
        Sql = Sql & " Where P.Pedido    = B.Pedido      "
        Sql = Sql & " And C.Boleta      = B.Boleta      "
        Sql = Sql & " And A.Articulo    = C.CodArticulo "
        Sql = Sql & " And   P.Pedido    = @Pedido       "
        Sql = Sql & " And   B.Tipo      = @Tipo         "
        Sql = Sql & " Order By B.Boleta Asc                             "

        EstableceSqlBoletas = Sql
    End Function
    Private Sub RellenaGridBoletas(ByVal Pedido As String)
        On Error GoTo L0
        Dim Sql As String
        ' Realiza la consulta y rellena el Grid con las boletas que ha habido en un pedido
        Sql = ""
        ' The query values come from the TxtPedido and TxtTipo text boxes, not from the Pedido
        ' argument.
        Sql = EstableceSqlBoletas(Trim(TxtPedido.Text))
        Dim Cmd As SqlCommand = New SqlCommand(Sql, Glb_cnnServer)
        Cmd.Parameters.AddWithValue("@Pedido", Trim(TxtPedido.Text))
        Cmd.Parameters.AddWithValue("@Tipo", Trim(TxtTipo.Text))
        Dim Rsg As SqlDataReader


        Dim Renglon As Integer
        Dim Suma As Integer
        ' Closing this reader also closes Glb_cnnServer.
        Rsg = Cmd.ExecuteReader(CommandBehavior.CloseConnection)
        Grid.Rows.Clear()
        Renglon = 0
        Suma = 0
        If Rsg.HasRows Then
            While Rsg.Read
                ' Cell order must match the grid columns. "Borr" is the text of the delete column,
                ' and PesoNeto is shown with no decimals in column 6.
                Grid.Rows.Add("Borr", _
                              Rsg("Pedido"), _
                              Trim(Rsg("Boleta")), _
                              Trim(Rsg("Fecha")), _
                              Trim(Rsg("Proveedor")), _
                              Trim(Rsg("Nombre")), _
                              FormatNumber(Rsg("PesoNeto"), 0, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), _
                              Trim(Rsg("Procedencia")), _
                              Trim(Rsg("Chofer")))
                Renglon = Renglon + 1
                ' CInt rounds fractional weights, so 1200.6 adds 1201. A sum beyond Integer range
                ' raises an error that jumps to L0.
                Suma = Suma + CInt(Rsg("PesoNeto"))
            End While
        End If
        ' The total row is always appended, showing 0 when there are no tickets. The delete
        ' handler relies on it being the last row.
        Grid.Rows.Add("", "", "", "", "", "", FormatNumber(Suma, 0, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), "", "")
        Grid.Rows(Grid.Rows.Count - 1).DefaultCellStyle.BackColor = LightCyan

        Rsg.Close()
        Rsg = Nothing
        Exit Sub
' Closes the reader before reporting the error. Rows added before the failure stay in the grid.
L0:
        If Rsg IsNot Nothing Then Rsg.Close()
        MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error ( RellenaGridBoletas )")
    End Sub
    ''' <summary>
    ''' Returns True only if the order exists. If several rows match, the controls end with the last
    ''' row's values.
    ''' </summary>
    Private Function MuestraDatosPedido(ByVal Pedido As String) As Boolean
        On Error GoTo L0
        Dim Sql As String
        Dim Rsg As SqlDataReader

        Sql = EstableceSql(Trim(Pedido), Trim(CmbTipo.Text))
        Dim Cmd As SqlCommand = New SqlCommand(Sql, Glb_cnnServer)
        Cmd.Parameters.AddWithValue("@Pedido", Trim(Pedido))
        Rsg = Cmd.ExecuteReader(CommandBehavior.CloseConnection)
        Dim Renglon As Integer
        Renglon = 0
        MuestraDatosPedido = False
        If Rsg.HasRows Then
            While Rsg.Read
                CmbEmpresa.Text = Trim(Rsg("Id_Empresa"))
                CmbSucursal.Text = Trim(Rsg("Id_Sucursal"))
                CmbLimiteCompras.Text = Trim(Rsg("LimiteCompras"))
                CmbTipo.Text = Trim(Rsg("Tipo"))
                ' Formatting and converting back drops the time part, so the picker gets only the
                ' date.
                DpFecha.Value = CDate(Format(Rsg("Fecha"), "dd/MM/yyyy"))
                TxtCodProveedor.Text = Trim(Rsg("Proveedor"))
                TxtNomProveedor.Text = TraeProveedor(Trim(Rsg("Proveedor")), "", "PROVEEDOR")
                TxtConfirmo.Text = Trim(Rsg("Confirmo"))
                ' The choice depends on TxtTipo, which this form does not fill, so it must be set
                ' before the form loads. For FLETE the supplier doubles as the carrier. Any other
                ' value looks up the client, whose name CLI_SP_TraerDatosxCliente leaves in
                ' Glb_NombreCliente, so that call must come first.
                If Trim(TxtTipo.Text) = "FLETE" Then
                    TxtCodFletero.Text = Trim(Rsg("Proveedor"))
                    TxtNomFletero.Text = TraeProveedor(Trim(Rsg("Proveedor")), "", "PROVEEDOR")
                Else
                    TxtCodFletero.Text = Trim(Rsg("Id_Cliente"))
                    CLI_SP_TraerDatosxCliente(Trim(Rsg("id_Cliente")))
                    TxtNomFletero.Text = Glb_NombreCliente
                End If
                TxtEstatus.Text = Trim(Rsg("Estatus"))
                TxtPedido.Text = Trim(Rsg("Pedido"))
                Renglon = Renglon + 1
            End While
            MuestraDatosPedido = True
        End If
        Rsg.Close()
        Rsg = Nothing
        Exit Function
' Returning False makes the Load handler clear and close the form.
L0:
        If Rsg IsNot Nothing Then Rsg.Close()
        Rsg = Nothing
        MuestraDatosPedido = False
        MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error ( TraerDatosFolioCaso )")
    End Function
    ''' <summary>
    ''' The order is looked up first because the ticket grid is filled only for an existing order.
    ''' </summary>
    Private Sub frmVerBitacora_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormateaGrid()
        If MuestraDatosPedido(Trim(TxtPedido.Text)) = False Then
            Reset()
            Me.Close()
            Exit Sub
        End If
        RellenaGridBoletas(Trim(TxtPedido.Text))
    End Sub
    ''' <summary>
    ''' Clears every field and the grid, and puts today's date in the picker.
    ''' </summary>
    Private Sub Reset()
        CmbEmpresa.Text = ""
        CmbSucursal.Text = ""
        CmbLimiteCompras.Text = ""
        CmbTipo.Text = ""
        DpFecha.Value = CDate(Format(Date.Today, "dd/MM/yyyy"))
        TxtCodProveedor.Text = ""
        TxtNomProveedor.Text = ""
        TxtEstatus.Text = ""
        TxtPedido.Text = ""
        TxtTipo.Text = ""
        TxtCodFletero.Text = ""
        TxtNomFletero.Text = ""
        TxtConfirmo.Text = ""
        Grid.Rows.Clear()

    End Sub
    Private Sub CmdSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSalir.Click
        Reset()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Keeps the grid filling the height left below FrameDetalles, minus a 40-pixel margin. Errors
    ''' while resizing are ignored.
    ''' </summary>
    Private Sub frmVerBoletasFletes_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        On Error Resume Next
        Grid.Height = Me.Height - FrameDetalles.Height - 40
    End Sub
    Private Sub Grid_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid.CellContentClick
        ' Both values are read from the current row before the column is checked. On the total row
        ' they are empty strings.
        MovimientoDet = Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColPedido").Value.ToString()
        BoletaDet = Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColBoleta").Value.ToString()

        ' Deletion is offered only from the ColSuprimir column and never on the last row, which
        ' holds the total.
        If Grid.Columns(e.ColumnIndex).Name = "ColSuprimir" And Grid.CurrentCell.RowIndex < Grid.Rows.Count - 1 And Grid.Rows.Count >= 1 Then
            ' Deletion requires status CAPTURA or CANCPOS and confirmation NO or PENDIENTE. Both
            ' checks ignore case and surrounding spaces.
            If UCase(Trim(TxtEstatus.Text)) = "CAPTURA" Or UCase(Trim(TxtEstatus.Text)) = "CANCPOS" Then
                If UCase(Trim(TxtConfirmo.Text)) = "NO" Or UCase(Trim(TxtConfirmo.Text)) = "PENDIENTE" Then
                    If MsgBox("Eliminar Boleta : " & BoletaDet & " Del Movimiento", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Eliminar") = MsgBoxResult.Yes Then
                        ' The grid is reloaded, with its total, only when EliminaBoletaFletesDet
                        ' returns True; otherwise the grid stays as it was.
                        If EliminaBoletaFletesDet(Trim(MovimientoDet), Trim(BoletaDet), Trim(TxtTipo.Text)) = True Then
                            RellenaGridBoletas(Trim(TxtPedido.Text))
                            Exit Sub
                        End If
                    End If
                End If
            End If
        End If
    End Sub
End Class
