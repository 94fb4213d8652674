Imports System.Data.SqlClient

''' <summary>
''' Búsqueda de pedidos del solicitante (GlbId_Solicitante; 0 = todos): el pedido elegido queda en
''' NumPedido al aceptar (botón, doble clic o Enter). Se abre con ShowDialog desde frmAbcSolicitudes.
''' </summary>
Public Class frmBuscarPedido

    ''' La forma por omisión se vuelve a mostrar en cada búsqueda: la lista se llena cada vez.
    Protected Overrides Sub OnVisibleChanged(e As EventArgs)
        MyBase.OnVisibleChanged(e)
        If Visible Then Llena()
    End Sub

    Private Sub Llena()
        Dim sql = "Select Pedido, Fecha, Tipo, Formato, Proveedor, Total, Estatus From Pedidos Where Id_Empresa = @Empresa"
        Dim tabla As New DataTable
        Using cnn = Conexiones.Glb_cnnServer()
            Dim cmd As New SqlCommand(sql, cnn)
            cmd.Parameters.AddWithValue("@Empresa", Glb_Id_Empresa)
            If GlbId_Solicitante <> 0 Then
                cmd.CommandText &= " And Id_Solicita = @Solicita"
                cmd.Parameters.AddWithValue("@Solicita", GlbId_Solicitante)
            End If
            cmd.CommandText &= " Order By Fecha Desc, Pedido Desc"
            tabla.Load(cmd.ExecuteReader())
        End Using
        Grid.DataSource = tabla
        Grid.Columns("Fecha").DefaultCellStyle.Format = "dd/MM/yyyy"
        Grid.Columns("Total").DefaultCellStyle.Format = "N2"
        Grid.Columns("Total").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        If Grid.Rows.Count > 0 Then Grid.CurrentCell = Grid.Rows(0).Cells(0)
    End Sub

    Private Sub Grid_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles Grid.CellDoubleClick
        If e.RowIndex >= 0 Then DialogResult = DialogResult.OK
    End Sub

    ''' Al aceptar, el pedido del renglón actual pasa a NumPedido; al cancelar no se toca.
    Private Sub frmBuscarPedido_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If DialogResult = DialogResult.OK AndAlso Grid.CurrentRow IsNot Nothing Then
            NumPedido = Trim(CStr(Grid.CurrentRow.Cells("Pedido").Value))
        End If
    End Sub

End Class
