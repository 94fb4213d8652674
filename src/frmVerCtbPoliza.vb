Imports System.Data.SqlClient

''' <summary>
''' Consulta los movimientos contables de la empresa cuya referencia es la indicada (una póliza
''' en particular, o todas con "NA").
''' </summary>
Public Class frmVerCtbPoliza

    ''' <summary>
    ''' The filters are read from CmbEmpresa, txtReferencia and TxtPoliza only here. They must hold
    ''' their values before the form is first shown, because nothing reruns the query when they
    ''' change.
    ''' </summary>
    Private Sub frmVerCtbPoliza_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim tabla As New DataTable
        Using cnn = Glb_cnnServer()
            Dim cmd As New SqlCommand("Select Poliza, Fecha, Cuenta, Concepto, Referencia, Cargo, Abono From CtbMovimientos " &
                                      "Where Id_Empresa = @IdEmpresa And Referencia = @Referencia", cnn)
            cmd.Parameters.AddWithValue("@IdEmpresa", Trim(CmbEmpresa.Text))
            cmd.Parameters.AddWithValue("@Referencia", Trim(txtReferencia.Text))
            ' "NA" drops the Poliza condition. With TxtPoliza "NA" the grid shows every póliza
            ' with that reference, and with "123" it shows only póliza 123.
            If Trim(TxtPoliza.Text) <> "NA" Then
                cmd.CommandText &= " And Poliza = @Poliza"
                cmd.Parameters.AddWithValue("@Poliza", Trim(TxtPoliza.Text))
            End If
            ' Order By is appended last, after the optional Poliza condition.
            cmd.CommandText &= " Order By Fecha, Poliza"
            tabla.Load(cmd.ExecuteReader())
        End Using
        Grid.DataSource = tabla
    End Sub

    Private Sub CmdSalir_Click(sender As Object, e As EventArgs) Handles CmdSalir.Click
        Me.Close()
    End Sub

End Class
