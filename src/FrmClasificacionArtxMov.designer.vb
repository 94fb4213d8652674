<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmClasificacionArtxMov
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmClasificacionArtxMov))
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.BtnExportarAExcel = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CmbSucursal = New System.Windows.Forms.ComboBox()
        Me.CmdSalir = New System.Windows.Forms.Button()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.CboOrden = New System.Windows.Forms.ComboBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Grid = New System.Windows.Forms.DataGridView()
        Me.SSTab = New System.Windows.Forms.TabControl()
        Me.CmdRefrescar = New System.Windows.Forms.Button()
        Me.FrameConsultas = New System.Windows.Forms.GroupBox()
        Me.Reporte = New CrystalDecisions.CrystalReports.Engine.ReportDocument()
        Me.COLTIPO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.COLCLAVE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCLASIFICACION = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColID_SUCURSAL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColARANCEL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColARTICULO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColNOMBRE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColDIVISION = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColDEPTO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColFAMILIA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColUNIDADVTA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColEXISTENCIA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCOSTO_MN = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCOSTO_USD = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColULT_COSTO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCOSTO_PROM = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_NUM_FACT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColUNI_FACT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColNUM_DEVO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_UNI_DEVO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColNUM_CANC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColUNI_CANC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColULT_ENT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColFEC_ENT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColULT_FAC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColFEC_FAC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage1.SuspendLayout()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSTab.SuspendLayout()
        Me.FrameConsultas.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnExportarAExcel
        '
        Me.BtnExportarAExcel.BackColor = System.Drawing.Color.White
        Me.BtnExportarAExcel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.BtnExportarAExcel.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.BtnExportarAExcel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BtnExportarAExcel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnExportarAExcel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnExportarAExcel.Image = CType(resources.GetObject("BtnExportarAExcel.Image"), System.Drawing.Image)
        Me.BtnExportarAExcel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnExportarAExcel.Location = New System.Drawing.Point(689, 33)
        Me.BtnExportarAExcel.Name = "BtnExportarAExcel"
        Me.BtnExportarAExcel.Size = New System.Drawing.Size(90, 46)
        Me.BtnExportarAExcel.TabIndex = 526
        Me.BtnExportarAExcel.Text = "&Exportar Excel"
        Me.BtnExportarAExcel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnExportarAExcel.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(4, 11)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(54, 13)
        Me.Label6.TabIndex = 525
        Me.Label6.Text = "Sucursal :"
        '
        'CmbSucursal
        '
        Me.CmbSucursal.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmbSucursal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbSucursal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbSucursal.FormattingEnabled = True
        Me.CmbSucursal.Items.AddRange(New Object() {"TODAS"})
        Me.CmbSucursal.Location = New System.Drawing.Point(64, 8)
        Me.CmbSucursal.Name = "CmbSucursal"
        Me.CmbSucursal.Size = New System.Drawing.Size(170, 21)
        Me.CmbSucursal.TabIndex = 524
        '
        'CmdSalir
        '
        Me.CmdSalir.BackColor = System.Drawing.Color.White
        Me.CmdSalir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CmdSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.CmdSalir.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmdSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdSalir.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdSalir.Image = CType(resources.GetObject("CmdSalir.Image"), System.Drawing.Image)
        Me.CmdSalir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.CmdSalir.Location = New System.Drawing.Point(782, 33)
        Me.CmdSalir.Name = "CmdSalir"
        Me.CmdSalir.Size = New System.Drawing.Size(90, 46)
        Me.CmdSalir.TabIndex = 314
        Me.CmdSalir.Text = "Salir"
        Me.CmdSalir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CmdSalir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CmdSalir.UseVisualStyleBackColor = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(693, 10)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(88, 13)
        Me.Label20.TabIndex = 300
        Me.Label20.Text = "Ordenar Por      :"
        '
        'CboOrden
        '
        Me.CboOrden.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CboOrden.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboOrden.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboOrden.FormattingEnabled = True
        Me.CboOrden.Items.AddRange(New Object() {"ARTICULO", "NOMBRE", "DIVISION", ""})
        Me.CboOrden.Location = New System.Drawing.Point(786, 6)
        Me.CboOrden.Name = "CboOrden"
        Me.CboOrden.Size = New System.Drawing.Size(90, 21)
        Me.CboOrden.TabIndex = 11
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Grid)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(876, 318)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Consulta de Stock de  Maximos y Minimos Calculado"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Grid
        '
        Me.Grid.AllowUserToAddRows = False
        Me.Grid.AllowUserToDeleteRows = False
        Me.Grid.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.DarkCyan
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Grid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.Grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Grid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.COLTIPO, Me.COLCLAVE, Me.ColCLASIFICACION, Me.ColID_SUCURSAL, Me.ColARANCEL, Me.ColARTICULO, Me.ColNOMBRE, Me.ColDIVISION, Me.ColDEPTO, Me.ColFAMILIA, Me.ColUNIDADVTA, Me.ColEXISTENCIA, Me.ColCOSTO_MN, Me.ColCOSTO_USD, Me.ColULT_COSTO, Me.ColCOSTO_PROM, Me.Col_NUM_FACT, Me.ColUNI_FACT, Me.ColNUM_DEVO, Me.Col_UNI_DEVO, Me.ColNUM_CANC, Me.ColUNI_CANC, Me.ColULT_ENT, Me.ColFEC_ENT, Me.ColULT_FAC, Me.ColFEC_FAC})
        Me.Grid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.Grid.GridColor = System.Drawing.Color.White
        Me.Grid.Location = New System.Drawing.Point(3, 3)
        Me.Grid.Name = "Grid"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.DarkCyan
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Grid.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.Grid.Size = New System.Drawing.Size(870, 312)
        Me.Grid.TabIndex = 528
        '
        'SSTab
        '
        Me.SSTab.Controls.Add(Me.TabPage1)
        Me.SSTab.Dock = System.Windows.Forms.DockStyle.Top
        Me.SSTab.Location = New System.Drawing.Point(0, 0)
        Me.SSTab.Name = "SSTab"
        Me.SSTab.SelectedIndex = 0
        Me.SSTab.Size = New System.Drawing.Size(884, 344)
        Me.SSTab.TabIndex = 4
        '
        'CmdRefrescar
        '
        Me.CmdRefrescar.BackColor = System.Drawing.Color.White
        Me.CmdRefrescar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.CmdRefrescar.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmdRefrescar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdRefrescar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdRefrescar.Image = CType(resources.GetObject("CmdRefrescar.Image"), System.Drawing.Image)
        Me.CmdRefrescar.Location = New System.Drawing.Point(595, 33)
        Me.CmdRefrescar.Name = "CmdRefrescar"
        Me.CmdRefrescar.Size = New System.Drawing.Size(90, 46)
        Me.CmdRefrescar.TabIndex = 17
        Me.CmdRefrescar.Text = "Refrescar"
        Me.CmdRefrescar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CmdRefrescar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CmdRefrescar.UseVisualStyleBackColor = False
        '
        'FrameConsultas
        '
        Me.FrameConsultas.BackColor = System.Drawing.Color.White
        Me.FrameConsultas.Controls.Add(Me.BtnExportarAExcel)
        Me.FrameConsultas.Controls.Add(Me.Label6)
        Me.FrameConsultas.Controls.Add(Me.CmbSucursal)
        Me.FrameConsultas.Controls.Add(Me.CmdSalir)
        Me.FrameConsultas.Controls.Add(Me.Label20)
        Me.FrameConsultas.Controls.Add(Me.CboOrden)
        Me.FrameConsultas.Controls.Add(Me.CmdRefrescar)
        Me.FrameConsultas.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FrameConsultas.Location = New System.Drawing.Point(0, 350)
        Me.FrameConsultas.Name = "FrameConsultas"
        Me.FrameConsultas.Size = New System.Drawing.Size(884, 88)
        Me.FrameConsultas.TabIndex = 5
        Me.FrameConsultas.TabStop = False
        '
        'COLTIPO
        '
        Me.COLTIPO.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.COLTIPO.DataPropertyName = "TIPO"
        Me.COLTIPO.HeaderText = "TIPO"
        Me.COLTIPO.Name = "COLTIPO"
        Me.COLTIPO.Width = 57
        '
        'COLCLAVE
        '
        Me.COLCLAVE.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.COLCLAVE.DataPropertyName = "CLAVE"
        Me.COLCLAVE.HeaderText = "CLAVE"
        Me.COLCLAVE.Name = "COLCLAVE"
        Me.COLCLAVE.Width = 66
        '
        'ColCLASIFICACION
        '
        Me.ColCLASIFICACION.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColCLASIFICACION.DataPropertyName = "CLASIFICACION"
        Me.ColCLASIFICACION.HeaderText = "CLASIFICACION"
        Me.ColCLASIFICACION.Name = "ColCLASIFICACION"
        Me.ColCLASIFICACION.Width = 111
        '
        'ColID_SUCURSAL
        '
        Me.ColID_SUCURSAL.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColID_SUCURSAL.DataPropertyName = "ID_SUCURSAL"
        Me.ColID_SUCURSAL.HeaderText = "ID_SUCURSAL"
        Me.ColID_SUCURSAL.Name = "ColID_SUCURSAL"
        Me.ColID_SUCURSAL.Width = 107
        '
        'ColARANCEL
        '
        Me.ColARANCEL.DataPropertyName = "ARANCEL"
        Me.ColARANCEL.HeaderText = "ARANCEL"
        Me.ColARANCEL.Name = "ColARANCEL"
        '
        'ColARTICULO
        '
        Me.ColARTICULO.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColARTICULO.DataPropertyName = "ARTICULO"
        Me.ColARTICULO.HeaderText = "ARTICULO"
        Me.ColARTICULO.Name = "ColARTICULO"
        Me.ColARTICULO.Width = 86
        '
        'ColNOMBRE
        '
        Me.ColNOMBRE.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColNOMBRE.DataPropertyName = "NOMBRE"
        Me.ColNOMBRE.HeaderText = "NOMBRE"
        Me.ColNOMBRE.Name = "ColNOMBRE"
        Me.ColNOMBRE.Width = 79
        '
        'ColDIVISION
        '
        Me.ColDIVISION.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColDIVISION.DataPropertyName = "DIVISION"
        Me.ColDIVISION.HeaderText = "DIVISION"
        Me.ColDIVISION.Name = "ColDIVISION"
        Me.ColDIVISION.Width = 79
        '
        'ColDEPTO
        '
        Me.ColDEPTO.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColDEPTO.DataPropertyName = "DEPTO"
        Me.ColDEPTO.HeaderText = "DEPTO"
        Me.ColDEPTO.Name = "ColDEPTO"
        Me.ColDEPTO.Width = 69
        '
        'ColFAMILIA
        '
        Me.ColFAMILIA.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColFAMILIA.DataPropertyName = "FAMILIA"
        Me.ColFAMILIA.HeaderText = "FAMILIA"
        Me.ColFAMILIA.Name = "ColFAMILIA"
        Me.ColFAMILIA.Width = 73
        '
        'ColUNIDADVTA
        '
        Me.ColUNIDADVTA.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColUNIDADVTA.DataPropertyName = "UNIDADVTA"
        Me.ColUNIDADVTA.HeaderText = "UNIDADVTA"
        Me.ColUNIDADVTA.Name = "ColUNIDADVTA"
        Me.ColUNIDADVTA.Width = 95
        '
        'ColEXISTENCIA
        '
        Me.ColEXISTENCIA.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColEXISTENCIA.DataPropertyName = "EXISTENCIA"
        Me.ColEXISTENCIA.HeaderText = "EXISTENCIA"
        Me.ColEXISTENCIA.Name = "ColEXISTENCIA"
        Me.ColEXISTENCIA.Width = 95
        '
        'ColCOSTO_MN
        '
        Me.ColCOSTO_MN.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColCOSTO_MN.DataPropertyName = "COSTO_MN"
        Me.ColCOSTO_MN.HeaderText = "COSTO_MN"
        Me.ColCOSTO_MN.Name = "ColCOSTO_MN"
        Me.ColCOSTO_MN.Width = 92
        '
        'ColCOSTO_USD
        '
        Me.ColCOSTO_USD.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColCOSTO_USD.DataPropertyName = "COSTO_USD"
        Me.ColCOSTO_USD.HeaderText = "COSTO_USD"
        Me.ColCOSTO_USD.Name = "ColCOSTO_USD"
        Me.ColCOSTO_USD.Width = 98
        '
        'ColULT_COSTO
        '
        Me.ColULT_COSTO.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColULT_COSTO.DataPropertyName = "ULT_COSTO"
        Me.ColULT_COSTO.HeaderText = "ULT_COSTO"
        Me.ColULT_COSTO.Name = "ColULT_COSTO"
        Me.ColULT_COSTO.Width = 96
        '
        'ColCOSTO_PROM
        '
        Me.ColCOSTO_PROM.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColCOSTO_PROM.DataPropertyName = "COSTO_PROM"
        Me.ColCOSTO_PROM.HeaderText = "COSTO_PROM"
        Me.ColCOSTO_PROM.Name = "ColCOSTO_PROM"
        Me.ColCOSTO_PROM.Width = 107
        '
        'Col_NUM_FACT
        '
        Me.Col_NUM_FACT.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Col_NUM_FACT.DataPropertyName = "NUM_FACT"
        Me.Col_NUM_FACT.HeaderText = "NUM_FACT"
        Me.Col_NUM_FACT.Name = "Col_NUM_FACT"
        Me.Col_NUM_FACT.Width = 90
        '
        'ColUNI_FACT
        '
        Me.ColUNI_FACT.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColUNI_FACT.DataPropertyName = "UNI_FACT"
        Me.ColUNI_FACT.HeaderText = "UNI_FACT"
        Me.ColUNI_FACT.Name = "ColUNI_FACT"
        Me.ColUNI_FACT.Width = 84
        '
        'ColNUM_DEVO
        '
        Me.ColNUM_DEVO.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColNUM_DEVO.DataPropertyName = "NUM_DEVO"
        Me.ColNUM_DEVO.HeaderText = "NUM_DEVO"
        Me.ColNUM_DEVO.Name = "ColNUM_DEVO"
        Me.ColNUM_DEVO.Width = 93
        '
        'Col_UNI_DEVO
        '
        Me.Col_UNI_DEVO.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Col_UNI_DEVO.DataPropertyName = "UNI_DEVO"
        Me.Col_UNI_DEVO.HeaderText = "UNI_DEVO"
        Me.Col_UNI_DEVO.Name = "Col_UNI_DEVO"
        Me.Col_UNI_DEVO.Width = 87
        '
        'ColNUM_CANC
        '
        Me.ColNUM_CANC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColNUM_CANC.DataPropertyName = "NUM_CANC"
        Me.ColNUM_CANC.HeaderText = "NUM_CANC"
        Me.ColNUM_CANC.Name = "ColNUM_CANC"
        Me.ColNUM_CANC.Width = 92
        '
        'ColUNI_CANC
        '
        Me.ColUNI_CANC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColUNI_CANC.DataPropertyName = "UNI_CANC"
        Me.ColUNI_CANC.HeaderText = "UNI_CANC"
        Me.ColUNI_CANC.Name = "ColUNI_CANC"
        Me.ColUNI_CANC.Width = 86
        '
        'ColULT_ENT
        '
        Me.ColULT_ENT.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColULT_ENT.DataPropertyName = "ULT_ENT"
        Me.ColULT_ENT.HeaderText = "ULT_ENT"
        Me.ColULT_ENT.Name = "ColULT_ENT"
        Me.ColULT_ENT.Width = 81
        '
        'ColFEC_ENT
        '
        Me.ColFEC_ENT.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColFEC_ENT.DataPropertyName = "FEC_ENT"
        Me.ColFEC_ENT.HeaderText = "FEC_ENT"
        Me.ColFEC_ENT.Name = "ColFEC_ENT"
        Me.ColFEC_ENT.Width = 80
        '
        'ColULT_FAC
        '
        Me.ColULT_FAC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColULT_FAC.DataPropertyName = "ULT_FAC"
        Me.ColULT_FAC.HeaderText = "ULT_FAC"
        Me.ColULT_FAC.Name = "ColULT_FAC"
        Me.ColULT_FAC.Width = 79
        '
        'ColFEC_FAC
        '
        Me.ColFEC_FAC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColFEC_FAC.DataPropertyName = "FEC_FAC"
        Me.ColFEC_FAC.HeaderText = "FEC_FAC"
        Me.ColFEC_FAC.Name = "ColFEC_FAC"
        Me.ColFEC_FAC.Width = 78
        '
        'FrmClasificacionArtxMov
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(884, 438)
        Me.Controls.Add(Me.SSTab)
        Me.Controls.Add(Me.FrameConsultas)
        Me.Name = "FrmClasificacionArtxMov"
        Me.Text = "FrmMaxMin"
        Me.TabPage1.ResumeLayout(False)
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSTab.ResumeLayout(False)
        Me.FrameConsultas.ResumeLayout(False)
        Me.FrameConsultas.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents BtnExportarAExcel As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents CmbSucursal As System.Windows.Forms.ComboBox
    Private WithEvents CmdSalir As System.Windows.Forms.Button
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents CboOrden As System.Windows.Forms.ComboBox
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents SSTab As System.Windows.Forms.TabControl
    Private WithEvents CmdRefrescar As System.Windows.Forms.Button
    Friend WithEvents FrameConsultas As System.Windows.Forms.GroupBox
    Friend WithEvents Reporte As CrystalDecisions.CrystalReports.Engine.ReportDocument
    Friend WithEvents Grid As System.Windows.Forms.DataGridView
    Friend WithEvents COLTIPO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents COLCLAVE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColCLASIFICACION As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColID_SUCURSAL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColARANCEL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColARTICULO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColNOMBRE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDIVISION As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDEPTO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColFAMILIA As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColUNIDADVTA As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColEXISTENCIA As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColCOSTO_MN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColCOSTO_USD As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColULT_COSTO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColCOSTO_PROM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_NUM_FACT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColUNI_FACT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColNUM_DEVO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_UNI_DEVO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColNUM_CANC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColUNI_CANC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColULT_ENT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColFEC_ENT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColULT_FAC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColFEC_FAC As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
