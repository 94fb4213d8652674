<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmComSolicitaAutorizacion
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.LblTipoAutorizacion = New System.Windows.Forms.Label()
        Me.txtTipoAutorizacion = New System.Windows.Forms.TextBox()
        Me.LblTabla = New System.Windows.Forms.Label()
        Me.txtTabla = New System.Windows.Forms.TextBox()
        Me.LblMovimiento = New System.Windows.Forms.Label()
        Me.txtMovimiento = New System.Windows.Forms.TextBox()
        Me.LblDocumento = New System.Windows.Forms.Label()
        Me.txtDocumento = New System.Windows.Forms.TextBox()
        Me.Lbl_Id_Sucursal = New System.Windows.Forms.Label()
        Me.txt_Id_Sucursal = New System.Windows.Forms.TextBox()
        Me.LblId_Proveedor = New System.Windows.Forms.Label()
        Me.txtId_Proveedor = New System.Windows.Forms.TextBox()
        Me.LblProveedor = New System.Windows.Forms.Label()
        Me.TxtProveedor = New System.Windows.Forms.TextBox()
        Me.LblTotal = New System.Windows.Forms.Label()
        Me.txtTotal = New System.Windows.Forms.TextBox()
        Me.LblFechaSolicitud = New System.Windows.Forms.Label()
        Me.txtFechaSolicitud = New System.Windows.Forms.TextBox()
        Me.LblDeptoAutoriza = New System.Windows.Forms.Label()
        Me.txtDeptoAutoriza = New System.Windows.Forms.TextBox()
        Me.LblConcepto = New System.Windows.Forms.Label()
        Me.txtConcepto = New System.Windows.Forms.TextBox()
        Me.LblAutoriza = New System.Windows.Forms.Label()
        Me.CmbAutoriza = New System.Windows.Forms.ComboBox()
        Me.CmdEnviar = New System.Windows.Forms.Button()
        Me.CmdSalir = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LblTipoAutorizacion
        '
        Me.LblTipoAutorizacion.AutoSize = True
        Me.LblTipoAutorizacion.Location = New System.Drawing.Point(12, 15)
        Me.LblTipoAutorizacion.Name = "LblTipoAutorizacion"
        Me.LblTipoAutorizacion.Text = "Tipo"
        '
        'txtTipoAutorizacion
        '
        Me.txtTipoAutorizacion.ReadOnly = True
        Me.txtTipoAutorizacion.Location = New System.Drawing.Point(130, 12)
        Me.txtTipoAutorizacion.Name = "txtTipoAutorizacion"
        Me.txtTipoAutorizacion.Size = New System.Drawing.Size(315, 20)
        '
        'LblTabla
        '
        Me.LblTabla.AutoSize = True
        Me.LblTabla.Location = New System.Drawing.Point(12, 41)
        Me.LblTabla.Name = "LblTabla"
        Me.LblTabla.Text = "Tabla"
        '
        'txtTabla
        '
        Me.txtTabla.ReadOnly = True
        Me.txtTabla.Location = New System.Drawing.Point(130, 38)
        Me.txtTabla.Name = "txtTabla"
        Me.txtTabla.Size = New System.Drawing.Size(315, 20)
        '
        'LblMovimiento
        '
        Me.LblMovimiento.AutoSize = True
        Me.LblMovimiento.Location = New System.Drawing.Point(12, 67)
        Me.LblMovimiento.Name = "LblMovimiento"
        Me.LblMovimiento.Text = "Movimiento"
        '
        'txtMovimiento
        '
        Me.txtMovimiento.ReadOnly = True
        Me.txtMovimiento.Location = New System.Drawing.Point(130, 64)
        Me.txtMovimiento.Name = "txtMovimiento"
        Me.txtMovimiento.Size = New System.Drawing.Size(315, 20)
        '
        'LblDocumento
        '
        Me.LblDocumento.AutoSize = True
        Me.LblDocumento.Location = New System.Drawing.Point(12, 93)
        Me.LblDocumento.Name = "LblDocumento"
        Me.LblDocumento.Text = "Documento"
        '
        'txtDocumento
        '
        Me.txtDocumento.ReadOnly = True
        Me.txtDocumento.Location = New System.Drawing.Point(130, 90)
        Me.txtDocumento.Name = "txtDocumento"
        Me.txtDocumento.Size = New System.Drawing.Size(315, 20)
        '
        'Lbl_Id_Sucursal
        '
        Me.Lbl_Id_Sucursal.AutoSize = True
        Me.Lbl_Id_Sucursal.Location = New System.Drawing.Point(12, 119)
        Me.Lbl_Id_Sucursal.Name = "Lbl_Id_Sucursal"
        Me.Lbl_Id_Sucursal.Text = "Sucursal"
        '
        'txt_Id_Sucursal
        '
        Me.txt_Id_Sucursal.ReadOnly = True
        Me.txt_Id_Sucursal.Location = New System.Drawing.Point(130, 116)
        Me.txt_Id_Sucursal.Name = "txt_Id_Sucursal"
        Me.txt_Id_Sucursal.Size = New System.Drawing.Size(315, 20)
        '
        'LblId_Proveedor
        '
        Me.LblId_Proveedor.AutoSize = True
        Me.LblId_Proveedor.Location = New System.Drawing.Point(12, 145)
        Me.LblId_Proveedor.Name = "LblId_Proveedor"
        Me.LblId_Proveedor.Text = "Proveedor"
        '
        'txtId_Proveedor
        '
        Me.txtId_Proveedor.ReadOnly = True
        Me.txtId_Proveedor.Location = New System.Drawing.Point(130, 142)
        Me.txtId_Proveedor.Name = "txtId_Proveedor"
        Me.txtId_Proveedor.Size = New System.Drawing.Size(315, 20)
        '
        'LblProveedor
        '
        Me.LblProveedor.AutoSize = True
        Me.LblProveedor.Location = New System.Drawing.Point(12, 171)
        Me.LblProveedor.Name = "LblProveedor"
        Me.LblProveedor.Text = "Nombre"
        '
        'TxtProveedor
        '
        Me.TxtProveedor.ReadOnly = True
        Me.TxtProveedor.Location = New System.Drawing.Point(130, 168)
        Me.TxtProveedor.Name = "TxtProveedor"
        Me.TxtProveedor.Size = New System.Drawing.Size(315, 20)
        '
        'LblTotal
        '
        Me.LblTotal.AutoSize = True
        Me.LblTotal.Location = New System.Drawing.Point(12, 197)
        Me.LblTotal.Name = "LblTotal"
        Me.LblTotal.Text = "Total"
        '
        'txtTotal
        '
        Me.txtTotal.ReadOnly = True
        Me.txtTotal.Location = New System.Drawing.Point(130, 194)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.Size = New System.Drawing.Size(315, 20)
        '
        'LblFechaSolicitud
        '
        Me.LblFechaSolicitud.AutoSize = True
        Me.LblFechaSolicitud.Location = New System.Drawing.Point(12, 223)
        Me.LblFechaSolicitud.Name = "LblFechaSolicitud"
        Me.LblFechaSolicitud.Text = "Fecha"
        '
        'txtFechaSolicitud
        '
        Me.txtFechaSolicitud.ReadOnly = True
        Me.txtFechaSolicitud.Location = New System.Drawing.Point(130, 220)
        Me.txtFechaSolicitud.Name = "txtFechaSolicitud"
        Me.txtFechaSolicitud.Size = New System.Drawing.Size(315, 20)
        '
        'LblDeptoAutoriza
        '
        Me.LblDeptoAutoriza.AutoSize = True
        Me.LblDeptoAutoriza.Location = New System.Drawing.Point(12, 249)
        Me.LblDeptoAutoriza.Name = "LblDeptoAutoriza"
        Me.LblDeptoAutoriza.Text = "Departamento"
        '
        'txtDeptoAutoriza
        '
        Me.txtDeptoAutoriza.ReadOnly = True
        Me.txtDeptoAutoriza.Location = New System.Drawing.Point(130, 246)
        Me.txtDeptoAutoriza.Name = "txtDeptoAutoriza"
        Me.txtDeptoAutoriza.Size = New System.Drawing.Size(315, 20)
        '
        'LblConcepto
        '
        Me.LblConcepto.AutoSize = True
        Me.LblConcepto.Location = New System.Drawing.Point(12, 275)
        Me.LblConcepto.Name = "LblConcepto"
        Me.LblConcepto.Text = "Concepto"
        '
        'txtConcepto
        '
        Me.txtConcepto.Location = New System.Drawing.Point(130, 272)
        Me.txtConcepto.Name = "txtConcepto"
        Me.txtConcepto.Size = New System.Drawing.Size(315, 20)
        '
        'LblAutoriza
        '
        Me.LblAutoriza.AutoSize = True
        Me.LblAutoriza.Location = New System.Drawing.Point(12, 301)
        Me.LblAutoriza.Name = "LblAutoriza"
        Me.LblAutoriza.Text = "Autoriza"
        '
        'CmbAutoriza
        '
        Me.CmbAutoriza.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbAutoriza.Location = New System.Drawing.Point(130, 298)
        Me.CmbAutoriza.Name = "CmbAutoriza"
        Me.CmbAutoriza.Size = New System.Drawing.Size(315, 21)
        '
        'CmdEnviar
        '
        Me.CmdEnviar.Location = New System.Drawing.Point(289, 330)
        Me.CmdEnviar.Name = "CmdEnviar"
        Me.CmdEnviar.Size = New System.Drawing.Size(75, 25)
        Me.CmdEnviar.Text = "Enviar"
        '
        'CmdSalir
        '
        Me.CmdSalir.Location = New System.Drawing.Point(370, 330)
        Me.CmdSalir.Name = "CmdSalir"
        Me.CmdSalir.Size = New System.Drawing.Size(75, 25)
        Me.CmdSalir.Text = "Salir"
        '
        'FrmComSolicitaAutorizacion
        '
        Me.CancelButton = Me.CmdSalir
        Me.ClientSize = New System.Drawing.Size(460, 364)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.LblTipoAutorizacion, Me.txtTipoAutorizacion, Me.LblTabla, Me.txtTabla, Me.LblMovimiento, Me.txtMovimiento, Me.LblDocumento, Me.txtDocumento, Me.Lbl_Id_Sucursal, Me.txt_Id_Sucursal, Me.LblId_Proveedor, Me.txtId_Proveedor, Me.LblProveedor, Me.TxtProveedor, Me.LblTotal, Me.txtTotal, Me.LblFechaSolicitud, Me.txtFechaSolicitud, Me.LblDeptoAutoriza, Me.txtDeptoAutoriza, Me.LblConcepto, Me.txtConcepto, Me.LblAutoriza, Me.CmbAutoriza, Me.CmdEnviar, Me.CmdSalir})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "FrmComSolicitaAutorizacion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Solicitud de autorización"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LblTipoAutorizacion As System.Windows.Forms.Label
    Friend WithEvents txtTipoAutorizacion As System.Windows.Forms.TextBox
    Friend WithEvents LblTabla As System.Windows.Forms.Label
    Friend WithEvents txtTabla As System.Windows.Forms.TextBox
    Friend WithEvents LblMovimiento As System.Windows.Forms.Label
    Friend WithEvents txtMovimiento As System.Windows.Forms.TextBox
    Friend WithEvents LblDocumento As System.Windows.Forms.Label
    Friend WithEvents txtDocumento As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Id_Sucursal As System.Windows.Forms.Label
    Friend WithEvents txt_Id_Sucursal As System.Windows.Forms.TextBox
    Friend WithEvents LblId_Proveedor As System.Windows.Forms.Label
    Friend WithEvents txtId_Proveedor As System.Windows.Forms.TextBox
    Friend WithEvents LblProveedor As System.Windows.Forms.Label
    Friend WithEvents TxtProveedor As System.Windows.Forms.TextBox
    Friend WithEvents LblTotal As System.Windows.Forms.Label
    Friend WithEvents txtTotal As System.Windows.Forms.TextBox
    Friend WithEvents LblFechaSolicitud As System.Windows.Forms.Label
    Friend WithEvents txtFechaSolicitud As System.Windows.Forms.TextBox
    Friend WithEvents LblDeptoAutoriza As System.Windows.Forms.Label
    Friend WithEvents txtDeptoAutoriza As System.Windows.Forms.TextBox
    Friend WithEvents LblConcepto As System.Windows.Forms.Label
    Friend WithEvents txtConcepto As System.Windows.Forms.TextBox
    Friend WithEvents LblAutoriza As System.Windows.Forms.Label
    Friend WithEvents CmbAutoriza As System.Windows.Forms.ComboBox
    Friend WithEvents CmdEnviar As System.Windows.Forms.Button
    Friend WithEvents CmdSalir As System.Windows.Forms.Button
End Class
