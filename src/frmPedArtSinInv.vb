Imports System.Data.SqlClient

''' <summary>
''' Agrega (1), modifica (2), consulta (3) o quita (4) un renglón de servicio del pedido sin
''' inventario, según AccionArticulosPedidoServicios; el renglón se busca por su concepto
''' (TxtArticulo). Al guardar, los totales del pedido y sus renglones por sucursal (PedidosTienda)
''' se vuelven a calcular con los renglones que quedan.
''' </summary>
Public Class frmPedArtSinInv

    ''' <summary>
    ''' Holds the line number found at load. It stays 0 for action 1, or when no line matches the
    ''' concept, and the update and delete filter on this value.
    ''' </summary>
    Private Renglon As Integer

    Private Sub frmPedArtSinInv_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = TxtTitulo.Text
        ' The branch starts from the one passed in TxtSucursal. When an existing line is found
        ' below, the stored branch replaces it.
        TxtSucursal1.Text = TxtSucursal.Text
        ' Every action except adding reads the existing line by its concept. If several lines
        ' share that concept, only the first row read is used.
        If AccionArticulosPedidoServicios <> 1 Then
            Using cnn = Glb_cnnServer()
                Dim Cmd As New SqlCommand("Select Renglon, Id_Sucursal1, Pedida, Costo, ImpIva, Descto From PedidoServicios " &
                                          "Where Id_Empresa = @Empresa And Pedido = @Pedido And Concepto = @Concepto", cnn)
                Cmd.Parameters.AddWithValue("@Empresa", Trim(TxtEmpresa.Text))
                Cmd.Parameters.AddWithValue("@Pedido", Trim(TxtPedido.Text))
                Cmd.Parameters.AddWithValue("@Concepto", Trim(TxtArticulo.Text))
                Using Dr = Cmd.ExecuteReader()
                    If Dr.Read() Then
                        Renglon = CInt(Dr("Renglon"))
                        ' Appending "" turns a DBNull branch into an empty string before Trim.
                        TxtSucursal1.Text = Trim(Dr("Id_Sucursal1") & "")
                        TxtPedida.Text = Dr("Pedida").ToString()
                        TxtCosto.Text = Dr("Costo").ToString()
                        TxtImpIva.Text = Dr("ImpIva").ToString()
                        TxtDescto.Text = Dr("Descto").ToString()
                    End If
                End Using
            End Using
        End If
        ' Actions 3 and 4 lock every field, so a query only shows the line and a removal shows
        ' what will be deleted without allowing edits.
        For Each Caja In {TxtArticulo, TxtSucursal1, TxtPedida, TxtCosto, TxtImpIva, TxtDescto}
            Caja.ReadOnly = (AccionArticulosPedidoServicios >= 3)
        Next
        ' The accept button is hidden only for a query. For action 4 it is relabeled, so the same
        ' click runs the delete.
        CmdAceptar.Visible = (AccionArticulosPedidoServicios <> 3)
        If AccionArticulosPedidoServicios = 4 Then CmdAceptar.Text = "Quitar"
    End Sub

    Private Sub CmdAceptar_Click(sender As Object, e As EventArgs) Handles CmdAceptar.Click
        Using cnn = Glb_cnnServer()
            ' The action picks the statement text below. Every parameter is added to the same
            ' command whatever the action.
            Dim Cmd As New SqlCommand("", cnn)
            Cmd.Parameters.AddWithValue("@Empresa", Trim(TxtEmpresa.Text))
            Cmd.Parameters.AddWithValue("@Pedido", Trim(TxtPedido.Text))
            Cmd.Parameters.AddWithValue("@Renglon", Renglon)
            Select Case AccionArticulosPedidoServicios
                Case 1
                    Cmd.CommandText = "Insert Into PedidoServicios (Id_Empresa, Pedido, Renglon, Concepto, Id_Sucursal1, Pedida, Costo, " &
                                      "ImpIva, Descto, CostoNeto, Recibida, CantPendiente) Select @Empresa, @Pedido, Coalesce(Max(Renglon), 0) + 1, " &
                                      "@Concepto, @Sucursal1, @Pedida, @Costo, @ImpIva, @Descto, @CostoNeto, 0, @Pedida From PedidoServicios Where Pedido = @Pedido"
                Case 2
                    ' The pending quantity is recomputed from the new ordered amount less what was
                    ' already received. Ordering 10 with 4 received leaves 6.
                    Cmd.CommandText = "Update PedidoServicios Set Concepto = @Concepto, Id_Sucursal1 = @Sucursal1, Pedida = @Pedida, Costo = @Costo, " &
                                      "ImpIva = @ImpIva, Descto = @Descto, CostoNeto = @CostoNeto, CantPendiente = @Pedida - Recibida " &
                                      "Where Id_Empresa = @Empresa And Pedido = @Pedido And Renglon = @Renglon"
                Case 4
                    Cmd.CommandText = "Delete From PedidoServicios Where Id_Empresa = @Empresa And Pedido = @Pedido And Renglon = @Renglon"
            End Select
            Cmd.Parameters.AddWithValue("@Concepto", Trim(TxtArticulo.Text))
            Cmd.Parameters.AddWithValue("@Sucursal1", Trim(TxtSucursal1.Text))
            ' Val reads the leading number of the text and returns 0 when there is none, so blank
            ' fields are stored as 0, and "12.5 pz" gives 12.5.
            Cmd.Parameters.AddWithValue("@Pedida", CDec(Val(TxtPedida.Text)))
            Cmd.Parameters.AddWithValue("@Costo", CDec(Val(TxtCosto.Text)))
            Cmd.Parameters.AddWithValue("@ImpIva", CDec(Val(TxtImpIva.Text)))
            Cmd.Parameters.AddWithValue("@Descto", CDec(Val(TxtDescto.Text)))
            ' Net unit cost is cost minus discount, without tax. A cost of 100 with a discount of
            ' 15 gives 85.
            Cmd.Parameters.AddWithValue("@CostoNeto", CDec(Val(TxtCosto.Text)) - CDec(Val(TxtDescto.Text)))
            Cmd.ExecuteNonQuery()
            ' Totals are recalculated on the same connection after the change, so they include the
            ' line just inserted, updated or deleted.
            RecalculaPedido(cnn)
        End Using
        Me.Close()
    End Sub

    ''' Los totales del pedido y sus renglones de PedidosTienda salen de los renglones de servicio.
    Private Sub RecalculaPedido(ByVal cnn As SqlConnection)
        Dim Condicion = " From PedidoServicios Where Id_Empresa = @Empresa And Pedido = @Pedido"
        ' Coalesce turns the sums into 0 when no lines remain, so CDec never meets a null. For
        ' example, 2 units at net 50 with tax 8 and 3 units at net 20 with tax 3.2 give count 2,
        ' quantity 5, subtotal 160 and tax 25.6.
        Dim Cmd As New SqlCommand("Select Count(*), Coalesce(Sum(Pedida), 0), Coalesce(Sum(Pedida * CostoNeto), 0), " &
                                  "Coalesce(Sum(Pedida * ImpIva), 0), Coalesce(Sum(CantPendiente), 0)" & Condicion, cnn)
        Cmd.Parameters.AddWithValue("@Empresa", Trim(TxtEmpresa.Text))
        Cmd.Parameters.AddWithValue("@Pedido", Trim(TxtPedido.Text))
        ' The five slots, 0 to 4, match the selected columns in order.
        Dim Sumas(4) As Decimal
        Using Dr = Cmd.ExecuteReader()
            Dr.Read()
            For i = 0 To 4
                Sumas(i) = CDec(Dr(i))
            Next
        End Using
        ' Reusing Cmd keeps @Empresa and @Pedido. Subtotal, Costo and Neto all receive the same
        ' sum, and ImpIva copies Impuestos.
        Cmd.CommandText = "Update Pedidos Set Articulos = @Articulos, Cantidad = @Cantidad, Subtotal = @Subtotal, Costo = @Subtotal, " &
                          "Neto = @Subtotal, Impuestos = @Impuestos, ImpIva = @Impuestos, Total = @Total, Pendiente = @Pendiente " &
                          "Where Id_Empresa = @Empresa And Pedido = @Pedido"
        Cmd.Parameters.AddWithValue("@Articulos", Sumas(0))
        Cmd.Parameters.AddWithValue("@Cantidad", Sumas(1))
        Cmd.Parameters.AddWithValue("@Subtotal", Sumas(2))
        Cmd.Parameters.AddWithValue("@Impuestos", Sumas(3))
        ' Total is subtotal plus tax: 160 plus 25.6 gives 185.6.
        Cmd.Parameters.AddWithValue("@Total", Sumas(2) + Sumas(3))
        Cmd.Parameters.AddWithValue("@Pendiente", Sumas(4))
        Cmd.ExecuteNonQuery()
        ' Branch rows are deleted and rebuilt, so a branch left with no lines disappears instead
        ' of keeping stale sums.
        Cmd.CommandText = "Delete From PedidosTienda Where Id_Empresa = @Empresa And Pedido = @Pedido"
        Cmd.ExecuteNonQuery()
        ' One row is written per branch. RecArticulos counts lines with any quantity received, and
        ' the Neto amounts add per-unit tax to net cost.
        Cmd.CommandText = "Insert Into PedidosTienda (Id_Empresa, Pedido, Id_Sucursal1, Pendiente, Articulos, Cantidad, Costo, Neto, " &
                          "RecArticulos, RecCantidad, RecCosto, RecNeto) Select Id_Empresa, Pedido, Id_Sucursal1, Sum(CantPendiente), Count(*), " &
                          "Sum(Pedida), Sum(Pedida * CostoNeto), Sum(Pedida * (CostoNeto + ImpIva)), Sum(Case When Recibida > 0 Then 1 Else 0 End), " &
                          "Sum(Recibida), Sum(Recibida * CostoNeto), Sum(Recibida * (CostoNeto + ImpIva))" & Condicion &
                          " Group By Id_Empresa, Pedido, Id_Sucursal1"
        Cmd.ExecuteNonQuery()
    End Sub

    Private Sub CmdSalir_Click(sender As Object, e As EventArgs) Handles CmdSalir.Click
        Me.Close()
    End Sub

End Class
