Imports System.Data.SqlClient

''' <summary>
''' Lista los proveedores del tipo que indica CboTipo; el elegido queda en Glb_Proveedor.
''' </summary>
Public Class frmSelProveedor

    Private Sub frmSelProveedor_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Glb_Proveedor is cleared first, so closing with CmdSalir, or with CmdAceptar when no row
        ' is current, leaves it empty.
        Glb_Proveedor = ""
        RellenaGrid()
    End Sub

    Private Sub CboTipo_TextChanged(sender As Object, e As EventArgs) Handles CboTipo.TextChanged
        ' Refills are skipped while the form is not visible, for example when the combo's text is
        ' set before the form is shown. The Load handler does the first fill.
        If Me.Visible Then RellenaGrid()
    End Sub

    Private Sub RellenaGrid()
        Dim tabla As New DataTable
        Using cnn = Glb_cnnServer()
            Dim cmd As New SqlCommand("Select Proveedor, Nombre, Rfc, Estatus From Proveedores Where Id_Empresa = @IdEmpresa", cnn)
            cmd.Parameters.AddWithValue("@IdEmpresa", Glb_Id_Empresa)
            If Trim(CboTipo.Text) <> "" Then
                cmd.CommandText &= " And Tipo = @Tipo"
                cmd.Parameters.AddWithValue("@Tipo", Trim(CboTipo.Text))
            End If
            ' Order By must go after the optional Tipo condition, because SQL needs every Where
            ' condition before Order By.
            cmd.CommandText &= " Order By Nombre"
            tabla.Load(cmd.ExecuteReader())
        End Using
        Grid.DataSource = tabla
    End Sub

    Private Sub CmdAceptar_Click(sender As Object, e As EventArgs) Handles CmdAceptar.Click
        ' The key is read from the cell named Proveedor, so the query in RellenaGrid must keep
        ' that column.
        If Grid.CurrentRow IsNot Nothing Then Glb_Proveedor = Trim(Grid.CurrentRow.Cells("Proveedor").Value.ToString())
        Me.Close()
    End Sub

    Private Sub Grid_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles Grid.CellDoubleClick
        If e.RowIndex >= 0 Then CmdAceptar.PerformClick()
    End Sub

    Private Sub CmdSalir_Click(sender As Object, e As EventArgs) Handles CmdSalir.Click
        Me.Close()
    End Sub

End Class
