' Builds an HTML approval e-mail for up to five order slots and manages the form that feeds it.
' Each slot has an order number box, company, branch, limit and total boxes, a date picker and a
' ChkOK checkbox that marks the slot for inclusion. The load buttons check the order number, call
' CargarPedido to fill the slot's controls, and set that slot's checkbox from the result. Mensaje
' then reads those checkboxes and boxes to assemble the header, one section per checked slot, a
' table of OK/NO links and a footer. ChecaPedidoSolicitud flags an order number already typed into
' another slot.
#Region "Imports"

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient

#End Region

Partial Public Class frmAbcSolicitudes
    Inherits Form

    ''' <summary>
    ''' Returns True and shows a "duplicate" message when the trimmed Pedido equals the trimmed text
    ''' of any of the other four order boxes; Numero is the slot being filled, so that slot's own
    ''' box is left out of the comparison. Example: Numero 2, Pedido "0000012345", txtPedido4
    ''' holding " 0000012345 " gives True. An empty Pedido also matches any other empty slot.
    ''' </summary>
    Function ChecaPedidoSolicitud(ByVal Numero As Integer, ByVal Pedido As String) As Boolean
        ChecaPedidoSolicitud = False
        Select Case Numero
            Case 1
                If Trim(Pedido) = Trim(txtPedido2.Text) Or Trim(Pedido) = Trim(txtPedido3.Text) Or Trim(Pedido) = Trim(txtPedido4.Text) Or Trim(Pedido) = Trim(txtPedido5.Text) Then
                    MsgBox("El Pedido Seleccionado Ya Esta En La Solicitud", MsgBoxStyle.Critical, "Pedido Duplicado")
                    ChecaPedidoSolicitud = True
                End If
            Case 2
                If Trim(Pedido) = Trim(txtPedido1.Text) Or Trim(Pedido) = Trim(txtPedido3.Text) Or Trim(Pedido) = Trim(txtPedido4.Text) Or Trim(Pedido) = Trim(txtPedido5.Text) Then
                    MsgBox("El Pedido Seleccionado Ya Esta En La Solicitud", MsgBoxStyle.Critical, "Pedido Duplicado")
                    ChecaPedidoSolicitud = True
                End If
            Case 3
                If Trim(Pedido) = Trim(txtPedido1.Text) Or Trim(Pedido) = Trim(txtPedido2.Text) Or Trim(Pedido) = Trim(txtPedido4.Text) Or Trim(Pedido) = Trim(txtPedido5.Text) Then
                    MsgBox("El Pedido Seleccionado Ya Esta En La Solicitud", MsgBoxStyle.Critical, "Pedido Duplicado")
                    ChecaPedidoSolicitud = True
                End If
            Case 4
                If Trim(Pedido) = Trim(txtPedido1.Text) Or Trim(Pedido) = Trim(txtPedido2.Text) Or Trim(Pedido) = Trim(txtPedido3.Text) Or Trim(Pedido) = Trim(txtPedido5.Text) Then
                    MsgBox("El Pedido Seleccionado Ya Esta En La Solicitud", MsgBoxStyle.Critical, "Pedido Duplicado")
                    ChecaPedidoSolicitud = True
                End If
            Case 5
                If Trim(Pedido) = Trim(txtPedido1.Text) Or Trim(Pedido) = Trim(txtPedido2.Text) Or Trim(Pedido) = Trim(txtPedido3.Text) Or Trim(Pedido) = Trim(txtPedido4.Text) Then
                    MsgBox("El Pedido Seleccionado Ya Esta En La Solicitud", MsgBoxStyle.Critical, "Pedido Duplicado")
                    ChecaPedidoSolicitud = True
                End If

            ' A Numero outside 1 to 5 compares nothing and returns False.
            Case Else

                ChecaPedidoSolicitud = False
        End Select


    End Function

    ''' <summary>
    ''' Returns the complete HTML body as a string and sends nothing itself. RutaServidor is the
    ''' base address that the per-slot OK/NO links are built on, with id, Orden and ok appended as
    ''' query parameters.
    ''' </summary>
    Private Function Mensaje(ByVal RutaServidor As String) As String
        Dim Str As String = ""
        Dim SubTit As String
        Dim Msj As String

        Dim Pedido1 As String
        Dim Pedido2 As String
        Dim Pedido3 As String
        Dim Pedido4 As String
        Dim Pedido5 As String

        Mensaje = ""

        ' The header line joins NumAumento(), the subject and the requester's name, and the next
        ' row adds DameCorreo for that requester.
        SubTit = "<body align='center' bgcolor='#FF0000'> " 'Encabezado
        SubTit &= "<table width='100%'>"
        SubTit = SubTit & "<tr><td>" & NumAumento() & "-" & txtAsunto.Text & " - " & cmbNombreSolicita.Text & "</td></tr>"
        SubTit = SubTit & "<tr><td>" & DameCorreo(Trim(cmbNombreSolicita.Text)) & "</td></tr>"
        ' Str is still empty here, so this step only closes the header table.
        SubTit = SubTit & (Trim(Str) & "</table>")
        SubTit &= "<br><hr>"

        Dim HRefOkTemp1 As String = ""
        Dim HRefOkTemp2 As String = ""
        Dim HRefOkTemp3 As String = ""
        Dim HRefOkTemp4 As String = ""
        Dim HRefOkTemp5 As String = ""

        Dim HrefNoTemp1 As String = ""
        Dim HrefNoTemp2 As String = ""
        Dim HrefNoTemp3 As String = ""
        Dim HrefNoTemp4 As String = ""
        Dim HrefNoTemp5 As String = ""


        ' An empty box becomes ten zeros, matching the ten-character length the load buttons
        ' demand. The links further down read the text boxes directly, not these padded values.
        If Len(txtPedido1.Text) = 0 Then Pedido1 = "0000000000" Else Pedido1 = Trim(txtPedido1.Text)
        If Len(txtPedido2.Text) = 0 Then Pedido2 = "0000000000" Else Pedido2 = Trim(txtPedido2.Text)
        If Len(txtPedido3.Text) = 0 Then Pedido3 = "0000000000" Else Pedido3 = Trim(txtPedido3.Text)
        If Len(txtPedido4.Text) = 0 Then Pedido4 = "0000000000" Else Pedido4 = Trim(txtPedido4.Text)
        If Len(txtPedido5.Text) = 0 Then Pedido5 = "0000000000" Else Pedido5 = Trim(txtPedido5.Text)

        Dim Empresa1 As String
        Dim Empresa2 As String
        Dim Empresa3 As String
        Dim Empresa4 As String
        Dim Empresa5 As String

        Dim AccionesTemp1 As String = ""
        Dim AccionesTemp2 As String = ""
        Dim AccionesTemp3 As String = ""
        Dim AccionesTemp4 As String = ""
        Dim AccionesTemp5 As String = ""

        ' Each company string joins company, branch and limit with dashes. Example: "01", "02" and
        ' "5000" give "01-02-5000", and three empty boxes give "--".
        Empresa1 = Trim(txtEmpresa1.Text) & "-" & Trim(txtSucursal1.Text) & "-" & Trim(txtLimite1.Text)
        Empresa2 = Trim(txtEmpresa2.Text) & "-" & Trim(txtSucursal2.Text) & "-" & Trim(txtLimite2.Text)
        Empresa3 = Trim(txtEmpresa3.Text) & "-" & Trim(txtSucursal3.Text) & "-" & Trim(txtLimite3.Text)
        Empresa4 = Trim(txtEmpresa4.Text) & "-" & Trim(txtSucursal4.Text) & "-" & Trim(txtLimite4.Text)
        Empresa5 = Trim(txtEmpresa5.Text) & "-" & Trim(txtSucursal5.Text) & "-" & Trim(txtLimite5.Text)

        SubTit = SubTit & "<table align='center' width='100%' border='1'>"

        ' Only checked slots add a section and fill their link and action strings. An unchecked
        ' slot adds nothing and leaves its strings empty.
        If ChkOK1.Checked = True Then
            SubTit = SubTit & "<tr><p align='center'><b>Solicitud 1<b></p>"
            SubTit = SubTit & Trim(UCase(TxtAsunto1.Text)) & "<br><br>"
            SubTit = SubTit & txtCuerpoMensaje1.Text & "<br>"
            SubTit = SubTit & Trim(txtConcepto1.Text) & "</tr>"
            SubTit = SubTit & "<br>"

            If Empresa1 Is Nothing Then
                SubTit = SubTit & ""
            Else
                SubTit = SubTit & Empresa1
            End If
            SubTit = SubTit & "<hr>"

            ' Slot k's id is NumAumento() plus k minus 1. Slot 1 uses the value as returned. Both
            ' links for a slot carry the same id and order number and differ only in ok=SI or
            ' ok=NO.
            HRefOkTemp1 = RutaServidor & "?id=" & NumAumento() & "&Orden=" & Trim(txtPedido1.Text) & "&ok=SI"
            HrefNoTemp1 = RutaServidor & "?id=" & NumAumento() & "&Orden=" & Trim(txtPedido1.Text) & "&ok=NO"
            AccionesTemp1 = NumAumento()

        End If
        If ChkOK2.Checked = True Then
            SubTit = SubTit & "<tr><p align='center'><b>Solicitud 2<b></p>"
            SubTit = SubTit & Trim(UCase(TxtAsunto2.Text)) & "<br><br>"
            SubTit = SubTit & txtCuerpoMensaje2.Text & "<br>"
            SubTit = SubTit & Trim(txtConcepto2.Text) & "</tr>"
            SubTit = SubTit & "<br>"

            If Empresa2 Is Nothing Then
                SubTit = SubTit & ""
            Else
                SubTit = SubTit & Empresa2
            End If
            SubTit = SubTit & "<hr>"

            ' In VB the + binds tighter than &, so the addition runs before the concatenation. If
            ' NumAumento() gives 500, this link reads "?id=501&Orden=...".
            HRefOkTemp2 = RutaServidor & "?id=" & NumAumento() + 1 & "&Orden=" & Trim(txtPedido2.Text) & "&ok=SI"
            HrefNoTemp2 = RutaServidor & "?id=" & NumAumento() + 1 & "&Orden=" & Trim(txtPedido2.Text) & "&ok=NO"
            AccionesTemp2 = NumAumento() + 1

        End If
        If ChkOK3.Checked = True Then
            SubTit = SubTit & "<tr><p align='center'><b>Solicitud 3<b></p>"
            SubTit = SubTit & Trim(UCase(TxtAsunto3.Text)) & "<br><br>"
            SubTit = SubTit & txtCuerpoMensaje3.Text & "<br>"
            SubTit = SubTit & Trim(txtConcepto3.Text) & "</tr>"
            SubTit = SubTit & "<br>"

            ' Slot 3 writes its company string wrapped in <b> tags, unlike the other slots.
            SubTit = SubTit & "<b>" & Empresa3 & "<b>"
            SubTit = SubTit & "<hr>"

            HRefOkTemp3 = RutaServidor & "?id=" & NumAumento() + 2 & "&Orden=" & Trim(txtPedido3.Text) & "&ok=SI"
            HrefNoTemp3 = RutaServidor & "?id=" & NumAumento() + 2 & "&Orden=" & Trim(txtPedido3.Text) & "&ok=NO"
            AccionesTemp3 = NumAumento() + 2

        End If
        If ChkOK4.Checked = True Then
            SubTit = SubTit & "<tr><p align='center'><b>Solicitud 4<b></p>"
            SubTit = SubTit & Trim(UCase(TxtAsunto4.Text)) & "<br><br>"
            SubTit = SubTit & txtCuerpoMensaje4.Text & "<br>"
            SubTit = SubTit & Trim(txtConcepto4.Text) & "</tr>"
            SubTit = SubTit & "<br>"

            If Empresa4 Is Nothing Then
                SubTit = SubTit & ""
            Else
                SubTit = SubTit & Empresa4
            End If
            SubTit = SubTit & "<hr>"

            HRefOkTemp4 = RutaServidor & "?id=" & NumAumento() + 3 & "&Orden=" & Trim(txtPedido4.Text) & "&ok=SI"
            HrefNoTemp4 = RutaServidor & "?id=" & NumAumento() + 3 & "&Orden=" & Trim(txtPedido4.Text) & "&ok=NO"
            AccionesTemp4 = NumAumento() + 3

        End If
        If ChkOK5.Checked = True Then
            SubTit = SubTit & "<tr><p align='center'><b>Solicitud 5<b></p>"
            SubTit = SubTit & Trim(UCase(TxtAsunto5.Text)) & "<br><br>"
            SubTit = SubTit & txtCuerpoMensaje5.Text & "<br>"
            SubTit = SubTit & Trim(txtConcepto5.Text) & "</tr>"
            SubTit = SubTit & "<br>"

            If Empresa5 Is Nothing Then
                SubTit = SubTit & ""
            Else
                SubTit = SubTit & Empresa5
            End If
            SubTit = SubTit & "<hr>"
            HRefOkTemp5 = RutaServidor & "?id=" & NumAumento() + 4 & "&Orden=" & Trim(txtPedido5.Text) & "&ok=SI"
            HrefNoTemp5 = RutaServidor & "?id=" & NumAumento() + 4 & "&Orden=" & Trim(txtPedido5.Text) & "&ok=NO"
            AccionesTemp5 = NumAumento() + 4

        End If

        Msj = "'" & AccionesTemp1 & "','" & AccionesTemp2 & "','" & AccionesTemp3 & "','" & AccionesTemp4 & "','" & AccionesTemp5 & "'"
        Msj = "'" & Pedido1 & "','" & Pedido2 & "','" & Pedido3 & "','" & Pedido4 & "','" & Pedido5 & "'"

        Dim TotGeneral As Long

        ' Val reads only the leading numeric part of each box and gives 0 for an empty box. All
        ' five totals are added whether or not their slots are checked, and the sum is then stored
        ' as a Long.
        TotGeneral = Val(txtTotal1.Text) + Val(txtTotal2.Text) + Val(txtTotal3.Text) + Val(txtTotal4.Text) + Val(txtTotal5.Text)

        SubTit = SubTit & "</table><br>"
        SubTit = SubTit & "<table align='center' width='100%' border='1'>"

        ' The second table has one row per checked slot: the slot number, a green OK link, a red
        ' NO link and the total. FormatNumber needs a total that converts to a number, so a
        ' checked slot with an empty or non-numeric total raises an exception here. Example:
        ' "1234.5" becomes "1,234.50" under a culture that uses comma grouping.
        If ChkOK1.Checked = True Then
            SubTit = SubTit & "<tr><td align='center' width='10%'>1</td>"
            SubTit = SubTit & "<td align='center' width='25%' bgColor='#D8F6CE'><a href=" & (HRefOkTemp1) & "><b>OK<b></a></td>"
            SubTit = SubTit & "<td align='center' width='25%' bgColor='#FA5858'><a href=" & (HrefNoTemp1) & "><b>NO<b></a></td>"
            SubTit = SubTit & "<td align='right' width='40%' ><b>" & FormatNumber(txtTotal1.Text, 2) & "<b></td></tr>"
        End If
        If ChkOK2.Checked = True Then
            SubTit = SubTit & "<tr><td align='center' width='10%'>2</td>"
            SubTit = SubTit & "<td align='center' width='25%' bgColor='#D8F6CE'><a href=" & (HRefOkTemp2) & "><b>OK<b></a></td>"
            SubTit = SubTit & "<td align='center' width='25%' bgColor='#FA5858'><a href=" & (HrefNoTemp2) & "><b>NO<b></a></td>"
            SubTit = SubTit & "<td align='right' width='40%' ><b>" & FormatNumber(txtTotal2.Text, 2) & "<b></td></tr>"
        End If
        If ChkOK3.Checked = True Then
            SubTit = SubTit & "<tr><td align='center' width='10%'>3</td>"
            SubTit = SubTit & "<td align='center' width='25%' bgColor='#D8F6CE'><a href=" & (HRefOkTemp3) & "><b>OK<b></a></td>"
            SubTit = SubTit & "<td align='center' width='25%' bgColor='#FA5858'><a href=" & (HrefNoTemp3) & "><b>NO<b></a></td>"
            SubTit = SubTit & "<td align='right' width='40%' ><b>" & FormatNumber(txtTotal3.Text, 2) & "<b></td></tr>"
        End If
        If ChkOK4.Checked = True Then
            SubTit = SubTit & "<tr><td align='center' width='10%'>4</td>"
            SubTit = SubTit & "<td align='center' width='25%' bgColor='#D8F6CE'><a href=" & (HRefOkTemp4) & "><b>OK<b></a></td>"
            SubTit = SubTit & "<td align='center' width='25%' bgColor='#FA5858'><a href=" & (HrefNoTemp4) & "><b>NO<b></a></td>"
            SubTit = SubTit & "<td align='right' width='40%' ><b>" & FormatNumber(txtTotal4.Text, 2) & "<b></td></tr>"
        End If
        If ChkOK5.Checked = True Then
            SubTit = SubTit & "<tr><td align='center' width='10%'>5</td>"
            SubTit = SubTit & "<td align='center' width='25%' bgColor='#D8F6CE'><a href=" & (HRefOkTemp5) & "><b>OK<b></a></td>"
            SubTit = SubTit & "<td align='center' width='25%' bgColor='#FA5858'><a href=" & (HrefNoTemp5) & "><b>NO<b></a></td>"
            SubTit = SubTit & "<td align='right' width='40%' ><b>" & FormatNumber(txtTotal5.Text, 2) & "<b></td></tr>"
        End If

        SubTit = SubTit & "</table><hr>"

        ' The footer names the company, the system and module id, and the current user, then
        ' closes the body.
        SubTit = SubTit & "<p align='center'><b>" & DameEmpresa() & "<b><br>"
        SubTit = SubTit & "<b>" & DameERP() & " - " & Glb_Id_Modulo & "<b><br>"
        SubTit = SubTit & "<b>" & DameNombreUsuario() & "<b></p><body>"
        SubTit = SubTit & "</body>"

        ' These replacements run on the finished document, so carriage returns typed into the
        ' message bodies, or present in any other included text, display as HTML line breaks. Tabs
        ' become breaks too. Line feeds stay, so "a" CR LF "b" becomes "a<br>" LF "b", which a
        ' browser renders as a single break.
        SubTit = Replace(SubTit, vbCr, "<br>")
        SubTit = Replace(SubTit, vbTab, "<br>")

        Mensaje = SubTit

    End Function

    ''' <summary>
    ''' Fills the requester list with users keyed by "Id" and the recipient list with supervisors.
    ''' It selects the first supervisor, which requires that list to have at least one entry. It
    ''' then preselects the requester whose value equals Glb_Id_Usuario.
    ''' </summary>
    Private Sub frmAbcSolicitudes_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        CargaUsuarios(cmbNombreSolicita, True, "Id")
        CargaSupervisores(cmbCorreoPara)
        cmbCorreoPara.SelectedIndex = 0

        cmbNombreSolicita.SelectedValue = Glb_Id_Usuario
        ' Setting every picker's minimum to yesterday rejects earlier dates while still allowing
        ' the previous day.
        DpFecha1.MinDate = DateAdd(DateInterval.Day, -1, Date.Today)
        DpFecha2.MinDate = DateAdd(DateInterval.Day, -1, Date.Today)
        DpFecha3.MinDate = DateAdd(DateInterval.Day, -1, Date.Today)
        DpFecha4.MinDate = DateAdd(DateInterval.Day, -1, Date.Today)
        DpFecha5.MinDate = DateAdd(DateInterval.Day, -1, Date.Today)

    End Sub

    ''' <summary>
    ''' Empties one slot's company, branch, limit and total boxes and resets its date picker to
    ''' today. The date is first formatted as "dd/MM/yyyy" text and then converted back to a Date
    ''' for Value, so the conversion follows the current culture's date order.
    ''' </summary>
    Private Sub LimpiaControles(ByRef Empresa As TextBox, ByRef Sucursal As TextBox, Limite As TextBox, ByRef Total As TextBox, ByRef dpFecha As DateTimePicker)
        Empresa.Text = ""
        Sucursal.Text = ""
        Limite.Text = ""
        Total.Text = ""
        dpFecha.Value = Format(Date.Today, "dd/MM/yyyy")
    End Sub

    ''' <summary>
    ''' A blank order type defaults to "SIN INVENTARIO" before the load. Len counts the untrimmed
    ''' text, so spaces count toward the ten-character minimum, and longer entries pass.
    ''' </summary>
    Private Sub btnCargarPedido1_Click(sender As Object, e As EventArgs) Handles btnCargarPedido1.Click
        If cmbTipoPedido1.Text = "" Then cmbTipoPedido1.Text = "SIN INVENTARIO"
        ' The slot stays out of the e-mail unless this load succeeds.
        ChkOK1.Checked = False

        ' An empty order number only clears the slot.
        If txtPedido1.Text = "" Then
            LimpiaControles(txtEmpresa1, txtSucursal1, txtLimite1, txtTotal1, DpFecha1)
            Exit Sub
        Else
            ' A short number clears the slot and warns, leaving the checkbox unchecked from the
            ' step above.
            If Len(txtPedido1.Text) < 10 Then
                LimpiaControles(txtEmpresa1, txtSucursal1, txtLimite1, txtTotal1, DpFecha1)
                MsgBox("El Numero de Pedido Debe Ser de 10 Cifras Verifica Por Favor ", MsgBoxStyle.Critical, "Solicitar")
                Exit Sub
            Else
                ' CargarPedido gets the order number, the slot's message box, the order type and
                ' the slot's controls to fill, and its Boolean result alone decides whether the
                ' slot goes into the e-mail.
                If CargarPedido(txtPedido1.Text, txtCuerpoMensaje1, cmbTipoPedido1.Text, txtEmpresa1, txtSucursal1, txtLimite1, txtTotal1, DpFecha1, TxtProveedor1) = True Then
                    ChkOK1.Checked = True
                Else
                    ChkOK1.Checked = False
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same flow for slot 2: default type, uncheck, clear on empty, reject fewer than ten
    ''' characters, then check the slot only when CargarPedido returns True.
    ''' </summary>
    Private Sub btnCargarPedido2_Click(sender As Object, e As EventArgs) Handles btnCargarPedido2.Click
        If cmbTipoPedido2.Text = "" Then cmbTipoPedido2.Text = "SIN INVENTARIO"
        ChkOK2.Checked = False

        If txtPedido2.Text = "" Then
            LimpiaControles(txtEmpresa2, txtSucursal2, txtLimite2, txtTotal2, DpFecha2)
            Exit Sub
        Else
            If Len(txtPedido2.Text) < 10 Then
                LimpiaControles(txtEmpresa2, txtSucursal2, txtLimite2, txtTotal2, DpFecha2)
                MsgBox("El Numero de Pedido Debe Ser de 10 Cifras Verifica Por Favor ", MsgBoxStyle.Critical, "Solicitar")
                Exit Sub
            Else
                If CargarPedido(txtPedido2.Text, txtCuerpoMensaje2, cmbTipoPedido2.Text, txtEmpresa2, txtSucursal2, txtLimite2, txtTotal2, DpFecha2, TxtProveedor2) = True Then
                    ChkOK2.Checked = True
                Else
                    ChkOK2.Checked = False
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same flow for slot 3, with its own controls passed to LimpiaControles and CargarPedido.
    ''' </summary>
    Private Sub btnCargarPedido3_Click(sender As Object, e As EventArgs) Handles btnCargarPedido3.Click
        If cmbTipoPedido3.Text = "" Then
            cmbTipoPedido3.Text = "SIN INVENTARIO"
        End If
        ChkOK3.Checked = False
        If txtPedido3.Text = "" Then
            LimpiaControles(txtEmpresa3, txtSucursal3, txtLimite3, txtTotal3, DpFecha3)
            Exit Sub
        Else
            If Len(txtPedido3.Text) < 10 Then
                LimpiaControles(txtEmpresa3, txtSucursal3, txtLimite3, txtTotal3, DpFecha3)
                MsgBox("El Numero de Pedido Debe Ser de 10 Cifras Verifica Por Favor ", MsgBoxStyle.Critical, "Solicitar")
                Exit Sub
            Else
                If CargarPedido(txtPedido3.Text, txtCuerpoMensaje3, cmbTipoPedido3.Text, txtEmpresa3, txtSucursal3, txtLimite3, txtTotal3, DpFecha3, TxtProveedor3) = True Then
                    ChkOK3.Checked = True
                Else
                    ChkOK3.Checked = False
                End If
            End If
        End If
    End Sub

End Class
