<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVerBoletasFletes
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVerBoletasFletes))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.FrameDetalles = New System.Windows.Forms.GroupBox()
        Me.TxtConfirmo = New System.Windows.Forms.TextBox()
        Me.TxtTipo = New System.Windows.Forms.TextBox()
        Me.CmbLimiteCompras = New System.Windows.Forms.ComboBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.TxtCodFletero = New System.Windows.Forms.TextBox()
        Me.TxtNomFletero = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TxtPedido = New System.Windows.Forms.TextBox()
        Me.DpFecha = New System.Windows.Forms.DateTimePicker()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TxtEstatus = New System.Windows.Forms.TextBox()
        Me.TxtCodProveedor = New System.Windows.Forms.TextBox()
        Me.TxtNomProveedor = New System.Windows.Forms.TextBox()
        Me.CmbSucursal = New System.Windows.Forms.ComboBox()
        Me.CmbTipo = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.CmbEmpresa = New System.Windows.Forms.ComboBox()
        Me.CmdSalir = New System.Windows.Forms.Button()
        Me.Grid = New System.Windows.Forms.DataGridView()
        Me.ColSuprimir = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.ColPedido = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColBoleta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Fecha2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColFletero = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColArticulo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPesoNeto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColProcedencia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColNombreChofer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FrameDetalles.SuspendLayout()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FrameDetalles
        '
        Me.FrameDetalles.BackColor = System.Drawing.Color.White
        Me.FrameDetalles.Controls.Add(Me.TxtConfirmo)
        Me.FrameDetalles.Controls.Add(Me.TxtTipo)
        Me.FrameDetalles.Controls.Add(Me.CmbLimiteCompras)
        Me.FrameDetalles.Controls.Add(Me.Label43)
        Me.FrameDetalles.Controls.Add(Me.Label44)
        Me.FrameDetalles.Controls.Add(Me.TxtCodFletero)
        Me.FrameDetalles.Controls.Add(Me.TxtNomFletero)
        Me.FrameDetalles.Controls.Add(Me.Label13)
        Me.FrameDetalles.Controls.Add(Me.TxtPedido)
        Me.FrameDetalles.Controls.Add(Me.DpFecha)
        Me.FrameDetalles.Controls.Add(Me.Label34)
        Me.FrameDetalles.Controls.Add(Me.Label26)
        Me.FrameDetalles.Controls.Add(Me.Label23)
        Me.FrameDetalles.Controls.Add(Me.TxtEstatus)
        Me.FrameDetalles.Controls.Add(Me.TxtCodProveedor)
        Me.FrameDetalles.Controls.Add(Me.TxtNomProveedor)
        Me.FrameDetalles.Controls.Add(Me.CmbSucursal)
        Me.FrameDetalles.Controls.Add(Me.CmbTipo)
        Me.FrameDetalles.Controls.Add(Me.Label11)
        Me.FrameDetalles.Controls.Add(Me.Label10)
        Me.FrameDetalles.Controls.Add(Me.Label9)
        Me.FrameDetalles.Controls.Add(Me.CmbEmpresa)
        Me.FrameDetalles.Controls.Add(Me.CmdSalir)
        Me.FrameDetalles.Dock = System.Windows.Forms.DockStyle.Top
        Me.FrameDetalles.Location = New System.Drawing.Point(0, 0)
        Me.FrameDetalles.Name = "FrameDetalles"
        Me.FrameDetalles.Size = New System.Drawing.Size(784, 109)
        Me.FrameDetalles.TabIndex = 236
        Me.FrameDetalles.TabStop = False
        Me.FrameDetalles.Text = "Detalles de las Boletas del Pedido Seleccionado :"
        '
        'TxtConfirmo
        '
        Me.TxtConfirmo.BackColor = System.Drawing.Color.White
        Me.TxtConfirmo.Enabled = False
        Me.TxtConfirmo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtConfirmo.Location = New System.Drawing.Point(379, 82)
        Me.TxtConfirmo.Name = "TxtConfirmo"
        Me.TxtConfirmo.Size = New System.Drawing.Size(103, 21)
        Me.TxtConfirmo.TabIndex = 409
        Me.TxtConfirmo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtTipo
        '
        Me.TxtTipo.BackColor = System.Drawing.Color.White
        Me.TxtTipo.Enabled = False
        Me.TxtTipo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTipo.Location = New System.Drawing.Point(379, 57)
        Me.TxtTipo.Name = "TxtTipo"
        Me.TxtTipo.Size = New System.Drawing.Size(103, 21)
        Me.TxtTipo.TabIndex = 408
        Me.TxtTipo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CmbLimiteCompras
        '
        Me.CmbLimiteCompras.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmbLimiteCompras.Enabled = False
        Me.CmbLimiteCompras.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbLimiteCompras.FormattingEnabled = True
        Me.CmbLimiteCompras.Items.AddRange(New Object() {"TODOS"})
        Me.CmbLimiteCompras.Location = New System.Drawing.Point(305, 30)
        Me.CmbLimiteCompras.Name = "CmbLimiteCompras"
        Me.CmbLimiteCompras.Size = New System.Drawing.Size(177, 21)
        Me.CmbLimiteCompras.TabIndex = 407
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(486, 60)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(59, 13)
        Me.Label43.TabIndex = 406
        Me.Label43.Text = "Estatus    :"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(20, 85)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(66, 13)
        Me.Label44.TabIndex = 405
        Me.Label44.Text = "Fletero       :"
        '
        'TxtCodFletero
        '
        Me.TxtCodFletero.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TxtCodFletero.Enabled = False
        Me.TxtCodFletero.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCodFletero.Location = New System.Drawing.Point(90, 82)
        Me.TxtCodFletero.Name = "TxtCodFletero"
        Me.TxtCodFletero.Size = New System.Drawing.Size(74, 21)
        Me.TxtCodFletero.TabIndex = 393
        Me.TxtCodFletero.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtNomFletero
        '
        Me.TxtNomFletero.BackColor = System.Drawing.Color.White
        Me.TxtNomFletero.Enabled = False
        Me.TxtNomFletero.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNomFletero.Location = New System.Drawing.Point(169, 82)
        Me.TxtNomFletero.Name = "TxtNomFletero"
        Me.TxtNomFletero.Size = New System.Drawing.Size(208, 21)
        Me.TxtNomFletero.TabIndex = 395
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(488, 85)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(57, 13)
        Me.Label13.TabIndex = 404
        Me.Label13.Text = "# Pedido :"
        '
        'TxtPedido
        '
        Me.TxtPedido.BackColor = System.Drawing.Color.White
        Me.TxtPedido.Enabled = False
        Me.TxtPedido.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPedido.Location = New System.Drawing.Point(548, 83)
        Me.TxtPedido.Name = "TxtPedido"
        Me.TxtPedido.Size = New System.Drawing.Size(92, 21)
        Me.TxtPedido.TabIndex = 397
        Me.TxtPedido.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'DpFecha
        '
        Me.DpFecha.Enabled = False
        Me.DpFecha.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DpFecha.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DpFecha.Location = New System.Drawing.Point(645, 30)
        Me.DpFecha.Name = "DpFecha"
        Me.DpFecha.Size = New System.Drawing.Size(115, 21)
        Me.DpFecha.TabIndex = 389
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(20, 59)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(64, 13)
        Me.Label34.TabIndex = 403
        Me.Label34.Text = "Proveedor :"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(642, 15)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(49, 13)
        Me.Label26.TabIndex = 402
        Me.Label26.Text = " Fecha  :"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(302, 15)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(137, 13)
        Me.Label23.TabIndex = 401
        Me.Label23.Text = "Selecciona Limite  Compra :"
        '
        'TxtEstatus
        '
        Me.TxtEstatus.BackColor = System.Drawing.Color.White
        Me.TxtEstatus.Enabled = False
        Me.TxtEstatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtEstatus.Location = New System.Drawing.Point(548, 57)
        Me.TxtEstatus.Name = "TxtEstatus"
        Me.TxtEstatus.Size = New System.Drawing.Size(92, 21)
        Me.TxtEstatus.TabIndex = 396
        '
        'TxtCodProveedor
        '
        Me.TxtCodProveedor.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TxtCodProveedor.Enabled = False
        Me.TxtCodProveedor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCodProveedor.Location = New System.Drawing.Point(90, 56)
        Me.TxtCodProveedor.Name = "TxtCodProveedor"
        Me.TxtCodProveedor.Size = New System.Drawing.Size(74, 21)
        Me.TxtCodProveedor.TabIndex = 390
        Me.TxtCodProveedor.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtNomProveedor
        '
        Me.TxtNomProveedor.BackColor = System.Drawing.Color.White
        Me.TxtNomProveedor.Enabled = False
        Me.TxtNomProveedor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNomProveedor.Location = New System.Drawing.Point(169, 57)
        Me.TxtNomProveedor.Name = "TxtNomProveedor"
        Me.TxtNomProveedor.Size = New System.Drawing.Size(208, 21)
        Me.TxtNomProveedor.TabIndex = 392
        '
        'CmbSucursal
        '
        Me.CmbSucursal.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmbSucursal.Enabled = False
        Me.CmbSucursal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbSucursal.FormattingEnabled = True
        Me.CmbSucursal.Items.AddRange(New Object() {"TODAS"})
        Me.CmbSucursal.Location = New System.Drawing.Point(169, 30)
        Me.CmbSucursal.Name = "CmbSucursal"
        Me.CmbSucursal.Size = New System.Drawing.Size(130, 21)
        Me.CmbSucursal.TabIndex = 387
        '
        'CmbTipo
        '
        Me.CmbTipo.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmbTipo.Enabled = False
        Me.CmbTipo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbTipo.FormattingEnabled = True
        Me.CmbTipo.Items.AddRange(New Object() {"SININVENT"})
        Me.CmbTipo.Location = New System.Drawing.Point(486, 30)
        Me.CmbTipo.Name = "CmbTipo"
        Me.CmbTipo.Size = New System.Drawing.Size(154, 21)
        Me.CmbTipo.TabIndex = 388
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(486, 15)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(69, 13)
        Me.Label11.TabIndex = 400
        Me.Label11.Text = "Tipo Pedido :"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(166, 15)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(54, 13)
        Me.Label10.TabIndex = 399
        Me.Label10.Text = "Sucursal :"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(20, 15)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(55, 13)
        Me.Label9.TabIndex = 398
        Me.Label9.Text = "Empresa :"
        '
        'CmbEmpresa
        '
        Me.CmbEmpresa.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmbEmpresa.Enabled = False
        Me.CmbEmpresa.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbEmpresa.FormattingEnabled = True
        Me.CmbEmpresa.Items.AddRange(New Object() {"TODAS"})
        Me.CmbEmpresa.Location = New System.Drawing.Point(21, 30)
        Me.CmbEmpresa.Name = "CmbEmpresa"
        Me.CmbEmpresa.Size = New System.Drawing.Size(143, 21)
        Me.CmbEmpresa.TabIndex = 386
        '
        'CmdSalir
        '
        Me.CmdSalir.BackColor = System.Drawing.Color.White
        Me.CmdSalir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CmdSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.CmdSalir.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmdSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdSalir.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdSalir.ForeColor = System.Drawing.Color.Black
        Me.CmdSalir.Image = CType(resources.GetObject("CmdSalir.Image"), System.Drawing.Image)
        Me.CmdSalir.Location = New System.Drawing.Point(644, 55)
        Me.CmdSalir.Name = "CmdSalir"
        Me.CmdSalir.Size = New System.Drawing.Size(116, 49)
        Me.CmdSalir.TabIndex = 385
        Me.CmdSalir.Text = "Salir"
        Me.CmdSalir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CmdSalir.UseVisualStyleBackColor = False
        '
        'Grid
        '
        Me.Grid.AllowUserToAddRows = False
        Me.Grid.AllowUserToDeleteRows = False
        Me.Grid.AllowUserToResizeRows = False
        Me.Grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Grid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColSuprimir, Me.ColPedido, Me.ColBoleta, Me.Fecha2, Me.ColFletero, Me.ColArticulo, Me.ColPesoNeto, Me.ColProcedencia, Me.ColNombreChofer})
        Me.Grid.Dock = System.Windows.Forms.DockStyle.Top
        Me.Grid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.Grid.Location = New System.Drawing.Point(0, 109)
        Me.Grid.Name = "Grid"
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grid.RowsDefaultCellStyle = DataGridViewCellStyle1
        Me.Grid.RowTemplate.DefaultCellStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Grid.Size = New System.Drawing.Size(784, 279)
        Me.Grid.StandardTab = True
        Me.Grid.TabIndex = 237
        '
        'ColSuprimir
        '
        Me.ColSuprimir.HeaderText = "Borr"
        Me.ColSuprimir.Name = "ColSuprimir"
        Me.ColSuprimir.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColSuprimir.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ColSuprimir.Width = 40
        '
        'ColPedido
        '
        Me.ColPedido.HeaderText = "Pedido"
        Me.ColPedido.Name = "ColPedido"
        Me.ColPedido.Width = 75
        '
        'ColBoleta
        '
        Me.ColBoleta.HeaderText = "Boleta"
        Me.ColBoleta.Name = "ColBoleta"
        Me.ColBoleta.Width = 50
        '
        'Fecha2
        '
        Me.Fecha2.HeaderText = "Fecha"
        Me.Fecha2.Name = "Fecha2"
        Me.Fecha2.Width = 70
        '
        'ColFletero
        '
        Me.ColFletero.HeaderText = "Flete"
        Me.ColFletero.Name = "ColFletero"
        Me.ColFletero.Width = 40
        '
        'ColArticulo
        '
        Me.ColArticulo.HeaderText = "Articulo"
        Me.ColArticulo.Name = "ColArticulo"
        Me.ColArticulo.Width = 125
        '
        'ColPesoNeto
        '
        Me.ColPesoNeto.HeaderText = "Peso"
        Me.ColPesoNeto.Name = "ColPesoNeto"
        Me.ColPesoNeto.Width = 50
        '
        'ColProcedencia
        '
        Me.ColProcedencia.HeaderText = "Procedencia"
        Me.ColProcedencia.Name = "ColProcedencia"
        Me.ColProcedencia.Width = 142
        '
        'ColNombreChofer
        '
        Me.ColNombreChofer.HeaderText = "Nombre del Chofer"
        Me.ColNombreChofer.Name = "ColNombreChofer"
        Me.ColNombreChofer.Width = 125
        '
        'frmVerBoletasFletes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 392)
        Me.Controls.Add(Me.Grid)
        Me.Controls.Add(Me.FrameDetalles)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVerBoletasFletes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Detalles de las Boletas del Pedido Seleccionado :"
        Me.FrameDetalles.ResumeLayout(False)
        Me.FrameDetalles.PerformLayout()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents FrameDetalles As System.Windows.Forms.GroupBox
    Private WithEvents CmdSalir As System.Windows.Forms.Button
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents TxtCodFletero As System.Windows.Forms.TextBox
    Friend WithEvents TxtNomFletero As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TxtPedido As System.Windows.Forms.TextBox
    Friend WithEvents DpFecha As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents TxtEstatus As System.Windows.Forms.TextBox
    Friend WithEvents TxtCodProveedor As System.Windows.Forms.TextBox
    Friend WithEvents TxtNomProveedor As System.Windows.Forms.TextBox
    Friend WithEvents CmbSucursal As System.Windows.Forms.ComboBox
    Friend WithEvents CmbTipo As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents CmbEmpresa As System.Windows.Forms.ComboBox
    Friend WithEvents CmbLimiteCompras As System.Windows.Forms.ComboBox
    Friend WithEvents Grid As System.Windows.Forms.DataGridView
    Friend WithEvents TxtTipo As System.Windows.Forms.TextBox
    Friend WithEvents TxtConfirmo As System.Windows.Forms.TextBox
    Friend WithEvents ColSuprimir As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents ColPedido As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColBoleta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Fecha2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColFletero As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColArticulo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColPesoNeto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColProcedencia As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColNombreChofer As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
