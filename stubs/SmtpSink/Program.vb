' Stand-in mail server, used only to run and test cyleDor on this machine (no mail server here).
' An SMTP sink on 127.0.0.1: it accepts every message and writes it, as received (headers and body
' as the client encoded them), to an .eml file in a folder. It speaks only the commands that
' System.Net.Mail.SmtpClient sends: EHLO, MAIL FROM, RCPT TO, DATA, QUIT.
'
'   mono SmtpSink.exe --port N --dir carpeta

Module Program

    Private carpeta As String
    Private contador As Integer

    Function Main(args As String()) As Integer
        Dim port = 0, opt = ""
        For Each a In args
            If a.StartsWith("--") Then opt = a : Continue For
            Select Case opt
                Case "--port" : port = CInt(a)
                Case "--dir" : carpeta = a
            End Select
        Next
        If port = 0 OrElse String.IsNullOrEmpty(carpeta) Then
            Console.Error.WriteLine("uso: SmtpSink.exe --port N --dir carpeta")
            Return 2
        End If
        Directory.CreateDirectory(carpeta)
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("listening on 127.0.0.1:" & port & ", writing to " & carpeta)
        Console.Out.Flush()
        Do
            Dim client = listener.AcceptTcpClient()
            Dim t As New Thread(Sub() Atiende(client)) With {.IsBackground = True}
            t.Start()
        Loop
    End Function

    ''' <summary>One SMTP session: replies to each command; DATA ends with a line holding only ".".</summary>
    Private Sub Atiende(client As TcpClient)
        Try
            Using client
                Using s = client.GetStream()
                    Dim de = "", para As New List(Of String)
                    Responde(s, "220 localhost cyleDor SmtpSink")
                    Do
                        Dim linea = LeeLinea(s)
                        If linea Is Nothing Then Exit Do
                        Dim cmd = linea.ToUpperInvariant()
                        If cmd.StartsWith("EHLO") Then
                            Responde(s, "250 localhost")
                        ElseIf cmd.StartsWith("MAIL FROM:") Then
                            de = Direccion(linea.Substring(10)) : para.Clear()
                            Responde(s, "250 OK")
                        ElseIf cmd.StartsWith("RCPT TO:") Then
                            para.Add(Direccion(linea.Substring(8)))
                            Responde(s, "250 OK")
                        ElseIf cmd = "DATA" Then
                            If para.Count = 0 Then Responde(s, "503 RCPT TO first") : Continue Do
                            Responde(s, "354 End data with <CR><LF>.<CR><LF>")
                            Dim texto As New StringBuilder
                            Do
                                Dim l = LeeLinea(s)
                                If l Is Nothing Then Return
                                If l = "." Then Exit Do
                                If l.StartsWith(".") Then l = l.Substring(1)
                                texto.Append(l).Append(vbCrLf)
                            Loop
                            Guarda(de, para, texto.ToString())
                            de = "" : para.Clear()
                            Responde(s, "250 OK queued")
                        ElseIf cmd = "QUIT" Then
                            Responde(s, "221 Bye")
                            Exit Do
                        Else
                            Responde(s, "502 Command not implemented")
                        End If
                    Loop
                End Using
            End Using
        Catch ex As IOException
        End Try
    End Sub

    ''' <summary>"&lt;a@b&gt; SIZE=..." as a@b.</summary>
    Private Function Direccion(valor As String) As String
        Dim v = valor.Trim()
        If v.StartsWith("<") AndAlso v.IndexOf(">"c) > 0 Then Return v.Substring(1, v.IndexOf(">"c) - 1)
        Return v.Split(" "c)(0)
    End Function

    ''' <summary>Writes the message (envelope as X-Envelope-* lines, then the data) to a new .eml file,
    ''' complete before the client is told it was accepted.</summary>
    Private Sub Guarda(de As String, para As List(Of String), datos As String)
        Dim nombre = String.Format("{0:yyyyMMdd-HHmmss-fff}-{1:D4}", Date.Now, Interlocked.Increment(contador))
        Dim temporal = Path.Combine(carpeta, nombre & ".tmp")
        Dim sobre = "X-Envelope-From: " & de & vbCrLf & "X-Envelope-To: " & String.Join(", ", para) & vbCrLf
        File.WriteAllText(temporal, sobre & datos, Encoding.GetEncoding(28591))
        File.Move(temporal, Path.Combine(carpeta, nombre & ".eml"))
        Console.WriteLine("mensaje de " & de & " para " & String.Join(", ", para) & ": " & nombre & ".eml")
        Console.Out.Flush()
    End Sub

    Private Sub Responde(s As Stream, texto As String)
        Dim b = Encoding.ASCII.GetBytes(texto & vbCrLf)
        s.Write(b, 0, b.Length)
    End Sub

    ''' <summary>A line up to CRLF, bytes kept as Latin-1 characters; Nothing when the client has gone.</summary>
    Private Function LeeLinea(s As Stream) As String
        Dim b As New List(Of Byte)
        Do
            Dim c = s.ReadByte()
            If c < 0 Then Return If(b.Count = 0, Nothing, Encoding.GetEncoding(28591).GetString(b.ToArray()))
            If c = 10 AndAlso b.Count > 0 AndAlso b(b.Count - 1) = 13 Then
                b.RemoveAt(b.Count - 1)
                Return Encoding.GetEncoding(28591).GetString(b.ToArray())
            End If
            b.Add(CByte(c))
        Loop
    End Function

End Module
