Imports System.Data.SqlClient

''' <summary>
''' Lista los clientes; el elegido queda en Glb_IdCliente.
''' </summary>
Public Class frmSelCliente

    ''' <summary>
    ''' Glb_IdCliente is cleared first, so closing with CmdSalir, or with CmdAceptar when no row is
    ''' current, leaves it empty.
    ''' </summary>
    Private Sub frmSelCliente_Load(sender As Object, e As EventArgs) Handles Me.Load
        Glb_IdCliente = ""
        Dim tabla As New DataTable
        Using cnn = Glb_cnnServer()
            tabla.Load(New SqlCommand("Select Id_Cliente, Nombre From Clientes Order By Nombre", cnn).ExecuteReader())
        End Using
        Grid.DataSource = tabla
    End Sub

    Private Sub CmdAceptar_Click(sender As Object, e As EventArgs) Handles CmdAceptar.Click
        ' The key is read from the cell named Id_Cliente, so the query in the Load handler must
        ' keep that column. The value is trimmed before it is stored.
        If Grid.CurrentRow IsNot Nothing Then Glb_IdCliente = Trim(Grid.CurrentRow.Cells("Id_Cliente").Value.ToString())
        Me.Close()
    End Sub

    Private Sub Grid_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles Grid.CellDoubleClick
        ' A header double-click gives RowIndex -1, which must not choose a client.
        If e.RowIndex >= 0 Then CmdAceptar.PerformClick()
    End Sub

    Private Sub CmdSalir_Click(sender As Object, e As EventArgs) Handles CmdSalir.Click
        Me.Close()
    End Sub

End Class
