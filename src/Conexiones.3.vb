Imports System.Configuration
Imports System.Data.SqlClient
Imports System.Net.Mail

''' <summary>
''' Funciones de Conexiones que usan las solicitudes de aumento de límite (frmAbcSolicitudes): los
''' usuarios por el nombre que muestran los combos, el número de la siguiente solicitud, los cambios
''' al pedido y el envío del correo.
''' </summary>
Partial Module Conexiones

    ''' Prioridad del correo (MailPriority).
    Public Enum Prioridad
        Normal = 0
        Baja = 1
        Alta = 2
    End Enum

    ''' Un correo por enviar. Es Structure: quien lo usa lo llena sobre un Dim sin New.
    Public Structure Mensaje
        Public eAsunto As String
        Public eCuerpo As String
        Public eReelevancia As Prioridad
        Public eDE As String
        Public ePara As String
    End Structure

    ''' Primer valor de la consulta con @Valor, o Nothing si no hay renglón.
    Private Function ValorDe(ByVal sql As String, ByVal valor As Object) As Object
        Using cnn = Glb_cnnServer()
            Dim cmd As New SqlCommand(sql, cnn)
            cmd.Parameters.AddWithValue("@Valor", valor)
            Dim r = cmd.ExecuteScalar()
            Return If(r Is Nothing OrElse IsDBNull(r), Nothing, r)
        End Using
    End Function

    ''' ID del usuario con ese nombre (el que muestran los combos); 0 si no existe.
    Public Function DameIdUsuario(ByVal nombre As String) As Integer
        Dim id = ValorDe("Select ID From Gob_Usuarios Where Nombre = @Valor", Trim(nombre))
        Return If(id Is Nothing, 0, CInt(id))
    End Function

    ''' Correo del usuario con ese nombre; "" si no existe o no tiene.
    Public Function DameCorreo(ByVal nombre As String) As String
        Dim correo = ValorDe("Select Correo From Gob_Usuarios Where Nombre = @Valor", Trim(nombre))
        Return If(correo Is Nothing, "", Trim(CStr(correo)))
    End Function

    ''' "SI" cuando el usuario con ese nombre puede autorizar solicitudes de PEDIDOS; si no, "NO".
    Public Function EsSupervisor(ByVal nombre As String) As String
        Dim permiso = ValorDe("Select AutorizaPedidos From Gob_Usuarios Where Nombre = @Valor", Trim(nombre))
        Return If(permiso IsNot Nothing AndAlso UCase(Trim(CStr(permiso))) = "SI", "SI", "NO")
    End Function

    ''' El número que toma la siguiente solicitud de TareasAumentosLimites (tras insertar una,
    ''' NumAumento() - 1 es la recién escrita).
    Public Function NumAumento() As Integer
        Using cnn = Glb_cnnServer()
            Return CInt(New SqlCommand("Select IsNull(Max(IdAumento), 0) + 1 From TareasAumentosLimites", cnn).ExecuteScalar())
        End Using
    End Function

    ''' Cuántos de los cinco lugares llevan un pedido de proveedor (un código de proveedor).
    Public Function ChecaProveedoresPedidos(ByVal p1 As String, ByVal p2 As String, ByVal p3 As String,
                                            ByVal p4 As String, ByVal p5 As String) As Integer
        Return {p1, p2, p3, p4, p5}.Count(Function(p) Trim(p) <> "")
    End Function

    ''' Nombre de la empresa de la configuración, para el pie del correo.
    Public Function DameEmpresa() As String
        Dim nombre = ValorDe("Select Nombre From Empresas Where Id_Empresa = @Valor", Glb_Id_Empresa)
        Return If(nombre Is Nothing, Glb_Id_Empresa, Trim(CStr(nombre)))
    End Function

    ''' Nombre del sistema, para el pie del correo.
    Public Function DameERP() As String
        Return "cyleDor"
    End Function

    ''' Nombre del usuario que usa el programa, para el pie del correo.
    Public Function DameNombreUsuario() As String
        Return Glb_NombreUsuario
    End Function

    ''' Escribe en el pedido la fecha de su lugar y, si viene, el proveedor. Los pedidos de taller
    ''' (PedidosTaller) solo llevan la fecha.
    Public Sub CambiaValoresPedido(ByVal pedido As String, ByVal fecha As String, ByVal proveedor As String)
        Using cnn = Glb_cnnServer()
            Dim cmd As New SqlCommand("Update Pedidos Set Fecha = @Fecha, Fum = GetDate() Where Pedido = @Pedido", cnn)
            If Trim(proveedor) <> "" Then
                cmd.CommandText = "Update Pedidos Set Fecha = @Fecha, Proveedor = @Proveedor, Fum = GetDate() Where Pedido = @Pedido"
                cmd.Parameters.AddWithValue("@Proveedor", Trim(proveedor))
            End If
            cmd.Parameters.AddWithValue("@Fecha", fecha)
            cmd.Parameters.AddWithValue("@Pedido", Trim(pedido))
            If cmd.ExecuteNonQuery() = 0 Then
                Dim taller As New SqlCommand("Update PedidosTaller Set Fecha = @Fecha Where Pedido = @Pedido", cnn)
                taller.Parameters.AddWithValue("@Fecha", fecha)
                taller.Parameters.AddWithValue("@Pedido", Trim(pedido))
                taller.ExecuteNonQuery()
            End If
        End Using
    End Sub

    ''' Quita al pedido el código de autorización que tuviera de antes.
    Public Sub BorraCodigoAnteriorDWH(ByVal pedido As String)
        Using cnn = Glb_cnnServer()
            Dim cmd As New SqlCommand("Update Pedidos Set CodigoDwh = '' Where Pedido = @Pedido", cnn)
            cmd.Parameters.AddWithValue("@Pedido", Trim(pedido))
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' Envía el mensaje como HTML por el servidor SMTP de la configuración (SmtpHost, SmtpPuerto),
    ''' con el archivo adjunto si lo hay ("" = sin adjunto). Deja el resultado en CorreoEnviado.
    Public Function EnviarCorreo(ByVal mensaje As Mensaje, ByVal adjunto As String) As Boolean
        CorreoEnviado = False
        Try
            Using correo As New MailMessage(Trim(mensaje.eDE), Trim(mensaje.ePara))
                correo.Subject = mensaje.eAsunto
                correo.Body = mensaje.eCuerpo
                correo.IsBodyHtml = True
                correo.SubjectEncoding = Text.Encoding.UTF8
                correo.BodyEncoding = Text.Encoding.UTF8
                Select Case mensaje.eReelevancia
                    Case Prioridad.Alta : correo.Priority = MailPriority.High
                    Case Prioridad.Baja : correo.Priority = MailPriority.Low
                    Case Else : correo.Priority = MailPriority.Normal
                End Select
                If Trim(adjunto) <> "" Then correo.Attachments.Add(New Attachment(adjunto))
                Dim smtp As New SmtpClient(ConfigurationManager.AppSettings("SmtpHost"),
                                           CInt(ConfigurationManager.AppSettings("SmtpPuerto")))
                smtp.Send(correo)
            End Using
            CorreoEnviado = True
        Catch ex As Exception
            MsgBox("No se pudo enviar el correo: " & ex.Message, MsgBoxStyle.Critical, "Enviar correo")
        End Try
        Return CorreoEnviado
    End Function

End Module
