Imports System.Data.SqlClient

''' <summary>
''' Firma de un supervisor: Supervisor queda en "SI" solo cuando el usuario y su contraseña son
''' correctos y tiene el permiso de txtPermisoAutorizacion (Gob_Permisos); si no, en "NO".
''' </summary>
Public Class frmSupervisor

    Private Sub CmdAceptar_Click(sender As Object, e As EventArgs) Handles CmdAceptar.Click
        Using cnn = Glb_cnnServer()
            Dim cmd As New SqlCommand("Select Count(*) From Gob_Usuarios U, Gob_Permisos P Where U.Usuario = P.Usuario " &
                                      "And U.Usuario = @Usuario And U.Password = @Password And P.Permiso = @Permiso", cnn)
            cmd.Parameters.AddWithValue("@Usuario", Trim(txtUsuario.Text))
            cmd.Parameters.AddWithValue("@Password", txtPassword.Text)
            cmd.Parameters.AddWithValue("@Permiso", Trim(txtPermisoAutorizacion.Text))
            Supervisor = If(CInt(cmd.ExecuteScalar()) > 0, "SI", "NO")
        End Using
        Cierra()
    End Sub

    Private Sub CmdSalir_Click(sender As Object, e As EventArgs) Handles CmdSalir.Click
        Supervisor = "NO"
        Cierra()
    End Sub

    ''' La forma por omisión se vuelve a usar: se cierra sin dejar la firma escrita.
    Private Sub Cierra()
        txtUsuario.Text = ""
        txtPassword.Text = ""
        Me.Close()
    End Sub

End Class
