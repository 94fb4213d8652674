' Loads up to five purchase orders into numbered slots, checks the request, sends one
' authorization email through Conexiones, and then records each loaded order. Each slot follows
' the same path: a search button fills txtPedidoN from the shared NumPedido, LostFocus vets the
' number with ChecaPedidoSolicitud, and a load button calls CargarPedido and sets ChkOKN from its
' result. ChkOKN is what cmdSend_Click later reads to decide which slots get updated and inserted,
' so an order must be loaded before sending. The handlers share form-level state such as
' NumPedido, GlbId_Solicitante, ExistePedido, CorreoEnviado, ChecaProvs and ChecaSupervisor.
Imports System.Net.Mail
Imports System.Data.OleDb

Partial Public Class frmAbcSolicitudes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads slot 4 and marks it ready for sending only when CargarPedido reports success; any
    ''' earlier exit leaves ChkOK4 unchecked.
    ''' </summary>
    Private Sub btnCargarPedido4_Click(sender As System.Object, e As System.EventArgs) Handles btnCargarPedido4.Click
        Dim BanderaNuevo As Boolean

        ' CargarPedido receives the type text, so a blank type is defaulted before the call rather
        ' than passed on empty.
        If cmbTipoPedido4.Text = "" Then
            cmbTipoPedido4.Text = "SIN INVENTARIO"
        End If
        ' Unchecking first means an empty number, a short number or a failed load all leave the
        ' slot out of cmdSend_Click's recording loop.
        ChkOK4.Checked = False

        If txtPedido4.Text = "" Then

            LimpiaControles(txtEmpresa4, txtSucursal4, txtLimite4, txtTotal4, DpFecha4)

        Else
            ' Only the length is tested: a 9-character number is rejected, while an 11-character
            ' one goes on to CargarPedido.
            If Len(txtPedido4.Text) < 10 Then
                LimpiaControles(txtEmpresa4, txtSucursal4, txtLimite4, txtTotal4, DpFecha4)

                MsgBox("El Numero de Pedido Debe Ser de 10 Cifras Verifica Por Favor ", MsgBoxStyle.Critical, "Solicitar")
                Exit Sub
            End If

            ' CargarPedido is handed the message box, summary controls, date picker and provider
            ' box of slot 4, and its Boolean result alone decides ChkOK4.
            BanderaNuevo = CargarPedido(txtPedido4.Text, txtCuerpoMensaje4, cmbTipoPedido4.Text, txtEmpresa4, txtSucursal4, txtLimite4, txtTotal4, DpFecha4, TxtProveedor4)

            If BanderaNuevo Then
                ChkOK4.Checked = True

            Else
                ChkOK4.Checked = False

            End If

        End If
    End Sub

    ''' <summary>
    ''' Same steps as slot 4, applied to the slot 5 controls.
    ''' </summary>
    Private Sub btnCargarPedido5_Click(sender As System.Object, e As System.EventArgs) Handles btnCargarPedido5.Click
        Dim BanderaNuevo As Boolean

        If cmbTipoPedido5.Text = "" Then
            cmbTipoPedido5.Text = "SIN INVENTARIO"
        End If
        ChkOK5.Checked = False


        If txtPedido5.Text = "" Then

            LimpiaControles(txtEmpresa5, txtSucursal5, txtLimite5, txtTotal5, DpFecha5)

        Else
            If Len(txtPedido5.Text) < 10 Then
                LimpiaControles(txtEmpresa5, txtSucursal5, txtLimite5, txtTotal5, DpFecha5)

                MsgBox("El Numero de Pedido Debe Ser de 10 Cifras Verifica Por Favor ", MsgBoxStyle.Critical, "Solicitar")
                Exit Sub
            End If

            BanderaNuevo = CargarPedido(txtPedido5.Text, txtCuerpoMensaje5, cmbTipoPedido5.Text, txtEmpresa5, txtSucursal5, txtLimite5, txtTotal5, DpFecha5, TxtProveedor5)

            If BanderaNuevo Then
                ChkOK5.Checked = True

            Else
                ChkOK5.Checked = False

            End If

        End If

    End Sub


    ''' <summary>
    ''' Runs the five per-slot load handlers in order 1 to 5. An Exit Sub inside one handler ends
    ''' only that slot, so the other slots still load, and each short number shows its own message.
    ''' </summary>
    Private Sub btnCargarPedidos_Click(sender As System.Object, e As System.EventArgs) Handles btnCargarPedidos.Click
        btnCargarPedido1_Click(sender, e)
        btnCargarPedido2_Click(sender, e)
        btnCargarPedido3_Click(sender, e)
        btnCargarPedido4_Click(sender, e)
        btnCargarPedido5_Click(sender, e)

    End Sub

    ''' <summary>
    ''' Closing the form discards any loaded slots that were not sent.
    ''' </summary>
    Private Sub cmdSalir_Click(sender As System.Object, e As System.EventArgs) Handles cmdSalir.Click
        Me.Close()

    End Sub


    '///////////////////////////////////////////////////////////////////////

    Private Sub cmdSend_Click(sender As System.Object, e As System.EventArgs) Handles cmdSend.Click
        ' Validates sender, recipient, permissions, subject and content, asks for confirmation,
        ' and sends one email. Only when CorreoEnviado is true does it update and record each
        ' checked slot and then call Reset. Every rejection before the send exits with no data
        ' changed.
        Dim Asunto, CuerpoMensaje, TextoMensaje As String
        Dim Correo As Conexiones.Mensaje

        ' The placeholder text is compared after trimming and uppercasing, so "seleccionar " also
        ' counts as no selection.
        If UCase(Trim(cmbNombreSolicita.Text)) = "SELECCIONAR" Or Len(cmbNombreSolicita.Text) = 0 Then
            MsgBox("Debes seleccionar correctamente a la persona que envia y a quien se le enviara la solictud", MsgBoxStyle.Critical, "Seleccionar ( solicitante y a solicitar )")
            Exit Sub
        End If

        If UCase(Trim(cmbCorreoPara.Text)) = "SELECCIONAR" Or Len(Trim(cmbCorreoPara.Text)) = 0 Then
            MsgBox("Selecciona a quien se enviara la solicitud de compra", MsgBoxStyle.Critical, "Selecciona Correo")
            Exit Sub
        End If


        ' The provider check result is compared as a number. Any value of 1 or more requires the
        ' recipient's EsSupervisor answer to be "SI" after trimming; otherwise nothing is sent.
        ChecaProvs = ChecaProveedoresPedidos(Trim(TxtProveedor1.Text), Trim(TxtProveedor2.Text), Trim(TxtProveedor3.Text), Trim(TxtProveedor4.Text), Trim(TxtProveedor5.Text))
        ChecaSupervisor = EsSupervisor(cmbCorreoPara.Text)

        If ChecaProvs >= 1 And Trim(ChecaSupervisor) <> "SI" Then
            MsgBox("Las solictudes no pueden ser enviadas, debido a que el usuario : " & vbCr _
                   & Trim(cmbCorreoPara.Text) & vbCr _
                   & "no tiene permiso de autorizar solicitudes de tipo 'PEDIDOS''" & vbCr _
                   & "Revisa los tipos de solicitudes que deseas enviar para la autorizacion.", MsgBoxStyle.Critical, "Supervisor sin permisos suficientes para solicitude de PEDIDOS")
            Exit Sub
        End If


        If Len(Trim(txtAsunto.Text)) = 0 Then
            MsgBox("El Asunto de la Solicitud es Obligatorio, Verifica", MsgBoxStyle.Critical, "Escribe el Asunto")
            Exit Sub
        End If


        ' Content is judged by the five message bodies, not by the ChkOK boxes. One non-empty body
        ' is enough to pass, even if no slot is checked.
        If Len(Trim(txtCuerpoMensaje1.Text)) = 0 And Len(Trim(txtCuerpoMensaje2.Text)) = 0 And Len(Trim(txtCuerpoMensaje3.Text)) = 0 And Len(Trim(txtCuerpoMensaje4.Text)) = 0 And Len(Trim(txtCuerpoMensaje5.Text)) = 0 Then
            MsgBox("Debes seleccionar al menos un pedido de compra para enviar la solicitud", MsgBoxStyle.Critical, "Selecciona y carga el pedido de compra")
            Exit Sub
        End If

        ' The summary shows lowercased, trimmed values. Answering No exits before the cursor
        ' changes or anything is sent.
        If MsgBox("CONFIRMAR DATOS DE SOLICITUD : " & vbCr & vbCr _
                  & " Solicitante : " & LCase(Trim(cmbNombreSolicita.Text)) & vbCr _
                  & " Asunto      : " & LCase(Trim(txtAsunto.Text)) & vbCr _
                  & " Para        : " & LCase(Trim(cmbCorreoPara.Text)) & vbCr & vbCr _
                  & " Verifica que la informacion a enviar sea correcta", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirmar envio de solicitud") = MsgBoxResult.No Then
            Exit Sub
        End If


        ' The wait cursor is restored on both exits that follow, the failed-send path and the end
        ' of the method.
        Cursor = Cursors.WaitCursor

        ' RutaFin is the only input to Mensaje, so the email body is the same whichever slots are
        ' loaded.
        Dim RutaFin As String = NetVariables.GlbRUTA_LINK_AUT_ORDENCOMPRA


        '------------------------------------
        TextoMensaje = Mensaje(RutaFin)

        '------------------------------------Asunto--------------------------------
        Asunto = Trim(Mid(txtAsunto.Text, 1, 70))

        '------------------------------------CuerpoMensaje--------------------------------
        CuerpoMensaje = TextoMensaje

        '------------------------------------
        Correo.eAsunto = Asunto
        ' The subject set above holds at most the first 70 characters of txtAsunto and is trimmed
        ' after cutting, so an 80-character subject loses its last 10.
        Correo.eCuerpo = CuerpoMensaje
        Correo.eReelevancia = Conexiones.Prioridad.Normal

        ' Sender and recipient addresses are looked up from the trimmed display names in the two
        ' combos, not typed directly.
        Correo.eDE = Conexiones.DameCorreo(Trim(cmbNombreSolicita.Text))
        Correo.ePara = Conexiones.DameCorreo(Trim(cmbCorreoPara.Text))
        '--------------------------------------------------------------------------

        Cursor = Cursors.WaitCursor

        ' The success message needs both the send result and CorreoEnviado to be true. When the
        ' mail did not go out, no order is changed and the form keeps its data.
        If Conexiones.EnviarCorreo(Correo, "") And CorreoEnviado Then MsgBox("Las solicitudes de compra se registraron correctamente en el sistema", MsgBoxStyle.Information, "Correo Enviado a : " & Trim(cmbCorreoPara.Text))
        ' On a single-line If both statements after Then run only when CorreoEnviado is false, so
        ' the cursor is restored before leaving.
        If Not CorreoEnviado Then Cursor = Cursors.Default : Exit Sub


        ' For each checked slot the order is fixed: update the order's date and provider, clear
        ' its previous DWH code, then insert the request. Dates go in as yyyy/MM/dd text, the
        ' recipient in lowercase and the type in uppercase.
        If ChkOK1.Checked = True Then

            Conexiones.CambiaValoresPedido(Trim(txtPedido1.Text), Format(DpFecha1.Value, "yyyy/MM/dd"), Trim(TxtProveedor1.Text))
            Conexiones.BorraCodigoAnteriorDWH(Trim(txtPedido1.Text))

            If InsertaSolicitud(Trim(LCase(cmbCorreoPara.Text)) _
                                , Trim(UCase(cmbTipoPedido1.Text)) _
                                , txtEmpresa1.Text, txtSucursal1.Text, txtLimite1.Text _
                                , TxtAsunto1.Text _
                                , "Autorizacion Orden : " & Trim(txtPedido1.Text) & vbCr & " " & Trim(UCase(txtConcepto1.Text)) _
                                , txtTotal1.Text _
                                , Trim(txtPedido1.Text) _
                                , Format(DpFecha1.Value, "yyyy/MM/dd")) Then
                ' The number shown is one less than NumAumento returns at that moment; if it
                ' returns 42, the message shows 41.
                MsgBox("Se envio la solicitud correctamente con el numero : " & NumAumento() - 1, MsgBoxStyle.Information, "Solicitud generada correctamente")
            End If

        End If

        ' Slot 2 is recorded exactly like slot 1, with its own controls.
        If ChkOK2.Checked Then
            Conexiones.CambiaValoresPedido(Trim(txtPedido2.Text), Format(DpFecha2.Value, "yyyy/MM/dd"), Trim(TxtProveedor2.Text))
            Conexiones.BorraCodigoAnteriorDWH(Trim(txtPedido2.Text))

            If InsertaSolicitud(Trim(LCase(cmbCorreoPara.Text)) _
                                , Trim(UCase(cmbTipoPedido2.Text)) _
                                , txtEmpresa2.Text, txtSucursal2.Text, txtLimite2.Text _
                                , TxtAsunto2.Text _
                                , "Autorizacion Orden : " & Trim(txtPedido2.Text) & vbCr & " " & Trim(UCase(txtConcepto2.Text)) _
                                , txtTotal2.Text _
                                , Trim(txtPedido2.Text) _
                                , Format(DpFecha2.Value, "yyyy/MM/dd")) Then
                ' Shown only when InsertaSolicitud returns True; a failed insert gives no message
                ' here, and the remaining slots still run.
                MsgBox("Se envio la solicitud correctamente con el numero : " & NumAumento() - 1, MsgBoxStyle.Information, "Solicitud generada correctamente")
            End If

        End If


        ' Slot 3 is recorded exactly like slot 1, with its own controls.
        If ChkOK3.Checked Then

            Conexiones.CambiaValoresPedido(Trim(txtPedido3.Text), Format(DpFecha3.Value, "yyyy/MM/dd"), Trim(TxtProveedor3.Text))
            Conexiones.BorraCodigoAnteriorDWH(Trim(txtPedido3.Text))

            If InsertaSolicitud(Trim(LCase(cmbCorreoPara.Text)) _
                                , Trim(UCase(cmbTipoPedido3.Text)) _
                                , txtEmpresa3.Text, txtSucursal3.Text, txtLimite3.Text _
                                , TxtAsunto3.Text _
                                , "Autorizacion Orden : " & Trim(txtPedido3.Text) & vbCr & " " & Trim(UCase(txtConcepto3.Text)) _
                                , txtTotal3.Text _
                                , Trim(txtPedido3.Text) _
                                , Format(DpFecha3.Value, "yyyy/MM/dd")) Then
                MsgBox("Se envio la solicitud correctamente con el numero : " & NumAumento() - 1, MsgBoxStyle.Information, "Solicitud generada correctamente")
            End If

        End If

        ' Slot 4 is recorded exactly like slot 1, with its own controls.
        If ChkOK4.Checked Then

            Conexiones.CambiaValoresPedido(Trim(txtPedido4.Text), Format(DpFecha4.Value, "yyyy/MM/dd"), Trim(TxtProveedor4.Text))
            Conexiones.BorraCodigoAnteriorDWH(Trim(txtPedido4.Text))

            If InsertaSolicitud(Trim(LCase(cmbCorreoPara.Text)) _
                                , Trim(UCase(cmbTipoPedido4.Text)) _
                                , txtEmpresa4.Text, txtSucursal4.Text, txtLimite4.Text _
                                , TxtAsunto4.Text _
                                , "Autorizacion Orden : " & Trim(txtPedido4.Text) & vbCr & " " & Trim(UCase(txtConcepto4.Text)) _
                                , txtTotal4.Text _
                                , Trim(txtPedido4.Text) _
                                , Format(DpFecha4.Value, "yyyy/MM/dd")) Then
                MsgBox("Se envio la solicitud correctamente con el numero : " & NumAumento() - 1, MsgBoxStyle.Information, "Solicitud generada correctamente")
            End If

        End If

        ' Slot 5 is recorded exactly like slot 1, with its own controls.
        If ChkOK5.Checked Then

            Conexiones.CambiaValoresPedido(Trim(txtPedido5.Text), Format(DpFecha5.Value, "yyyy/MM/dd"), Trim(TxtProveedor5.Text))
            Conexiones.BorraCodigoAnteriorDWH(Trim(txtPedido5.Text))

            If InsertaSolicitud(Trim(LCase(cmbCorreoPara.Text)) _
                                , Trim(UCase(cmbTipoPedido5.Text)) _
                                , txtEmpresa5.Text, txtSucursal5.Text, txtLimite5.Text _
                                , TxtAsunto5.Text _
                                , "Autorizacion Orden : " & Trim(txtPedido5.Text) & vbCr & " " & Trim(UCase(txtConcepto5.Text)) _
                                , txtTotal5.Text _
                                , Trim(txtPedido5.Text) _
                                , Format(DpFecha5.Value, "yyyy/MM/dd")) Then
                MsgBox("Se envio la solicitud correctamente con el numero : " & NumAumento() - 1, MsgBoxStyle.Information, "Solicitud generada correctamente")
            End If

        End If

        ' Reset is reached only after the mail went out and every checked slot was processed.
        Reset()

        Cursor = Cursors.Default

        Exit Sub

    End Sub


    ''' <summary>
    ''' NumPedido is cleared before the dialog opens, so closing frmBuscarPedido without a choice
    ''' leaves slot 1 empty. The selected requester id is handed over through GlbId_Solicitante.
    ''' ShowDialog blocks until the search closes, so NumPedido is read only after the dialog has
    ''' set it.
    ''' </summary>
    Private Sub btnBuscaPedido1_Click(sender As System.Object, e As System.EventArgs) Handles btnBuscaPedido1.Click
        NumPedido = ""

        GlbId_Solicitante = cmbNombreSolicita.SelectedValue
        frmBuscarPedido.ShowDialog()

        txtPedido1.Text = NumPedido

        ' With focus on the number box, leaving it next fires txtPedido1_LostFocus, which vets the
        ' chosen number.
        txtPedido1.Focus()

    End Sub

    ''' <summary>
    ''' Same search flow as slot 1, filling txtPedido2.
    ''' </summary>
    Private Sub btnBuscaPedido2_Click(sender As System.Object, e As System.EventArgs) Handles btnBuscaPedido2.Click
        NumPedido = ""

        GlbId_Solicitante = cmbNombreSolicita.SelectedValue
        frmBuscarPedido.ShowDialog()

        txtPedido2.Text = NumPedido

        txtPedido2.Focus()
    End Sub


    ''' <summary>
    ''' Same search flow as slot 1, filling txtPedido3.
    ''' </summary>
    Private Sub btnBuscaPedido3_Click(sender As System.Object, e As System.EventArgs) Handles btnBuscaPedido3.Click
        NumPedido = ""

        GlbId_Solicitante = cmbNombreSolicita.SelectedValue
        frmBuscarPedido.ShowDialog()

        txtPedido3.Text = NumPedido

        txtPedido3.Focus()
    End Sub

    ''' <summary>
    ''' Same search flow as slot 1, filling txtPedido4.
    ''' </summary>
    Private Sub btnBuscaPedido4_Click(sender As System.Object, e As System.EventArgs) Handles btnBuscaPedido4.Click
        NumPedido = ""

        GlbId_Solicitante = cmbNombreSolicita.SelectedValue
        frmBuscarPedido.ShowDialog()

        txtPedido4.Text = NumPedido

        txtPedido4.Focus()
    End Sub

    ''' <summary>
    ''' Same search flow as slot 1, filling txtPedido5.
    ''' </summary>
    Private Sub btnBuscaPedido5_Click(sender As System.Object, e As System.EventArgs) Handles btnBuscaPedido5.Click
        NumPedido = ""

        GlbId_Solicitante = cmbNombreSolicita.SelectedValue
        frmBuscarPedido.ShowDialog()

        txtPedido5.Text = NumPedido

        txtPedido5.Focus()
    End Sub

    ''' <summary>
    ''' An empty number clears slot 5's message body and unchecks it, so cmdSend_Click neither
    ''' counts nor records it. Otherwise ChecaPedidoSolicitud receives slot index 5 and the trimmed
    ''' number. A True result empties only the number box.
    ''' </summary>
    Private Sub txtPedido5_LostFocus(sender As Object, e As System.EventArgs) Handles txtPedido5.LostFocus
        Dim Bandera As Boolean

        If Len(txtPedido5.Text) = 0 Or txtPedido5.Text = "" Then
            txtCuerpoMensaje5.Text = ""  'Limpia el cuadro de los pedidos del problema
            txtPedido5.Text = ""  'Limpia el cuadro de los pedidos
            ChkOK5.Checked = False
            Exit Sub
        Else
            Bandera = ChecaPedidoSolicitud(5, Trim(txtPedido5.Text))

            If Bandera = True Then
                txtPedido5.Text = "" 'Limpia el cuadro de los pedidos
            End If

        End If

    End Sub

    ''' <summary>
    ''' Same check as slot 5, using slot index 4 and its controls.
    ''' </summary>
    Private Sub txtPedido4_LostFocus(sender As Object, e As System.EventArgs) Handles txtPedido4.LostFocus
        Dim Bandera As Boolean

        If Len(txtPedido4.Text) = 0 Or txtPedido4.Text = "" Then
            txtCuerpoMensaje4.Text = ""  'Limpia el cuadro de los pedidos del problema
            txtPedido4.Text = ""  'Limpia el cuadro de los pedidos

            ChkOK4.Checked = False
            Exit Sub
        Else
            Bandera = ChecaPedidoSolicitud(4, Trim(txtPedido4.Text))

            If Bandera = True Then
                txtPedido4.Text = "" 'Limpia el cuadro de los pedidos
            End If

        End If

    End Sub

    ''' <summary>
    ''' Same check as slot 5, using slot index 1, but it first resets the shared ExistePedido flag
    ''' to False on every focus loss.
    ''' </summary>
    Private Sub txtPedido1_LostFocus(sender As Object, e As System.EventArgs) Handles txtPedido1.LostFocus
        Dim Bandera As Boolean

        ExistePedido = False

        If Len(txtPedido1.Text) = 0 Or txtPedido1.Text = "" Then
            txtCuerpoMensaje1.Text = ""  'Limpia el cuadro de los pedidos del problema
            txtPedido1.Text = ""  'Limpia el cuadro de los pedidos
            ChkOK1.Checked = False
            Exit Sub
        Else
            Bandera = ChecaPedidoSolicitud(1, Trim(txtPedido1.Text))

            If Bandera = True Then
                txtPedido1.Text = "" 'Limpia el cuadro de los pedidos
            End If

        End If

    End Sub

    ''' <summary>
    ''' Same check as slot 5, using slot index 2 and its controls.
    ''' </summary>
    Private Sub txtPedido2_LostFocus(sender As Object, e As System.EventArgs) Handles txtPedido2.LostFocus
        Dim Bandera As Boolean

        If Len(txtPedido2.Text) = 0 Or txtPedido2.Text = "" Then
            txtCuerpoMensaje2.Text = ""  'Limpia el cuadro de los pedidos del problema
            txtPedido2.Text = ""  'Limpia el cuadro de los pedidos
            ChkOK2.Checked = False
            Exit Sub
        Else
            Bandera = ChecaPedidoSolicitud(2, Trim(txtPedido2.Text))

            If Bandera = True Then
                txtPedido2.Text = "" 'Limpia el cuadro de los pedidos
            End If

        End If

    End Sub

    ''' <summary>
    ''' Same check as slot 5, using slot index 3 and its controls.
    ''' </summary>
    Private Sub txtPedido3_LostFocus(sender As Object, e As System.EventArgs) Handles txtPedido3.LostFocus
        Dim Bandera As Boolean

        If Len(txtPedido3.Text) = 0 Or txtPedido3.Text = "" Then
            txtCuerpoMensaje3.Text = ""  'Limpia el cuadro de los pedidos del problema
            txtPedido3.Text = ""  'Limpia el cuadro de los pedidos
            ChkOK3.Checked = False
            Exit Sub
        Else
            Bandera = ChecaPedidoSolicitud(3, Trim(txtPedido3.Text))

            If Bandera = True Then
                txtPedido3.Text = "" 'Limpia el cuadro de los pedidos
            End If

        End If

    End Sub

    Private Sub txtPedido1_TextChanged(sender As Object, e As EventArgs) Handles txtPedido1.TextChanged

    End Sub
End Class
