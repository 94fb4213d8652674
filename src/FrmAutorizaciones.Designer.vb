<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAutorizaciones
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAutorizaciones))
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.FrameAcciones = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BtnChecarVistaColumnas = New System.Windows.Forms.Button()
        Me.ChkFechas = New System.Windows.Forms.CheckBox()
        Me.dpFechaFin = New System.Windows.Forms.DateTimePicker()
        Me.dpFechaIni = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CmbResponsables = New System.Windows.Forms.ComboBox()
        Me.BtnAutorizaVarias = New System.Windows.Forms.Button()
        Me.cmdBuscaProvConsulta = New System.Windows.Forms.Button()
        Me.txtProveedor = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.CmbMes = New System.Windows.Forms.ComboBox()
        Me.CmbEjercicio = New System.Windows.Forms.ComboBox()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.cmdRefrescar = New System.Windows.Forms.Button()
        Me.cmbEstatusSolicitud = New System.Windows.Forms.ComboBox()
        Me.cmbSucursal = New System.Windows.Forms.ComboBox()
        Me.cmbLimite = New System.Windows.Forms.ComboBox()
        Me.cmbNombreSolicita = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Grid = New System.Windows.Forms.DataGridView()
        Me.ColCodigo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPedido = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColVer = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.ColChk = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ColFecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColSucursal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTipo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTotal = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.ColEstatus = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColSolicitante = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColConcepto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColIdProveedor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColNombreProveedor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColAutorizo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.COLCUENTAS = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.FrameAcciones.SuspendLayout()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FrameAcciones
        '
        Me.FrameAcciones.Controls.Add(Me.Label3)
        Me.FrameAcciones.Controls.Add(Me.Label1)
        Me.FrameAcciones.Controls.Add(Me.BtnChecarVistaColumnas)
        Me.FrameAcciones.Controls.Add(Me.ChkFechas)
        Me.FrameAcciones.Controls.Add(Me.dpFechaFin)
        Me.FrameAcciones.Controls.Add(Me.dpFechaIni)
        Me.FrameAcciones.Controls.Add(Me.Label7)
        Me.FrameAcciones.Controls.Add(Me.CmbResponsables)
        Me.FrameAcciones.Controls.Add(Me.BtnAutorizaVarias)
        Me.FrameAcciones.Controls.Add(Me.cmdBuscaProvConsulta)
        Me.FrameAcciones.Controls.Add(Me.txtProveedor)
        Me.FrameAcciones.Controls.Add(Me.Label8)
        Me.FrameAcciones.Controls.Add(Me.CmbMes)
        Me.FrameAcciones.Controls.Add(Me.CmbEjercicio)
        Me.FrameAcciones.Controls.Add(Me.cmdSalir)
        Me.FrameAcciones.Controls.Add(Me.cmdRefrescar)
        Me.FrameAcciones.Controls.Add(Me.cmbEstatusSolicitud)
        Me.FrameAcciones.Controls.Add(Me.cmbSucursal)
        Me.FrameAcciones.Controls.Add(Me.cmbLimite)
        Me.FrameAcciones.Controls.Add(Me.cmbNombreSolicita)
        Me.FrameAcciones.Controls.Add(Me.Label6)
        Me.FrameAcciones.Controls.Add(Me.Label5)
        Me.FrameAcciones.Controls.Add(Me.Label4)
        Me.FrameAcciones.Controls.Add(Me.Label2)
        Me.FrameAcciones.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FrameAcciones.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrameAcciones.Location = New System.Drawing.Point(0, 316)
        Me.FrameAcciones.Name = "FrameAcciones"
        Me.FrameAcciones.Size = New System.Drawing.Size(954, 146)
        Me.FrameAcciones.TabIndex = 1
        Me.FrameAcciones.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(528, 74)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(33, 13)
        Me.Label3.TabIndex = 400
        Me.Label3.Text = "Mes :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(458, 74)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 13)
        Me.Label1.TabIndex = 399
        Me.Label1.Text = "Ejercicio :"
        '
        'BtnChecarVistaColumnas
        '
        Me.BtnChecarVistaColumnas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnChecarVistaColumnas.Image = CType(resources.GetObject("BtnChecarVistaColumnas.Image"), System.Drawing.Image)
        Me.BtnChecarVistaColumnas.Location = New System.Drawing.Point(874, 54)
        Me.BtnChecarVistaColumnas.Name = "BtnChecarVistaColumnas"
        Me.BtnChecarVistaColumnas.Size = New System.Drawing.Size(73, 45)
        Me.BtnChecarVistaColumnas.TabIndex = 398
        Me.BtnChecarVistaColumnas.UseVisualStyleBackColor = True
        Me.BtnChecarVistaColumnas.Visible = False
        '
        'ChkFechas
        '
        Me.ChkFechas.AutoSize = True
        Me.ChkFechas.Location = New System.Drawing.Point(392, 118)
        Me.ChkFechas.Name = "ChkFechas"
        Me.ChkFechas.Size = New System.Drawing.Size(64, 19)
        Me.ChkFechas.TabIndex = 9
        Me.ChkFechas.Text = "Fechas"
        Me.ChkFechas.UseVisualStyleBackColor = True
        '
        'dpFechaFin
        '
        Me.dpFechaFin.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dpFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dpFechaFin.Location = New System.Drawing.Point(550, 117)
        Me.dpFechaFin.Name = "dpFechaFin"
        Me.dpFechaFin.Size = New System.Drawing.Size(95, 21)
        Me.dpFechaFin.TabIndex = 11
        '
        'dpFechaIni
        '
        Me.dpFechaIni.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dpFechaIni.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dpFechaIni.Location = New System.Drawing.Point(453, 117)
        Me.dpFechaIni.Name = "dpFechaIni"
        Me.dpFechaIni.Size = New System.Drawing.Size(95, 21)
        Me.dpFechaIni.TabIndex = 10
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(4, 122)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(94, 13)
        Me.Label7.TabIndex = 240
        Me.Label7.Text = "Autoriza Pedidos :"
        '
        'CmbResponsables
        '
        Me.CmbResponsables.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmbResponsables.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbResponsables.Enabled = False
        Me.CmbResponsables.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbResponsables.FormattingEnabled = True
        Me.CmbResponsables.Items.AddRange(New Object() {"TODAS"})
        Me.CmbResponsables.Location = New System.Drawing.Point(106, 119)
        Me.CmbResponsables.Name = "CmbResponsables"
        Me.CmbResponsables.Size = New System.Drawing.Size(278, 21)
        Me.CmbResponsables.TabIndex = 5
        '
        'BtnAutorizaVarias
        '
        Me.BtnAutorizaVarias.BackColor = System.Drawing.Color.White
        Me.BtnAutorizaVarias.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.BtnAutorizaVarias.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BtnAutorizaVarias.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnAutorizaVarias.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnAutorizaVarias.Image = CType(resources.GetObject("BtnAutorizaVarias.Image"), System.Drawing.Image)
        Me.BtnAutorizaVarias.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnAutorizaVarias.Location = New System.Drawing.Point(757, 63)
        Me.BtnAutorizaVarias.Name = "BtnAutorizaVarias"
        Me.BtnAutorizaVarias.Size = New System.Drawing.Size(111, 39)
        Me.BtnAutorizaVarias.TabIndex = 14
        Me.BtnAutorizaVarias.Text = "&Autoriza Marcadas"
        Me.BtnAutorizaVarias.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnAutorizaVarias.UseVisualStyleBackColor = False
        '
        'cmdBuscaProvConsulta
        '
        Me.cmdBuscaProvConsulta.Image = CType(resources.GetObject("cmdBuscaProvConsulta.Image"), System.Drawing.Image)
        Me.cmdBuscaProvConsulta.Location = New System.Drawing.Point(179, 7)
        Me.cmdBuscaProvConsulta.Name = "cmdBuscaProvConsulta"
        Me.cmdBuscaProvConsulta.Size = New System.Drawing.Size(21, 23)
        Me.cmdBuscaProvConsulta.TabIndex = 20
        Me.cmdBuscaProvConsulta.UseVisualStyleBackColor = True
        '
        'txtProveedor
        '
        Me.txtProveedor.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtProveedor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProveedor.Location = New System.Drawing.Point(106, 10)
        Me.txtProveedor.Name = "txtProveedor"
        Me.txtProveedor.Size = New System.Drawing.Size(68, 21)
        Me.txtProveedor.TabIndex = 19
        Me.txtProveedor.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(1, 13)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(67, 13)
        Me.Label8.TabIndex = 235
        Me.Label8.Text = "Proveedor  :"
        '
        'CmbMes
        '
        Me.CmbMes.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmbMes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbMes.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbMes.FormattingEnabled = True
        Me.CmbMes.Items.AddRange(New Object() {"ENERO", "FEBRERO", "MARZO", "ABRIL", "MAYO", "JUNIO", "JULIO", "AGOSTO", "SEPTIEMBRE", "OCTUBRE", "NOVIEMBRE", "DICIEMBRE"})
        Me.CmbMes.Location = New System.Drawing.Point(528, 90)
        Me.CmbMes.Name = "CmbMes"
        Me.CmbMes.Size = New System.Drawing.Size(117, 21)
        Me.CmbMes.TabIndex = 8
        '
        'CmbEjercicio
        '
        Me.CmbEjercicio.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmbEjercicio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbEjercicio.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbEjercicio.FormattingEnabled = True
        Me.CmbEjercicio.Location = New System.Drawing.Point(460, 90)
        Me.CmbEjercicio.Name = "CmbEjercicio"
        Me.CmbEjercicio.Size = New System.Drawing.Size(63, 21)
        Me.CmbEjercicio.TabIndex = 7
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
        Me.cmdSalir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdSalir.Location = New System.Drawing.Point(874, 105)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(74, 35)
        Me.cmdSalir.TabIndex = 32
        Me.cmdSalir.Text = "Salir"
        Me.cmdSalir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdSalir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdSalir.UseVisualStyleBackColor = False
        '
        'cmdRefrescar
        '
        Me.cmdRefrescar.BackColor = System.Drawing.Color.White
        Me.cmdRefrescar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdRefrescar.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdRefrescar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdRefrescar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRefrescar.Image = CType(resources.GetObject("cmdRefrescar.Image"), System.Drawing.Image)
        Me.cmdRefrescar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdRefrescar.Location = New System.Drawing.Point(757, 105)
        Me.cmdRefrescar.Name = "cmdRefrescar"
        Me.cmdRefrescar.Size = New System.Drawing.Size(110, 35)
        Me.cmdRefrescar.TabIndex = 31
        Me.cmdRefrescar.Text = "&Refrescar"
        Me.cmdRefrescar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdRefrescar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdRefrescar.UseVisualStyleBackColor = False
        '
        'cmbEstatusSolicitud
        '
        Me.cmbEstatusSolicitud.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmbEstatusSolicitud.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEstatusSolicitud.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbEstatusSolicitud.FormattingEnabled = True
        Me.cmbEstatusSolicitud.Items.AddRange(New Object() {"TODAS", "PENDIENTE", "AUTORIZADO", "RECHAZADO"})
        Me.cmbEstatusSolicitud.Location = New System.Drawing.Point(650, 119)
        Me.cmbEstatusSolicitud.Name = "cmbEstatusSolicitud"
        Me.cmbEstatusSolicitud.Size = New System.Drawing.Size(104, 21)
        Me.cmbEstatusSolicitud.TabIndex = 30
        '
        'cmbSucursal
        '
        Me.cmbSucursal.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmbSucursal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSucursal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSucursal.FormattingEnabled = True
        Me.cmbSucursal.Items.AddRange(New Object() {"TODAS"})
        Me.cmbSucursal.Location = New System.Drawing.Point(107, 37)
        Me.cmbSucursal.Name = "cmbSucursal"
        Me.cmbSucursal.Size = New System.Drawing.Size(125, 21)
        Me.cmbSucursal.TabIndex = 27
        '
        'cmbLimite
        '
        Me.cmbLimite.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmbLimite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLimite.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbLimite.FormattingEnabled = True
        Me.cmbLimite.Items.AddRange(New Object() {"TODAS"})
        Me.cmbLimite.Location = New System.Drawing.Point(106, 63)
        Me.cmbLimite.Name = "cmbLimite"
        Me.cmbLimite.Size = New System.Drawing.Size(180, 21)
        Me.cmbLimite.TabIndex = 28
        '
        'cmbNombreSolicita
        '
        Me.cmbNombreSolicita.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmbNombreSolicita.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNombreSolicita.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbNombreSolicita.FormattingEnabled = True
        Me.cmbNombreSolicita.Items.AddRange(New Object() {"TODAS"})
        Me.cmbNombreSolicita.Location = New System.Drawing.Point(106, 90)
        Me.cmbNombreSolicita.Name = "cmbNombreSolicita"
        Me.cmbNombreSolicita.Size = New System.Drawing.Size(192, 21)
        Me.cmbNombreSolicita.TabIndex = 29
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(-1, 69)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(92, 13)
        Me.Label6.TabIndex = 175
        Me.Label6.Text = "Limite Compras   :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(1, 93)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(110, 13)
        Me.Label5.TabIndex = 174
        Me.Label5.Text = "Persona que Solicita :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(650, 103)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(95, 13)
        Me.Label4.TabIndex = 173
        Me.Label4.Text = "Estatus                :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(7, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 13)
        Me.Label2.TabIndex = 171
        Me.Label2.Text = "Sucursal :"
        '
        'Grid
        '
        Me.Grid.AllowUserToAddRows = False
        Me.Grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Grid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColCodigo, Me.ColPedido, Me.ColVer, Me.ColChk, Me.ColFecha, Me.ColSucursal, Me.ColTipo, Me.ColTotal, Me.ColEstatus, Me.ColSolicitante, Me.ColConcepto, Me.ColIdProveedor, Me.ColNombreProveedor, Me.ColAutorizo, Me.COLCUENTAS})
        Me.Grid.Dock = System.Windows.Forms.DockStyle.Top
        Me.Grid.Location = New System.Drawing.Point(0, 0)
        Me.Grid.Name = "Grid"
        Me.Grid.RowHeadersWidth = 51
        Me.Grid.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Grid.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Black
        Me.Grid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.Grid.Size = New System.Drawing.Size(954, 317)
        Me.Grid.TabIndex = 0
        '
        'ColCodigo
        '
        Me.ColCodigo.Frozen = True
        Me.ColCodigo.HeaderText = "Codigo"
        Me.ColCodigo.MinimumWidth = 6
        Me.ColCodigo.Name = "ColCodigo"
        Me.ColCodigo.ReadOnly = True
        Me.ColCodigo.Width = 50
        '
        'ColPedido
        '
        Me.ColPedido.Frozen = True
        Me.ColPedido.HeaderText = "Pedido"
        Me.ColPedido.MinimumWidth = 6
        Me.ColPedido.Name = "ColPedido"
        Me.ColPedido.ReadOnly = True
        Me.ColPedido.Width = 85
        '
        'ColVer
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Blue
        Me.ColVer.DefaultCellStyle = DataGridViewCellStyle4
        Me.ColVer.Frozen = True
        Me.ColVer.HeaderText = "Ver"
        Me.ColVer.MinimumWidth = 6
        Me.ColVer.Name = "ColVer"
        Me.ColVer.ReadOnly = True
        Me.ColVer.Width = 30
        '
        'ColChk
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle5.NullValue = False
        Me.ColChk.DefaultCellStyle = DataGridViewCellStyle5
        Me.ColChk.Frozen = True
        Me.ColChk.HeaderText = "Ok"
        Me.ColChk.MinimumWidth = 6
        Me.ColChk.Name = "ColChk"
        Me.ColChk.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColChk.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ColChk.Width = 30
        '
        'ColFecha
        '
        Me.ColFecha.HeaderText = "Fecha"
        Me.ColFecha.MinimumWidth = 6
        Me.ColFecha.Name = "ColFecha"
        Me.ColFecha.ReadOnly = True
        Me.ColFecha.Width = 80
        '
        'ColSucursal
        '
        Me.ColSucursal.HeaderText = "Sucursal"
        Me.ColSucursal.MinimumWidth = 6
        Me.ColSucursal.Name = "ColSucursal"
        Me.ColSucursal.ReadOnly = True
        Me.ColSucursal.Width = 120
        '
        'ColTipo
        '
        Me.ColTipo.HeaderText = "Tipo"
        Me.ColTipo.MinimumWidth = 6
        Me.ColTipo.Name = "ColTipo"
        Me.ColTipo.ReadOnly = True
        Me.ColTipo.Width = 160
        '
        'ColTotal
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Black
        Me.ColTotal.DefaultCellStyle = DataGridViewCellStyle6
        Me.ColTotal.HeaderText = "Total"
        Me.ColTotal.MinimumWidth = 6
        Me.ColTotal.Name = "ColTotal"
        Me.ColTotal.ReadOnly = True
        Me.ColTotal.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColTotal.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ColTotal.Width = 90
        '
        'ColEstatus
        '
        Me.ColEstatus.HeaderText = "Estatus"
        Me.ColEstatus.MinimumWidth = 6
        Me.ColEstatus.Name = "ColEstatus"
        Me.ColEstatus.ReadOnly = True
        Me.ColEstatus.Width = 90
        '
        'ColSolicitante
        '
        Me.ColSolicitante.HeaderText = "Solicitante"
        Me.ColSolicitante.MinimumWidth = 6
        Me.ColSolicitante.Name = "ColSolicitante"
        Me.ColSolicitante.ReadOnly = True
        Me.ColSolicitante.Width = 150
        '
        'ColConcepto
        '
        Me.ColConcepto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColConcepto.FillWeight = 150.0!
        Me.ColConcepto.HeaderText = "Concepto"
        Me.ColConcepto.MinimumWidth = 6
        Me.ColConcepto.Name = "ColConcepto"
        Me.ColConcepto.ReadOnly = True
        Me.ColConcepto.Width = 78
        '
        'ColIdProveedor
        '
        Me.ColIdProveedor.HeaderText = "Prov"
        Me.ColIdProveedor.MinimumWidth = 6
        Me.ColIdProveedor.Name = "ColIdProveedor"
        Me.ColIdProveedor.ReadOnly = True
        Me.ColIdProveedor.Width = 50
        '
        'ColNombreProveedor
        '
        Me.ColNombreProveedor.HeaderText = "NombreProveedor"
        Me.ColNombreProveedor.MinimumWidth = 6
        Me.ColNombreProveedor.Name = "ColNombreProveedor"
        Me.ColNombreProveedor.ReadOnly = True
        Me.ColNombreProveedor.Width = 260
        '
        'ColAutorizo
        '
        Me.ColAutorizo.HeaderText = "Autorizo"
        Me.ColAutorizo.MinimumWidth = 6
        Me.ColAutorizo.Name = "ColAutorizo"
        Me.ColAutorizo.ReadOnly = True
        Me.ColAutorizo.Width = 180
        '
        'COLCUENTAS
        '
        Me.COLCUENTAS.HeaderText = "Ver Poliza"
        Me.COLCUENTAS.MinimumWidth = 6
        Me.COLCUENTAS.Name = "COLCUENTAS"
        Me.COLCUENTAS.Width = 125
        '
        'frmAutorizaciones
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(954, 462)
        Me.Controls.Add(Me.Grid)
        Me.Controls.Add(Me.FrameAcciones)
        Me.Name = "frmAutorizaciones"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Autorizaciones de Pedidos De Compra"
        Me.FrameAcciones.ResumeLayout(False)
        Me.FrameAcciones.PerformLayout()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FrameAcciones As System.Windows.Forms.GroupBox
    Private WithEvents cmdRefrescar As System.Windows.Forms.Button
    Friend WithEvents cmbEstatusSolicitud As System.Windows.Forms.ComboBox
    Friend WithEvents cmbSucursal As System.Windows.Forms.ComboBox
    Friend WithEvents cmbLimite As System.Windows.Forms.ComboBox
    Friend WithEvents cmbNombreSolicita As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents cmdSalir As System.Windows.Forms.Button
    Friend WithEvents Grid As System.Windows.Forms.DataGridView
    Friend WithEvents CmbMes As System.Windows.Forms.ComboBox
    Friend WithEvents CmbEjercicio As System.Windows.Forms.ComboBox
    Friend WithEvents cmdBuscaProvConsulta As System.Windows.Forms.Button
    Friend WithEvents txtProveedor As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Private WithEvents BtnAutorizaVarias As System.Windows.Forms.Button
    Friend WithEvents CmbResponsables As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents dpFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents dpFechaIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents ChkFechas As System.Windows.Forms.CheckBox
    Friend WithEvents BtnChecarVistaColumnas As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ColCodigo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColPedido As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColVer As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents ColChk As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ColFecha As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColSucursal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColTipo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColTotal As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents ColEstatus As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColSolicitante As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColConcepto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColIdProveedor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColNombreProveedor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColAutorizo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents COLCUENTAS As System.Windows.Forms.DataGridViewButtonColumn
End Class
