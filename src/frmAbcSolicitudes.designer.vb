Partial Class frmAbcSolicitudes
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAbcSolicitudes))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TxtProveedor5 = New System.Windows.Forms.TextBox()
        Me.TxtProveedor4 = New System.Windows.Forms.TextBox()
        Me.TxtProveedor3 = New System.Windows.Forms.TextBox()
        Me.TxtProveedor2 = New System.Windows.Forms.TextBox()
        Me.TxtProveedor1 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.DpFecha5 = New System.Windows.Forms.DateTimePicker()
        Me.DpFecha4 = New System.Windows.Forms.DateTimePicker()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.DpFecha3 = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.DpFecha2 = New System.Windows.Forms.DateTimePicker()
        Me.cmdSupervisor = New System.Windows.Forms.Button()
        Me.DpFecha1 = New System.Windows.Forms.DateTimePicker()
        Me.cmbNombreSolicita = New System.Windows.Forms.ComboBox()
        Me.btnCargarPedidos = New System.Windows.Forms.Button()
        Me.txtAsunto = New System.Windows.Forms.TextBox()
        Me.btnCargarPedido2 = New System.Windows.Forms.Button()
        Me.btnCargarPedido3 = New System.Windows.Forms.Button()
        Me.btnCargarPedido4 = New System.Windows.Forms.Button()
        Me.btnCargarPedido5 = New System.Windows.Forms.Button()
        Me.btnCargarPedido1 = New System.Windows.Forms.Button()
        Me.ChkOK5 = New System.Windows.Forms.CheckBox()
        Me.ChkOK4 = New System.Windows.Forms.CheckBox()
        Me.ChkOK3 = New System.Windows.Forms.CheckBox()
        Me.ChkOK2 = New System.Windows.Forms.CheckBox()
        Me.ChkOK1 = New System.Windows.Forms.CheckBox()
        Me.txtTotal5 = New System.Windows.Forms.TextBox()
        Me.txtTotal2 = New System.Windows.Forms.TextBox()
        Me.txtTotal3 = New System.Windows.Forms.TextBox()
        Me.txtTotal4 = New System.Windows.Forms.TextBox()
        Me.txtTotal1 = New System.Windows.Forms.TextBox()
        Me.txtLimite2 = New System.Windows.Forms.TextBox()
        Me.txtLimite3 = New System.Windows.Forms.TextBox()
        Me.txtLimite4 = New System.Windows.Forms.TextBox()
        Me.txtLimite5 = New System.Windows.Forms.TextBox()
        Me.txtLimite1 = New System.Windows.Forms.TextBox()
        Me.txtSucursal2 = New System.Windows.Forms.TextBox()
        Me.txtSucursal3 = New System.Windows.Forms.TextBox()
        Me.txtSucursal4 = New System.Windows.Forms.TextBox()
        Me.txtSucursal5 = New System.Windows.Forms.TextBox()
        Me.txtSucursal1 = New System.Windows.Forms.TextBox()
        Me.txtEmpresa2 = New System.Windows.Forms.TextBox()
        Me.txtEmpresa3 = New System.Windows.Forms.TextBox()
        Me.txtEmpresa4 = New System.Windows.Forms.TextBox()
        Me.txtEmpresa5 = New System.Windows.Forms.TextBox()
        Me.txtEmpresa1 = New System.Windows.Forms.TextBox()
        Me.cmbTipoPedido5 = New System.Windows.Forms.ComboBox()
        Me.cmbTipoPedido4 = New System.Windows.Forms.ComboBox()
        Me.cmbTipoPedido3 = New System.Windows.Forms.ComboBox()
        Me.cmbTipoPedido2 = New System.Windows.Forms.ComboBox()
        Me.cmbTipoPedido1 = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnBuscaPedido5 = New System.Windows.Forms.Button()
        Me.btnBuscaPedido4 = New System.Windows.Forms.Button()
        Me.btnBuscaPedido3 = New System.Windows.Forms.Button()
        Me.btnBuscaPedido2 = New System.Windows.Forms.Button()
        Me.btnBuscaPedido1 = New System.Windows.Forms.Button()
        Me.txtPedido2 = New System.Windows.Forms.TextBox()
        Me.txtPedido3 = New System.Windows.Forms.TextBox()
        Me.txtPedido4 = New System.Windows.Forms.TextBox()
        Me.txtPedido5 = New System.Windows.Forms.TextBox()
        Me.txtPedido1 = New System.Windows.Forms.TextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.TxtAsunto1 = New System.Windows.Forms.TextBox()
        Me.TxtAsunto2 = New System.Windows.Forms.TextBox()
        Me.TxtAsunto3 = New System.Windows.Forms.TextBox()
        Me.TxtAsunto4 = New System.Windows.Forms.TextBox()
        Me.TxtAsunto5 = New System.Windows.Forms.TextBox()
        Me.cmbCorreoPara = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmdSend = New System.Windows.Forms.Button()
        Me.txtCuerpoMensaje1 = New System.Windows.Forms.TextBox()
        Me.txtCuerpoMensaje3 = New System.Windows.Forms.TextBox()
        Me.txtCuerpoMensaje2 = New System.Windows.Forms.TextBox()
        Me.txtCuerpoMensaje5 = New System.Windows.Forms.TextBox()
        Me.txtCuerpoMensaje4 = New System.Windows.Forms.TextBox()
        Me.txtConcepto5 = New System.Windows.Forms.RichTextBox()
        Me.txtConcepto4 = New System.Windows.Forms.RichTextBox()
        Me.txtConcepto3 = New System.Windows.Forms.RichTextBox()
        Me.txtConcepto2 = New System.Windows.Forms.RichTextBox()
        Me.txtConcepto1 = New System.Windows.Forms.RichTextBox()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TxtProveedor5)
        Me.GroupBox2.Controls.Add(Me.TxtProveedor4)
        Me.GroupBox2.Controls.Add(Me.TxtProveedor3)
        Me.GroupBox2.Controls.Add(Me.TxtProveedor2)
        Me.GroupBox2.Controls.Add(Me.TxtProveedor1)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.DpFecha5)
        Me.GroupBox2.Controls.Add(Me.DpFecha4)
        Me.GroupBox2.Controls.Add(Me.cmdSalir)
        Me.GroupBox2.Controls.Add(Me.DpFecha3)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.DpFecha2)
        Me.GroupBox2.Controls.Add(Me.cmdSupervisor)
        Me.GroupBox2.Controls.Add(Me.DpFecha1)
        Me.GroupBox2.Controls.Add(Me.cmbNombreSolicita)
        Me.GroupBox2.Controls.Add(Me.btnCargarPedidos)
        Me.GroupBox2.Controls.Add(Me.txtAsunto)
        Me.GroupBox2.Controls.Add(Me.btnCargarPedido2)
        Me.GroupBox2.Controls.Add(Me.btnCargarPedido3)
        Me.GroupBox2.Controls.Add(Me.btnCargarPedido4)
        Me.GroupBox2.Controls.Add(Me.btnCargarPedido5)
        Me.GroupBox2.Controls.Add(Me.btnCargarPedido1)
        Me.GroupBox2.Controls.Add(Me.ChkOK5)
        Me.GroupBox2.Controls.Add(Me.ChkOK4)
        Me.GroupBox2.Controls.Add(Me.ChkOK3)
        Me.GroupBox2.Controls.Add(Me.ChkOK2)
        Me.GroupBox2.Controls.Add(Me.ChkOK1)
        Me.GroupBox2.Controls.Add(Me.txtTotal5)
        Me.GroupBox2.Controls.Add(Me.txtTotal2)
        Me.GroupBox2.Controls.Add(Me.txtTotal3)
        Me.GroupBox2.Controls.Add(Me.txtTotal4)
        Me.GroupBox2.Controls.Add(Me.txtTotal1)
        Me.GroupBox2.Controls.Add(Me.txtLimite2)
        Me.GroupBox2.Controls.Add(Me.txtLimite3)
        Me.GroupBox2.Controls.Add(Me.txtLimite4)
        Me.GroupBox2.Controls.Add(Me.txtLimite5)
        Me.GroupBox2.Controls.Add(Me.txtLimite1)
        Me.GroupBox2.Controls.Add(Me.txtSucursal2)
        Me.GroupBox2.Controls.Add(Me.txtSucursal3)
        Me.GroupBox2.Controls.Add(Me.txtSucursal4)
        Me.GroupBox2.Controls.Add(Me.txtSucursal5)
        Me.GroupBox2.Controls.Add(Me.txtSucursal1)
        Me.GroupBox2.Controls.Add(Me.txtEmpresa2)
        Me.GroupBox2.Controls.Add(Me.txtEmpresa3)
        Me.GroupBox2.Controls.Add(Me.txtEmpresa4)
        Me.GroupBox2.Controls.Add(Me.txtEmpresa5)
        Me.GroupBox2.Controls.Add(Me.txtEmpresa1)
        Me.GroupBox2.Controls.Add(Me.cmbTipoPedido5)
        Me.GroupBox2.Controls.Add(Me.cmbTipoPedido4)
        Me.GroupBox2.Controls.Add(Me.cmbTipoPedido3)
        Me.GroupBox2.Controls.Add(Me.cmbTipoPedido2)
        Me.GroupBox2.Controls.Add(Me.cmbTipoPedido1)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.btnBuscaPedido5)
        Me.GroupBox2.Controls.Add(Me.btnBuscaPedido4)
        Me.GroupBox2.Controls.Add(Me.btnBuscaPedido3)
        Me.GroupBox2.Controls.Add(Me.btnBuscaPedido2)
        Me.GroupBox2.Controls.Add(Me.btnBuscaPedido1)
        Me.GroupBox2.Controls.Add(Me.txtPedido2)
        Me.GroupBox2.Controls.Add(Me.txtPedido3)
        Me.GroupBox2.Controls.Add(Me.txtPedido4)
        Me.GroupBox2.Controls.Add(Me.txtPedido5)
        Me.GroupBox2.Controls.Add(Me.txtPedido1)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(939, 187)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'TxtProveedor5
        '
        Me.TxtProveedor5.BackColor = System.Drawing.Color.White
        Me.TxtProveedor5.Enabled = False
        Me.TxtProveedor5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtProveedor5.Location = New System.Drawing.Point(661, 158)
        Me.TxtProveedor5.Name = "TxtProveedor5"
        Me.TxtProveedor5.ReadOnly = True
        Me.TxtProveedor5.Size = New System.Drawing.Size(46, 21)
        Me.TxtProveedor5.TabIndex = 216
        Me.TxtProveedor5.TabStop = False
        Me.TxtProveedor5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtProveedor4
        '
        Me.TxtProveedor4.BackColor = System.Drawing.Color.White
        Me.TxtProveedor4.Enabled = False
        Me.TxtProveedor4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtProveedor4.Location = New System.Drawing.Point(661, 133)
        Me.TxtProveedor4.Name = "TxtProveedor4"
        Me.TxtProveedor4.ReadOnly = True
        Me.TxtProveedor4.Size = New System.Drawing.Size(46, 21)
        Me.TxtProveedor4.TabIndex = 215
        Me.TxtProveedor4.TabStop = False
        Me.TxtProveedor4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtProveedor3
        '
        Me.TxtProveedor3.BackColor = System.Drawing.Color.White
        Me.TxtProveedor3.Enabled = False
        Me.TxtProveedor3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtProveedor3.Location = New System.Drawing.Point(661, 108)
        Me.TxtProveedor3.Name = "TxtProveedor3"
        Me.TxtProveedor3.ReadOnly = True
        Me.TxtProveedor3.Size = New System.Drawing.Size(46, 21)
        Me.TxtProveedor3.TabIndex = 214
        Me.TxtProveedor3.TabStop = False
        Me.TxtProveedor3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtProveedor2
        '
        Me.TxtProveedor2.BackColor = System.Drawing.Color.White
        Me.TxtProveedor2.Enabled = False
        Me.TxtProveedor2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtProveedor2.Location = New System.Drawing.Point(661, 83)
        Me.TxtProveedor2.Name = "TxtProveedor2"
        Me.TxtProveedor2.ReadOnly = True
        Me.TxtProveedor2.Size = New System.Drawing.Size(46, 21)
        Me.TxtProveedor2.TabIndex = 213
        Me.TxtProveedor2.TabStop = False
        Me.TxtProveedor2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtProveedor1
        '
        Me.TxtProveedor1.BackColor = System.Drawing.Color.White
        Me.TxtProveedor1.Enabled = False
        Me.TxtProveedor1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtProveedor1.Location = New System.Drawing.Point(661, 58)
        Me.TxtProveedor1.Name = "TxtProveedor1"
        Me.TxtProveedor1.ReadOnly = True
        Me.TxtProveedor1.Size = New System.Drawing.Size(46, 21)
        Me.TxtProveedor1.TabIndex = 212
        Me.TxtProveedor1.TabStop = False
        Me.TxtProveedor1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(288, 19)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(156, 13)
        Me.Label8.TabIndex = 207
        Me.Label8.Text = "Asunto General de Solicitudes :"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(57, 41)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(861, 13)
        Me.Label9.TabIndex = 211
        Me.Label9.Text = "Num Pedido  : ------- Tipo Pedido : ------------- Empresa : --------  Sucursal : --------- Limite Compra : ------- -- Total : ------------ # Prov ------------------------------------------------------"
        '
        'DpFecha5
        '
        Me.DpFecha5.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DpFecha5.Location = New System.Drawing.Point(755, 159)
        Me.DpFecha5.Name = "DpFecha5"
        Me.DpFecha5.Size = New System.Drawing.Size(96, 20)
        Me.DpFecha5.TabIndex = 210
        '
        'DpFecha4
        '
        Me.DpFecha4.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DpFecha4.Location = New System.Drawing.Point(755, 133)
        Me.DpFecha4.Name = "DpFecha4"
        Me.DpFecha4.Size = New System.Drawing.Size(96, 20)
        Me.DpFecha4.TabIndex = 209
        '
        'cmdSalir
        '
        Me.cmdSalir.BackColor = System.Drawing.Color.White
        Me.cmdSalir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdSalir.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSalir.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSalir.Image = CType(resources.GetObject("cmdSalir.Image"), System.Drawing.Image)
        Me.cmdSalir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSalir.Location = New System.Drawing.Point(853, 14)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(77, 25)
        Me.cmdSalir.TabIndex = 5
        Me.cmdSalir.Text = "&Salir"
        Me.cmdSalir.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSalir.UseVisualStyleBackColor = False
        '
        'DpFecha3
        '
        Me.DpFecha3.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DpFecha3.Location = New System.Drawing.Point(755, 108)
        Me.DpFecha3.Name = "DpFecha3"
        Me.DpFecha3.Size = New System.Drawing.Size(96, 20)
        Me.DpFecha3.TabIndex = 208
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(6, 18)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 156
        Me.Label6.Text = "Solicita :"
        '
        'DpFecha2
        '
        Me.DpFecha2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DpFecha2.Location = New System.Drawing.Point(755, 83)
        Me.DpFecha2.Name = "DpFecha2"
        Me.DpFecha2.Size = New System.Drawing.Size(96, 20)
        Me.DpFecha2.TabIndex = 207
        '
        'cmdSupervisor
        '
        Me.cmdSupervisor.Image = CType(resources.GetObject("cmdSupervisor.Image"), System.Drawing.Image)
        Me.cmdSupervisor.Location = New System.Drawing.Point(266, 13)
        Me.cmdSupervisor.Name = "cmdSupervisor"
        Me.cmdSupervisor.Size = New System.Drawing.Size(21, 23)
        Me.cmdSupervisor.TabIndex = 141
        Me.cmdSupervisor.UseVisualStyleBackColor = True
        '
        'DpFecha1
        '
        Me.DpFecha1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DpFecha1.Location = New System.Drawing.Point(755, 58)
        Me.DpFecha1.Name = "DpFecha1"
        Me.DpFecha1.Size = New System.Drawing.Size(96, 20)
        Me.DpFecha1.TabIndex = 206
        '
        'cmbNombreSolicita
        '
        Me.cmbNombreSolicita.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbNombreSolicita.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbNombreSolicita.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmbNombreSolicita.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNombreSolicita.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbNombreSolicita.FormattingEnabled = True
        Me.cmbNombreSolicita.Location = New System.Drawing.Point(60, 14)
        Me.cmbNombreSolicita.Name = "cmbNombreSolicita"
        Me.cmbNombreSolicita.Size = New System.Drawing.Size(200, 21)
        Me.cmbNombreSolicita.TabIndex = 0
        '
        'btnCargarPedidos
        '
        Me.btnCargarPedidos.BackColor = System.Drawing.Color.White
        Me.btnCargarPedidos.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCargarPedidos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnCargarPedidos.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnCargarPedidos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCargarPedidos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCargarPedidos.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCargarPedidos.Location = New System.Drawing.Point(910, 58)
        Me.btnCargarPedidos.Name = "btnCargarPedidos"
        Me.btnCargarPedidos.Size = New System.Drawing.Size(20, 123)
        Me.btnCargarPedidos.TabIndex = 205
        Me.btnCargarPedidos.Text = "TODOS"
        Me.btnCargarPedidos.UseVisualStyleBackColor = False
        '
        'txtAsunto
        '
        Me.txtAsunto.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtAsunto.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAsunto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAsunto.Location = New System.Drawing.Point(446, 14)
        Me.txtAsunto.Name = "txtAsunto"
        Me.txtAsunto.Size = New System.Drawing.Size(405, 21)
        Me.txtAsunto.TabIndex = 2
        '
        'btnCargarPedido2
        '
        Me.btnCargarPedido2.BackColor = System.Drawing.Color.White
        Me.btnCargarPedido2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCargarPedido2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnCargarPedido2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnCargarPedido2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCargarPedido2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCargarPedido2.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCargarPedido2.Location = New System.Drawing.Point(853, 83)
        Me.btnCargarPedido2.Name = "btnCargarPedido2"
        Me.btnCargarPedido2.Size = New System.Drawing.Size(55, 22)
        Me.btnCargarPedido2.TabIndex = 15
        Me.btnCargarPedido2.Text = "Carga 2"
        Me.btnCargarPedido2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCargarPedido2.UseVisualStyleBackColor = False
        '
        'btnCargarPedido3
        '
        Me.btnCargarPedido3.BackColor = System.Drawing.Color.White
        Me.btnCargarPedido3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCargarPedido3.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnCargarPedido3.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnCargarPedido3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCargarPedido3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCargarPedido3.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCargarPedido3.Location = New System.Drawing.Point(853, 108)
        Me.btnCargarPedido3.Name = "btnCargarPedido3"
        Me.btnCargarPedido3.Size = New System.Drawing.Size(55, 23)
        Me.btnCargarPedido3.TabIndex = 20
        Me.btnCargarPedido3.Text = "Carga 3"
        Me.btnCargarPedido3.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCargarPedido3.UseVisualStyleBackColor = False
        '
        'btnCargarPedido4
        '
        Me.btnCargarPedido4.BackColor = System.Drawing.Color.White
        Me.btnCargarPedido4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCargarPedido4.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnCargarPedido4.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnCargarPedido4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCargarPedido4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCargarPedido4.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCargarPedido4.Location = New System.Drawing.Point(853, 133)
        Me.btnCargarPedido4.Name = "btnCargarPedido4"
        Me.btnCargarPedido4.Size = New System.Drawing.Size(55, 23)
        Me.btnCargarPedido4.TabIndex = 25
        Me.btnCargarPedido4.Text = "Carga 4"
        Me.btnCargarPedido4.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCargarPedido4.UseVisualStyleBackColor = False
        '
        'btnCargarPedido5
        '
        Me.btnCargarPedido5.BackColor = System.Drawing.Color.White
        Me.btnCargarPedido5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCargarPedido5.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnCargarPedido5.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnCargarPedido5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCargarPedido5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCargarPedido5.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCargarPedido5.Location = New System.Drawing.Point(853, 158)
        Me.btnCargarPedido5.Name = "btnCargarPedido5"
        Me.btnCargarPedido5.Size = New System.Drawing.Size(55, 23)
        Me.btnCargarPedido5.TabIndex = 30
        Me.btnCargarPedido5.Text = "Carga 5" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.btnCargarPedido5.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCargarPedido5.UseVisualStyleBackColor = False
        '
        'btnCargarPedido1
        '
        Me.btnCargarPedido1.BackColor = System.Drawing.Color.White
        Me.btnCargarPedido1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCargarPedido1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnCargarPedido1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnCargarPedido1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCargarPedido1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCargarPedido1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCargarPedido1.Location = New System.Drawing.Point(853, 58)
        Me.btnCargarPedido1.Name = "btnCargarPedido1"
        Me.btnCargarPedido1.Size = New System.Drawing.Size(55, 22)
        Me.btnCargarPedido1.TabIndex = 10
        Me.btnCargarPedido1.Text = "Carga 1"
        Me.btnCargarPedido1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCargarPedido1.UseVisualStyleBackColor = False
        '
        'ChkOK5
        '
        Me.ChkOK5.AutoSize = True
        Me.ChkOK5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkOK5.Location = New System.Drawing.Point(713, 161)
        Me.ChkOK5.Name = "ChkOK5"
        Me.ChkOK5.Size = New System.Drawing.Size(40, 17)
        Me.ChkOK5.TabIndex = 29
        Me.ChkOK5.Text = "OK"
        Me.ChkOK5.UseVisualStyleBackColor = True
        '
        'ChkOK4
        '
        Me.ChkOK4.AutoSize = True
        Me.ChkOK4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkOK4.Location = New System.Drawing.Point(713, 137)
        Me.ChkOK4.Name = "ChkOK4"
        Me.ChkOK4.Size = New System.Drawing.Size(40, 17)
        Me.ChkOK4.TabIndex = 24
        Me.ChkOK4.Text = "OK"
        Me.ChkOK4.UseVisualStyleBackColor = True
        '
        'ChkOK3
        '
        Me.ChkOK3.AutoSize = True
        Me.ChkOK3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkOK3.Location = New System.Drawing.Point(713, 110)
        Me.ChkOK3.Name = "ChkOK3"
        Me.ChkOK3.Size = New System.Drawing.Size(40, 17)
        Me.ChkOK3.TabIndex = 19
        Me.ChkOK3.Text = "OK"
        Me.ChkOK3.UseVisualStyleBackColor = True
        '
        'ChkOK2
        '
        Me.ChkOK2.AutoSize = True
        Me.ChkOK2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkOK2.Location = New System.Drawing.Point(713, 86)
        Me.ChkOK2.Name = "ChkOK2"
        Me.ChkOK2.Size = New System.Drawing.Size(40, 17)
        Me.ChkOK2.TabIndex = 14
        Me.ChkOK2.Text = "OK"
        Me.ChkOK2.UseVisualStyleBackColor = True
        '
        'ChkOK1
        '
        Me.ChkOK1.AutoSize = True
        Me.ChkOK1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkOK1.Location = New System.Drawing.Point(713, 60)
        Me.ChkOK1.Name = "ChkOK1"
        Me.ChkOK1.Size = New System.Drawing.Size(40, 17)
        Me.ChkOK1.TabIndex = 9
        Me.ChkOK1.Text = "OK"
        Me.ChkOK1.UseVisualStyleBackColor = True
        '
        'txtTotal5
        '
        Me.txtTotal5.BackColor = System.Drawing.Color.White
        Me.txtTotal5.Enabled = False
        Me.txtTotal5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotal5.Location = New System.Drawing.Point(575, 158)
        Me.txtTotal5.Name = "txtTotal5"
        Me.txtTotal5.ReadOnly = True
        Me.txtTotal5.Size = New System.Drawing.Size(85, 21)
        Me.txtTotal5.TabIndex = 194
        Me.txtTotal5.TabStop = False
        Me.txtTotal5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotal2
        '
        Me.txtTotal2.BackColor = System.Drawing.Color.White
        Me.txtTotal2.Enabled = False
        Me.txtTotal2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotal2.Location = New System.Drawing.Point(575, 83)
        Me.txtTotal2.Name = "txtTotal2"
        Me.txtTotal2.ReadOnly = True
        Me.txtTotal2.Size = New System.Drawing.Size(85, 21)
        Me.txtTotal2.TabIndex = 193
        Me.txtTotal2.TabStop = False
        Me.txtTotal2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotal3
        '
        Me.txtTotal3.BackColor = System.Drawing.Color.White
        Me.txtTotal3.Enabled = False
        Me.txtTotal3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotal3.Location = New System.Drawing.Point(575, 108)
        Me.txtTotal3.Name = "txtTotal3"
        Me.txtTotal3.ReadOnly = True
        Me.txtTotal3.Size = New System.Drawing.Size(85, 21)
        Me.txtTotal3.TabIndex = 192
        Me.txtTotal3.TabStop = False
        Me.txtTotal3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotal4
        '
        Me.txtTotal4.BackColor = System.Drawing.Color.White
        Me.txtTotal4.Enabled = False
        Me.txtTotal4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotal4.Location = New System.Drawing.Point(575, 133)
        Me.txtTotal4.Name = "txtTotal4"
        Me.txtTotal4.ReadOnly = True
        Me.txtTotal4.Size = New System.Drawing.Size(85, 21)
        Me.txtTotal4.TabIndex = 191
        Me.txtTotal4.TabStop = False
        Me.txtTotal4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotal1
        '
        Me.txtTotal1.BackColor = System.Drawing.Color.White
        Me.txtTotal1.Enabled = False
        Me.txtTotal1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotal1.Location = New System.Drawing.Point(575, 58)
        Me.txtTotal1.Name = "txtTotal1"
        Me.txtTotal1.ReadOnly = True
        Me.txtTotal1.Size = New System.Drawing.Size(85, 21)
        Me.txtTotal1.TabIndex = 190
        Me.txtTotal1.TabStop = False
        Me.txtTotal1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLimite2
        '
        Me.txtLimite2.BackColor = System.Drawing.Color.White
        Me.txtLimite2.Enabled = False
        Me.txtLimite2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLimite2.Location = New System.Drawing.Point(459, 83)
        Me.txtLimite2.Name = "txtLimite2"
        Me.txtLimite2.ReadOnly = True
        Me.txtLimite2.Size = New System.Drawing.Size(114, 21)
        Me.txtLimite2.TabIndex = 189
        Me.txtLimite2.TabStop = False
        Me.txtLimite2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLimite3
        '
        Me.txtLimite3.BackColor = System.Drawing.Color.White
        Me.txtLimite3.Enabled = False
        Me.txtLimite3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLimite3.Location = New System.Drawing.Point(459, 108)
        Me.txtLimite3.Name = "txtLimite3"
        Me.txtLimite3.ReadOnly = True
        Me.txtLimite3.Size = New System.Drawing.Size(114, 21)
        Me.txtLimite3.TabIndex = 188
        Me.txtLimite3.TabStop = False
        Me.txtLimite3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLimite4
        '
        Me.txtLimite4.BackColor = System.Drawing.Color.White
        Me.txtLimite4.Enabled = False
        Me.txtLimite4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLimite4.Location = New System.Drawing.Point(459, 133)
        Me.txtLimite4.Name = "txtLimite4"
        Me.txtLimite4.ReadOnly = True
        Me.txtLimite4.Size = New System.Drawing.Size(114, 21)
        Me.txtLimite4.TabIndex = 187
        Me.txtLimite4.TabStop = False
        Me.txtLimite4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLimite5
        '
        Me.txtLimite5.BackColor = System.Drawing.Color.White
        Me.txtLimite5.Enabled = False
        Me.txtLimite5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLimite5.Location = New System.Drawing.Point(459, 158)
        Me.txtLimite5.Name = "txtLimite5"
        Me.txtLimite5.ReadOnly = True
        Me.txtLimite5.Size = New System.Drawing.Size(114, 21)
        Me.txtLimite5.TabIndex = 186
        Me.txtLimite5.TabStop = False
        Me.txtLimite5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLimite1
        '
        Me.txtLimite1.BackColor = System.Drawing.Color.White
        Me.txtLimite1.Enabled = False
        Me.txtLimite1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLimite1.Location = New System.Drawing.Point(459, 58)
        Me.txtLimite1.Name = "txtLimite1"
        Me.txtLimite1.ReadOnly = True
        Me.txtLimite1.Size = New System.Drawing.Size(114, 21)
        Me.txtLimite1.TabIndex = 185
        Me.txtLimite1.TabStop = False
        Me.txtLimite1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSucursal2
        '
        Me.txtSucursal2.BackColor = System.Drawing.Color.White
        Me.txtSucursal2.Enabled = False
        Me.txtSucursal2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSucursal2.Location = New System.Drawing.Point(367, 83)
        Me.txtSucursal2.Name = "txtSucursal2"
        Me.txtSucursal2.ReadOnly = True
        Me.txtSucursal2.Size = New System.Drawing.Size(90, 21)
        Me.txtSucursal2.TabIndex = 184
        Me.txtSucursal2.TabStop = False
        Me.txtSucursal2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSucursal3
        '
        Me.txtSucursal3.BackColor = System.Drawing.Color.White
        Me.txtSucursal3.Enabled = False
        Me.txtSucursal3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSucursal3.Location = New System.Drawing.Point(367, 108)
        Me.txtSucursal3.Name = "txtSucursal3"
        Me.txtSucursal3.ReadOnly = True
        Me.txtSucursal3.Size = New System.Drawing.Size(90, 21)
        Me.txtSucursal3.TabIndex = 183
        Me.txtSucursal3.TabStop = False
        Me.txtSucursal3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSucursal4
        '
        Me.txtSucursal4.BackColor = System.Drawing.Color.White
        Me.txtSucursal4.Enabled = False
        Me.txtSucursal4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSucursal4.Location = New System.Drawing.Point(367, 133)
        Me.txtSucursal4.Name = "txtSucursal4"
        Me.txtSucursal4.ReadOnly = True
        Me.txtSucursal4.Size = New System.Drawing.Size(90, 21)
        Me.txtSucursal4.TabIndex = 182
        Me.txtSucursal4.TabStop = False
        Me.txtSucursal4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSucursal5
        '
        Me.txtSucursal5.BackColor = System.Drawing.Color.White
        Me.txtSucursal5.Enabled = False
        Me.txtSucursal5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSucursal5.Location = New System.Drawing.Point(367, 158)
        Me.txtSucursal5.Name = "txtSucursal5"
        Me.txtSucursal5.ReadOnly = True
        Me.txtSucursal5.Size = New System.Drawing.Size(90, 21)
        Me.txtSucursal5.TabIndex = 181
        Me.txtSucursal5.TabStop = False
        Me.txtSucursal5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSucursal1
        '
        Me.txtSucursal1.BackColor = System.Drawing.Color.White
        Me.txtSucursal1.Enabled = False
        Me.txtSucursal1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSucursal1.Location = New System.Drawing.Point(367, 58)
        Me.txtSucursal1.Name = "txtSucursal1"
        Me.txtSucursal1.ReadOnly = True
        Me.txtSucursal1.Size = New System.Drawing.Size(90, 21)
        Me.txtSucursal1.TabIndex = 180
        Me.txtSucursal1.TabStop = False
        Me.txtSucursal1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtEmpresa2
        '
        Me.txtEmpresa2.BackColor = System.Drawing.Color.White
        Me.txtEmpresa2.Enabled = False
        Me.txtEmpresa2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmpresa2.Location = New System.Drawing.Point(275, 83)
        Me.txtEmpresa2.Name = "txtEmpresa2"
        Me.txtEmpresa2.ReadOnly = True
        Me.txtEmpresa2.Size = New System.Drawing.Size(90, 21)
        Me.txtEmpresa2.TabIndex = 179
        Me.txtEmpresa2.TabStop = False
        Me.txtEmpresa2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtEmpresa3
        '
        Me.txtEmpresa3.BackColor = System.Drawing.Color.White
        Me.txtEmpresa3.Enabled = False
        Me.txtEmpresa3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmpresa3.Location = New System.Drawing.Point(275, 108)
        Me.txtEmpresa3.Name = "txtEmpresa3"
        Me.txtEmpresa3.ReadOnly = True
        Me.txtEmpresa3.Size = New System.Drawing.Size(90, 21)
        Me.txtEmpresa3.TabIndex = 178
        Me.txtEmpresa3.TabStop = False
        Me.txtEmpresa3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtEmpresa4
        '
        Me.txtEmpresa4.BackColor = System.Drawing.Color.White
        Me.txtEmpresa4.Enabled = False
        Me.txtEmpresa4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmpresa4.Location = New System.Drawing.Point(275, 133)
        Me.txtEmpresa4.Name = "txtEmpresa4"
        Me.txtEmpresa4.ReadOnly = True
        Me.txtEmpresa4.Size = New System.Drawing.Size(90, 21)
        Me.txtEmpresa4.TabIndex = 177
        Me.txtEmpresa4.TabStop = False
        Me.txtEmpresa4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtEmpresa5
        '
        Me.txtEmpresa5.BackColor = System.Drawing.Color.White
        Me.txtEmpresa5.Enabled = False
        Me.txtEmpresa5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmpresa5.Location = New System.Drawing.Point(275, 158)
        Me.txtEmpresa5.Name = "txtEmpresa5"
        Me.txtEmpresa5.ReadOnly = True
        Me.txtEmpresa5.Size = New System.Drawing.Size(90, 21)
        Me.txtEmpresa5.TabIndex = 176
        Me.txtEmpresa5.TabStop = False
        Me.txtEmpresa5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtEmpresa1
        '
        Me.txtEmpresa1.BackColor = System.Drawing.Color.White
        Me.txtEmpresa1.Enabled = False
        Me.txtEmpresa1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmpresa1.Location = New System.Drawing.Point(275, 58)
        Me.txtEmpresa1.Name = "txtEmpresa1"
        Me.txtEmpresa1.ReadOnly = True
        Me.txtEmpresa1.Size = New System.Drawing.Size(90, 21)
        Me.txtEmpresa1.TabIndex = 175
        Me.txtEmpresa1.TabStop = False
        Me.txtEmpresa1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmbTipoPedido5
        '
        Me.cmbTipoPedido5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmbTipoPedido5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoPedido5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTipoPedido5.FormattingEnabled = True
        Me.cmbTipoPedido5.Items.AddRange(New Object() {"INVENTARIO", "SIN INVENTARIO", "GARANTIA", "TRASLADO", "ACOND", "TALLER"})
        Me.cmbTipoPedido5.Location = New System.Drawing.Point(161, 158)
        Me.cmbTipoPedido5.Name = "cmbTipoPedido5"
        Me.cmbTipoPedido5.Size = New System.Drawing.Size(110, 21)
        Me.cmbTipoPedido5.TabIndex = 28
        '
        'cmbTipoPedido4
        '
        Me.cmbTipoPedido4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmbTipoPedido4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoPedido4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTipoPedido4.FormattingEnabled = True
        Me.cmbTipoPedido4.Items.AddRange(New Object() {"INVENTARIO", "SIN INVENTARIO", "GARANTIA", "TRASLADO", "ACOND", "TALLER"})
        Me.cmbTipoPedido4.Location = New System.Drawing.Point(161, 133)
        Me.cmbTipoPedido4.Name = "cmbTipoPedido4"
        Me.cmbTipoPedido4.Size = New System.Drawing.Size(110, 21)
        Me.cmbTipoPedido4.TabIndex = 23
        '
        'cmbTipoPedido3
        '
        Me.cmbTipoPedido3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmbTipoPedido3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoPedido3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTipoPedido3.FormattingEnabled = True
        Me.cmbTipoPedido3.Items.AddRange(New Object() {"INVENTARIO", "SIN INVENTARIO", "GARANTIA", "TRASLADO", "ACOND", "TALLER"})
        Me.cmbTipoPedido3.Location = New System.Drawing.Point(161, 108)
        Me.cmbTipoPedido3.Name = "cmbTipoPedido3"
        Me.cmbTipoPedido3.Size = New System.Drawing.Size(110, 21)
        Me.cmbTipoPedido3.TabIndex = 18
        '
        'cmbTipoPedido2
        '
        Me.cmbTipoPedido2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmbTipoPedido2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoPedido2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTipoPedido2.FormattingEnabled = True
        Me.cmbTipoPedido2.Items.AddRange(New Object() {"INVENTARIO", "SIN INVENTARIO", "GARANTIA", "TRASLADO", "ACOND", "TALLER"})
        Me.cmbTipoPedido2.Location = New System.Drawing.Point(161, 83)
        Me.cmbTipoPedido2.Name = "cmbTipoPedido2"
        Me.cmbTipoPedido2.Size = New System.Drawing.Size(110, 21)
        Me.cmbTipoPedido2.TabIndex = 13
        '
        'cmbTipoPedido1
        '
        Me.cmbTipoPedido1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmbTipoPedido1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoPedido1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTipoPedido1.FormattingEnabled = True
        Me.cmbTipoPedido1.Items.AddRange(New Object() {"INVENTARIO", "SIN INVENTARIO", "GARANTIA", "TRASLADO", "ACOND", "TALLER"})
        Me.cmbTipoPedido1.Location = New System.Drawing.Point(161, 58)
        Me.cmbTipoPedido1.Name = "cmbTipoPedido1"
        Me.cmbTipoPedido1.Size = New System.Drawing.Size(110, 21)
        Me.cmbTipoPedido1.TabIndex = 8
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(5, 162)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(52, 13)
        Me.Label5.TabIndex = 170
        Me.Label5.Text = "Ped_#5 :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(5, 137)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 13)
        Me.Label4.TabIndex = 169
        Me.Label4.Text = "Ped_#4 :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(5, 111)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 13)
        Me.Label3.TabIndex = 168
        Me.Label3.Text = "Ped_#3 :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(5, 86)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 13)
        Me.Label2.TabIndex = 167
        Me.Label2.Text = "Ped_#2 :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 61)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 13)
        Me.Label1.TabIndex = 162
        Me.Label1.Text = "Ped_#1 :"
        '
        'btnBuscaPedido5
        '
        Me.btnBuscaPedido5.Image = CType(resources.GetObject("btnBuscaPedido5.Image"), System.Drawing.Image)
        Me.btnBuscaPedido5.Location = New System.Drawing.Point(136, 157)
        Me.btnBuscaPedido5.Name = "btnBuscaPedido5"
        Me.btnBuscaPedido5.Size = New System.Drawing.Size(21, 23)
        Me.btnBuscaPedido5.TabIndex = 27
        Me.btnBuscaPedido5.UseVisualStyleBackColor = True
        '
        'btnBuscaPedido4
        '
        Me.btnBuscaPedido4.Image = CType(resources.GetObject("btnBuscaPedido4.Image"), System.Drawing.Image)
        Me.btnBuscaPedido4.Location = New System.Drawing.Point(136, 133)
        Me.btnBuscaPedido4.Name = "btnBuscaPedido4"
        Me.btnBuscaPedido4.Size = New System.Drawing.Size(21, 23)
        Me.btnBuscaPedido4.TabIndex = 22
        Me.btnBuscaPedido4.UseVisualStyleBackColor = True
        '
        'btnBuscaPedido3
        '
        Me.btnBuscaPedido3.Image = CType(resources.GetObject("btnBuscaPedido3.Image"), System.Drawing.Image)
        Me.btnBuscaPedido3.Location = New System.Drawing.Point(136, 108)
        Me.btnBuscaPedido3.Name = "btnBuscaPedido3"
        Me.btnBuscaPedido3.Size = New System.Drawing.Size(21, 23)
        Me.btnBuscaPedido3.TabIndex = 17
        Me.btnBuscaPedido3.UseVisualStyleBackColor = True
        '
        'btnBuscaPedido2
        '
        Me.btnBuscaPedido2.Image = CType(resources.GetObject("btnBuscaPedido2.Image"), System.Drawing.Image)
        Me.btnBuscaPedido2.Location = New System.Drawing.Point(136, 83)
        Me.btnBuscaPedido2.Name = "btnBuscaPedido2"
        Me.btnBuscaPedido2.Size = New System.Drawing.Size(21, 23)
        Me.btnBuscaPedido2.TabIndex = 12
        Me.btnBuscaPedido2.UseVisualStyleBackColor = True
        '
        'btnBuscaPedido1
        '
        Me.btnBuscaPedido1.Image = CType(resources.GetObject("btnBuscaPedido1.Image"), System.Drawing.Image)
        Me.btnBuscaPedido1.Location = New System.Drawing.Point(136, 57)
        Me.btnBuscaPedido1.Name = "btnBuscaPedido1"
        Me.btnBuscaPedido1.Size = New System.Drawing.Size(21, 23)
        Me.btnBuscaPedido1.TabIndex = 7
        Me.btnBuscaPedido1.UseVisualStyleBackColor = True
        '
        'txtPedido2
        '
        Me.txtPedido2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPedido2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPedido2.Location = New System.Drawing.Point(60, 83)
        Me.txtPedido2.MaxLength = 10
        Me.txtPedido2.Name = "txtPedido2"
        Me.txtPedido2.Size = New System.Drawing.Size(75, 21)
        Me.txtPedido2.TabIndex = 11
        Me.txtPedido2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPedido3
        '
        Me.txtPedido3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPedido3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPedido3.Location = New System.Drawing.Point(60, 108)
        Me.txtPedido3.MaxLength = 10
        Me.txtPedido3.Name = "txtPedido3"
        Me.txtPedido3.Size = New System.Drawing.Size(75, 21)
        Me.txtPedido3.TabIndex = 16
        Me.txtPedido3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPedido4
        '
        Me.txtPedido4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPedido4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPedido4.Location = New System.Drawing.Point(60, 133)
        Me.txtPedido4.MaxLength = 10
        Me.txtPedido4.Name = "txtPedido4"
        Me.txtPedido4.Size = New System.Drawing.Size(75, 21)
        Me.txtPedido4.TabIndex = 21
        Me.txtPedido4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPedido5
        '
        Me.txtPedido5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPedido5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPedido5.Location = New System.Drawing.Point(60, 158)
        Me.txtPedido5.MaxLength = 10
        Me.txtPedido5.Name = "txtPedido5"
        Me.txtPedido5.Size = New System.Drawing.Size(75, 21)
        Me.txtPedido5.TabIndex = 26
        Me.txtPedido5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPedido1
        '
        Me.txtPedido1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPedido1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPedido1.Location = New System.Drawing.Point(60, 58)
        Me.txtPedido1.MaxLength = 10
        Me.txtPedido1.Multiline = True
        Me.txtPedido1.Name = "txtPedido1"
        Me.txtPedido1.Size = New System.Drawing.Size(75, 21)
        Me.txtPedido1.TabIndex = 6
        Me.txtPedido1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.TxtAsunto1)
        Me.GroupBox5.Controls.Add(Me.TxtAsunto2)
        Me.GroupBox5.Controls.Add(Me.TxtAsunto3)
        Me.GroupBox5.Controls.Add(Me.TxtAsunto4)
        Me.GroupBox5.Controls.Add(Me.TxtAsunto5)
        Me.GroupBox5.Controls.Add(Me.cmbCorreoPara)
        Me.GroupBox5.Controls.Add(Me.Label7)
        Me.GroupBox5.Controls.Add(Me.cmdSend)
        Me.GroupBox5.Controls.Add(Me.txtCuerpoMensaje1)
        Me.GroupBox5.Controls.Add(Me.txtCuerpoMensaje3)
        Me.GroupBox5.Controls.Add(Me.txtCuerpoMensaje2)
        Me.GroupBox5.Controls.Add(Me.txtCuerpoMensaje5)
        Me.GroupBox5.Controls.Add(Me.txtCuerpoMensaje4)
        Me.GroupBox5.Controls.Add(Me.txtConcepto5)
        Me.GroupBox5.Controls.Add(Me.txtConcepto4)
        Me.GroupBox5.Controls.Add(Me.txtConcepto3)
        Me.GroupBox5.Controls.Add(Me.txtConcepto2)
        Me.GroupBox5.Controls.Add(Me.txtConcepto1)
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(0, 187)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(939, 370)
        Me.GroupBox5.TabIndex = 2
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = resources.GetString("GroupBox5.Text")
        '
        'TxtAsunto1
        '
        Me.TxtAsunto1.BackColor = System.Drawing.Color.White
        Me.TxtAsunto1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtAsunto1.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAsunto1.Location = New System.Drawing.Point(4, 212)
        Me.TxtAsunto1.Multiline = True
        Me.TxtAsunto1.Name = "TxtAsunto1"
        Me.TxtAsunto1.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TxtAsunto1.Size = New System.Drawing.Size(185, 48)
        Me.TxtAsunto1.TabIndex = 209
        '
        'TxtAsunto2
        '
        Me.TxtAsunto2.BackColor = System.Drawing.Color.White
        Me.TxtAsunto2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtAsunto2.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAsunto2.Location = New System.Drawing.Point(193, 212)
        Me.TxtAsunto2.Multiline = True
        Me.TxtAsunto2.Name = "TxtAsunto2"
        Me.TxtAsunto2.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TxtAsunto2.Size = New System.Drawing.Size(185, 48)
        Me.TxtAsunto2.TabIndex = 208
        '
        'TxtAsunto3
        '
        Me.TxtAsunto3.BackColor = System.Drawing.Color.White
        Me.TxtAsunto3.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtAsunto3.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAsunto3.Location = New System.Drawing.Point(382, 212)
        Me.TxtAsunto3.Multiline = True
        Me.TxtAsunto3.Name = "TxtAsunto3"
        Me.TxtAsunto3.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TxtAsunto3.Size = New System.Drawing.Size(178, 48)
        Me.TxtAsunto3.TabIndex = 207
        '
        'TxtAsunto4
        '
        Me.TxtAsunto4.BackColor = System.Drawing.Color.White
        Me.TxtAsunto4.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtAsunto4.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAsunto4.Location = New System.Drawing.Point(562, 212)
        Me.TxtAsunto4.Multiline = True
        Me.TxtAsunto4.Name = "TxtAsunto4"
        Me.TxtAsunto4.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TxtAsunto4.Size = New System.Drawing.Size(185, 48)
        Me.TxtAsunto4.TabIndex = 206
        '
        'TxtAsunto5
        '
        Me.TxtAsunto5.BackColor = System.Drawing.Color.White
        Me.TxtAsunto5.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtAsunto5.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAsunto5.Location = New System.Drawing.Point(751, 212)
        Me.TxtAsunto5.Multiline = True
        Me.TxtAsunto5.Name = "TxtAsunto5"
        Me.TxtAsunto5.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TxtAsunto5.Size = New System.Drawing.Size(179, 48)
        Me.TxtAsunto5.TabIndex = 205
        '
        'cmbCorreoPara
        '
        Me.cmbCorreoPara.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmbCorreoPara.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCorreoPara.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCorreoPara.FormattingEnabled = True
        Me.cmbCorreoPara.Location = New System.Drawing.Point(382, 346)
        Me.cmbCorreoPara.Name = "cmbCorreoPara"
        Me.cmbCorreoPara.Size = New System.Drawing.Size(365, 21)
        Me.cmbCorreoPara.TabIndex = 42
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(190, 349)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(181, 15)
        Me.Label7.TabIndex = 204
        Me.Label7.Text = "Mandar Solicitud de Compra a :"
        '
        'cmdSend
        '
        Me.cmdSend.BackColor = System.Drawing.Color.White
        Me.cmdSend.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdSend.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdSend.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdSend.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSend.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSend.Image = CType(resources.GetObject("cmdSend.Image"), System.Drawing.Image)
        Me.cmdSend.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdSend.Location = New System.Drawing.Point(751, 320)
        Me.cmdSend.Name = "cmdSend"
        Me.cmdSend.Size = New System.Drawing.Size(179, 47)
        Me.cmdSend.TabIndex = 43
        Me.cmdSend.Text = "Enviar Solicitudes de Compra"
        Me.cmdSend.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdSend.UseVisualStyleBackColor = False
        '
        'txtCuerpoMensaje1
        '
        Me.txtCuerpoMensaje1.BackColor = System.Drawing.Color.White
        Me.txtCuerpoMensaje1.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCuerpoMensaje1.Location = New System.Drawing.Point(4, 19)
        Me.txtCuerpoMensaje1.Multiline = True
        Me.txtCuerpoMensaje1.Name = "txtCuerpoMensaje1"
        Me.txtCuerpoMensaje1.ReadOnly = True
        Me.txtCuerpoMensaje1.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtCuerpoMensaje1.Size = New System.Drawing.Size(185, 188)
        Me.txtCuerpoMensaje1.TabIndex = 170
        '
        'txtCuerpoMensaje3
        '
        Me.txtCuerpoMensaje3.BackColor = System.Drawing.Color.White
        Me.txtCuerpoMensaje3.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCuerpoMensaje3.Location = New System.Drawing.Point(382, 19)
        Me.txtCuerpoMensaje3.Multiline = True
        Me.txtCuerpoMensaje3.Name = "txtCuerpoMensaje3"
        Me.txtCuerpoMensaje3.ReadOnly = True
        Me.txtCuerpoMensaje3.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtCuerpoMensaje3.Size = New System.Drawing.Size(178, 188)
        Me.txtCuerpoMensaje3.TabIndex = 171
        '
        'txtCuerpoMensaje2
        '
        Me.txtCuerpoMensaje2.BackColor = System.Drawing.Color.White
        Me.txtCuerpoMensaje2.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCuerpoMensaje2.Location = New System.Drawing.Point(193, 19)
        Me.txtCuerpoMensaje2.Multiline = True
        Me.txtCuerpoMensaje2.Name = "txtCuerpoMensaje2"
        Me.txtCuerpoMensaje2.ReadOnly = True
        Me.txtCuerpoMensaje2.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtCuerpoMensaje2.Size = New System.Drawing.Size(185, 188)
        Me.txtCuerpoMensaje2.TabIndex = 170
        '
        'txtCuerpoMensaje5
        '
        Me.txtCuerpoMensaje5.BackColor = System.Drawing.Color.White
        Me.txtCuerpoMensaje5.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCuerpoMensaje5.Location = New System.Drawing.Point(751, 19)
        Me.txtCuerpoMensaje5.Multiline = True
        Me.txtCuerpoMensaje5.Name = "txtCuerpoMensaje5"
        Me.txtCuerpoMensaje5.ReadOnly = True
        Me.txtCuerpoMensaje5.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtCuerpoMensaje5.Size = New System.Drawing.Size(179, 188)
        Me.txtCuerpoMensaje5.TabIndex = 168
        '
        'txtCuerpoMensaje4
        '
        Me.txtCuerpoMensaje4.BackColor = System.Drawing.Color.White
        Me.txtCuerpoMensaje4.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCuerpoMensaje4.Location = New System.Drawing.Point(562, 19)
        Me.txtCuerpoMensaje4.Multiline = True
        Me.txtCuerpoMensaje4.Name = "txtCuerpoMensaje4"
        Me.txtCuerpoMensaje4.ReadOnly = True
        Me.txtCuerpoMensaje4.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtCuerpoMensaje4.Size = New System.Drawing.Size(185, 188)
        Me.txtCuerpoMensaje4.TabIndex = 167
        '
        'txtConcepto5
        '
        Me.txtConcepto5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtConcepto5.DetectUrls = False
        Me.txtConcepto5.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConcepto5.Location = New System.Drawing.Point(751, 266)
        Me.txtConcepto5.Name = "txtConcepto5"
        Me.txtConcepto5.Size = New System.Drawing.Size(179, 52)
        Me.txtConcepto5.TabIndex = 41
        Me.txtConcepto5.Text = ""
        '
        'txtConcepto4
        '
        Me.txtConcepto4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtConcepto4.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConcepto4.Location = New System.Drawing.Point(562, 266)
        Me.txtConcepto4.Name = "txtConcepto4"
        Me.txtConcepto4.Size = New System.Drawing.Size(185, 75)
        Me.txtConcepto4.TabIndex = 39
        Me.txtConcepto4.Text = ""
        '
        'txtConcepto3
        '
        Me.txtConcepto3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtConcepto3.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConcepto3.Location = New System.Drawing.Point(382, 266)
        Me.txtConcepto3.Name = "txtConcepto3"
        Me.txtConcepto3.Size = New System.Drawing.Size(178, 75)
        Me.txtConcepto3.TabIndex = 37
        Me.txtConcepto3.Text = ""
        '
        'txtConcepto2
        '
        Me.txtConcepto2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtConcepto2.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConcepto2.Location = New System.Drawing.Point(193, 266)
        Me.txtConcepto2.Name = "txtConcepto2"
        Me.txtConcepto2.Size = New System.Drawing.Size(185, 75)
        Me.txtConcepto2.TabIndex = 35
        Me.txtConcepto2.Text = ""
        '
        'txtConcepto1
        '
        Me.txtConcepto1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtConcepto1.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConcepto1.Location = New System.Drawing.Point(4, 266)
        Me.txtConcepto1.Name = "txtConcepto1"
        Me.txtConcepto1.Size = New System.Drawing.Size(185, 75)
        Me.txtConcepto1.TabIndex = 33
        Me.txtConcepto1.Text = ""
        '
        'frmAbcSolicitudes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(939, 557)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmAbcSolicitudes"
        Me.Text = "Enviar solicitudes de compras"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
