Imports System.Data.SqlClient

''' <summary>
''' Envía la solicitud de autorización de un documento: un renglón PENDIENTE y ACTIVA en
''' comhistorialAutorizaciones para quien autoriza en el departamento indicado (txtDeptoAutoriza);
''' el pedido (txtMovimiento) queda con el número de la solicitud.
''' </summary>
Public Class FrmComSolicitaAutorizacion

    ''' La forma por omisión se vuelve a mostrar en cada solicitud: quienes autorizan se leen cada vez.
    Protected Overrides Sub OnVisibleChanged(e As EventArgs)
        MyBase.OnVisibleChanged(e)
        ' Hiding or closing the form raises this event too, so returning here keeps the approver
        ' list from being reloaded as the form goes away.
        If Not Visible Then Exit Sub
        Dim Tabla As New DataTable
        Using cnn = Glb_cnnServer()
            Dim Cmd As New SqlCommand("Select ID, Nombre From Gob_Usuarios Where Autoriza = 'SI' And Depto = @Depto Order By Nombre", cnn)
            ' The list depends on the department that the caller wrote in txtDeptoAutoriza before
            ' showing the form.
            Cmd.Parameters.AddWithValue("@Depto", Trim(txtDeptoAutoriza.Text))
            Tabla.Load(Cmd.ExecuteReader())
        End Using
        ' The display and value members are set before DataSource so the binding uses them at
        ' once, which makes SelectedValue the approver's ID.
        CmbAutoriza.DisplayMember = "Nombre"
        CmbAutoriza.ValueMember = "ID"
        CmbAutoriza.DataSource = Tabla
    End Sub

    Private Sub CmdEnviar_Click(sender As Object, e As EventArgs) Handles CmdEnviar.Click
        ' When no one in that department can approve, the bound table is empty and nothing is
        ' selected, so SelectedValue stays Nothing.
        If CmbAutoriza.SelectedValue Is Nothing Then
            MsgBox("No hay quien autorice en el departamento " & Trim(txtDeptoAutoriza.Text), MsgBoxStyle.Critical, "Solicitud de Autorizacion")
            Exit Sub
        End If
        Using cnn = Glb_cnnServer()
            ' Autorizado and EstatusAutorizacion are written as PENDIENTE and ACTIVA, the pair
            ' that ExisteComSolicitudAutorizacion counts as an open request for the pedido.
            Dim Cmd As New SqlCommand("Insert Into comhistorialAutorizaciones (id_empresa, Id_Sucursal, Pedido, FechaSolicitud, id_Solicita, " &
                                      "id_autoriza, Autoriza, Autorizado, EstatusAutorizacion, TipoAutorizacion, Tabla, Documento, Id_Proveedor, " &
                                      "Total, DeptoAutoriza, Concepto) Values (@Empresa, @Sucursal, @Pedido, @Fecha, @Solicita, @IdAutoriza, " &
                                      "@Autoriza, 'PENDIENTE', 'ACTIVA', @Tipo, @Tabla, @Documento, @Proveedor, @Total, @Depto, @Concepto)", cnn)
            Cmd.Parameters.AddWithValue("@Empresa", Glb_Id_Empresa)
            Cmd.Parameters.AddWithValue("@Sucursal", Trim(txt_Id_Sucursal.Text))
            Cmd.Parameters.AddWithValue("@Pedido", Trim(txtMovimiento.Text))
            Cmd.Parameters.AddWithValue("@Fecha", Date.Now)
            Cmd.Parameters.AddWithValue("@Solicita", Glb_Id_Usuario)
            ' SelectedValue holds the ID column, and the name shown in the combo goes separately
            ' into Autoriza.
            Cmd.Parameters.AddWithValue("@IdAutoriza", CInt(CmbAutoriza.SelectedValue))
            Cmd.Parameters.AddWithValue("@Autoriza", CmbAutoriza.Text)
            Cmd.Parameters.AddWithValue("@Tipo", Trim(txtTipoAutorizacion.Text))
            Cmd.Parameters.AddWithValue("@Tabla", Trim(txtTabla.Text))
            Cmd.Parameters.AddWithValue("@Documento", Trim(txtDocumento.Text))
            Cmd.Parameters.AddWithValue("@Proveedor", Trim(txtId_Proveedor.Text))
            ' Total is stored as the text in the box, with no number check here.
            Cmd.Parameters.AddWithValue("@Total", Trim(txtTotal.Text))
            Cmd.Parameters.AddWithValue("@Depto", Trim(txtDeptoAutoriza.Text))
            Cmd.Parameters.AddWithValue("@Concepto", Trim(txtConcepto.Text))
            Cmd.ExecuteNonQuery()
            ' The same command and parameters are reused. The pedido gets the largest
            ' id_autorizacion found for it, which is the row just inserted only while that row
            ' holds the highest id.
            Cmd.CommandText = "Update Pedidos Set Id_Autorizacion = (Select Max(id_autorizacion) From comhistorialAutorizaciones " &
                              "Where Pedido = @Pedido) Where Id_Empresa = @Empresa And Pedido = @Pedido"
            Cmd.ExecuteNonQuery()
        End Using
        ' The message reads CmbAutoriza.Text before Close, while the combo still holds the chosen
        ' name.
        MsgBox("La solicitud de autorizacion del movimiento " & Trim(txtMovimiento.Text) & " fue enviada a " & CmbAutoriza.Text,
               MsgBoxStyle.Information, "Solicitud de Autorizacion")
        Me.Close()
    End Sub

    Private Sub CmdSalir_Click(sender As Object, e As EventArgs) Handles CmdSalir.Click
        Me.Close()
    End Sub

End Class
