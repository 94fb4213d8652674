<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAnalisisMasivoFacturas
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
        components = New System.ComponentModel.Container()
        PanelSuperior = New Panel()
        btnCargarXml = New Button()
        btnCargarCarpeta = New Button()
        btnLimpiar = New Button()
        btnExportar = New Button()
        chkSubcarpetas = New CheckBox()
        lblBuscar = New Label()
        txtBuscar = New TextBox()
        lblHint = New Label()
        Split1 = New SplitContainer()
        dgvFacturas = New DataGridView()
        tabDetalle = New TabControl()
        tpConceptos = New TabPage()
        dgvConceptos = New DataGridView()
        tpProveedores = New TabPage()
        dgvProveedores = New DataGridView()
        tpErrores = New TabPage()
        dgvErrores = New DataGridView()
        StatusStrip1 = New StatusStrip()
        tslFacturas = New ToolStripStatusLabel()
        tslSubtotal = New ToolStripStatusLabel()
        tslIVA = New ToolStripStatusLabel()
        tslRetenidos = New ToolStripStatusLabel()
        tslTotal = New ToolStripStatusLabel()
        tslAvisos = New ToolStripStatusLabel()
        cmsFacturas = New ContextMenuStrip(components)
        mnuVerPdf = New ToolStripMenuItem()
        mnuAbrirXml = New ToolStripMenuItem()
        mnuAbrirCarpeta = New ToolStripMenuItem()
        mnuCopiarUuid = New ToolStripMenuItem()
        ofdXml = New OpenFileDialog()
        fbdCarpeta = New FolderBrowserDialog()
        sfdExcel = New SaveFileDialog()
        PanelSuperior.SuspendLayout()
        CType(Split1, ComponentModel.ISupportInitialize).BeginInit()
        Split1.Panel1.SuspendLayout()
        Split1.Panel2.SuspendLayout()
        Split1.SuspendLayout()
        CType(dgvFacturas, ComponentModel.ISupportInitialize).BeginInit()
        tabDetalle.SuspendLayout()
        tpConceptos.SuspendLayout()
        CType(dgvConceptos, ComponentModel.ISupportInitialize).BeginInit()
        tpProveedores.SuspendLayout()
        CType(dgvProveedores, ComponentModel.ISupportInitialize).BeginInit()
        tpErrores.SuspendLayout()
        CType(dgvErrores, ComponentModel.ISupportInitialize).BeginInit()
        StatusStrip1.SuspendLayout()
        cmsFacturas.SuspendLayout()
        SuspendLayout()
        ' 
        ' PanelSuperior
        ' 
        PanelSuperior.BackColor = Color.White
        PanelSuperior.Controls.Add(btnCargarXml)
        PanelSuperior.Controls.Add(btnCargarCarpeta)
        PanelSuperior.Controls.Add(btnLimpiar)
        PanelSuperior.Controls.Add(btnExportar)
        PanelSuperior.Controls.Add(chkSubcarpetas)
        PanelSuperior.Controls.Add(lblBuscar)
        PanelSuperior.Controls.Add(txtBuscar)
        PanelSuperior.Controls.Add(lblHint)
        PanelSuperior.Dock = DockStyle.Top
        PanelSuperior.Location = New Point(0, 0)
        PanelSuperior.Name = "PanelSuperior"
        PanelSuperior.Size = New Size(1364, 68)
        PanelSuperior.TabIndex = 0
        ' 
        ' btnCargarXml
        ' 
        btnCargarXml.BackColor = Color.FromArgb(CByte(64), CByte(0), CByte(64))
        btnCargarXml.FlatAppearance.BorderSize = 0
        btnCargarXml.FlatStyle = FlatStyle.Flat
        btnCargarXml.Font = New Font("Tahoma", 9.75F, FontStyle.Bold)
        btnCargarXml.ForeColor = Color.White
        btnCargarXml.Location = New Point(10, 10)
        btnCargarXml.Name = "btnCargarXml"
        btnCargarXml.Size = New Size(150, 48)
        btnCargarXml.TabIndex = 0
        btnCargarXml.Text = "Cargar XMLs..."
        btnCargarXml.UseVisualStyleBackColor = False
        ' 
        ' btnCargarCarpeta
        ' 
        btnCargarCarpeta.BackColor = Color.FromArgb(CByte(64), CByte(0), CByte(64))
        btnCargarCarpeta.FlatAppearance.BorderSize = 0
        btnCargarCarpeta.FlatStyle = FlatStyle.Flat
        btnCargarCarpeta.Font = New Font("Tahoma", 9.75F, FontStyle.Bold)
        btnCargarCarpeta.ForeColor = Color.White
        btnCargarCarpeta.Location = New Point(166, 10)
        btnCargarCarpeta.Name = "btnCargarCarpeta"
        btnCargarCarpeta.Size = New Size(150, 48)
        btnCargarCarpeta.TabIndex = 1
        btnCargarCarpeta.Text = "Cargar Carpeta..."
        btnCargarCarpeta.UseVisualStyleBackColor = False
        ' 
        ' btnLimpiar
        ' 
        btnLimpiar.FlatAppearance.BorderColor = Color.FromArgb(CByte(64), CByte(0), CByte(64))
        btnLimpiar.FlatStyle = FlatStyle.Flat
        btnLimpiar.Font = New Font("Tahoma", 9.75F)
        btnLimpiar.ForeColor = Color.FromArgb(CByte(64), CByte(0), CByte(64))
        btnLimpiar.Location = New Point(322, 10)
        btnLimpiar.Name = "btnLimpiar"
        btnLimpiar.Size = New Size(100, 48)
        btnLimpiar.TabIndex = 2
        btnLimpiar.Text = "Limpiar"
        btnLimpiar.UseVisualStyleBackColor = True
        ' 
        ' btnExportar
        ' 
        btnExportar.FlatAppearance.BorderColor = Color.FromArgb(CByte(0), CByte(120), CByte(60))
        btnExportar.FlatStyle = FlatStyle.Flat
        btnExportar.Font = New Font("Tahoma", 9.75F)
        btnExportar.ForeColor = Color.FromArgb(CByte(0), CByte(120), CByte(60))
        btnExportar.Location = New Point(428, 10)
        btnExportar.Name = "btnExportar"
        btnExportar.Size = New Size(140, 48)
        btnExportar.TabIndex = 3
        btnExportar.Text = "Exportar a Excel"
        btnExportar.UseVisualStyleBackColor = True
        ' 
        ' chkSubcarpetas
        ' 
        chkSubcarpetas.AutoSize = True
        chkSubcarpetas.Font = New Font("Tahoma", 8.25F)
        chkSubcarpetas.Location = New Point(584, 10)
        chkSubcarpetas.Name = "chkSubcarpetas"
        chkSubcarpetas.Size = New Size(124, 17)
        chkSubcarpetas.TabIndex = 4
        chkSubcarpetas.Text = "Incluir subcarpetas"
        chkSubcarpetas.UseVisualStyleBackColor = True
        ' 
        ' lblBuscar
        ' 
        lblBuscar.AutoSize = True
        lblBuscar.Font = New Font("Tahoma", 9F)
        lblBuscar.Location = New Point(582, 38)
        lblBuscar.Name = "lblBuscar"
        lblBuscar.Size = New Size(48, 14)
        lblBuscar.TabIndex = 5
        lblBuscar.Text = "Buscar:"
        ' 
        ' txtBuscar
        ' 
        txtBuscar.Font = New Font("Tahoma", 9F)
        txtBuscar.Location = New Point(636, 34)
        txtBuscar.Name = "txtBuscar"
        txtBuscar.Size = New Size(260, 22)
        txtBuscar.TabIndex = 6
        ' 
        ' lblHint
        ' 
        lblHint.AutoSize = True
        lblHint.Font = New Font("Tahoma", 8.25F, FontStyle.Italic)
        lblHint.ForeColor = Color.Gray
        lblHint.Location = New Point(914, 26)
        lblHint.Name = "lblHint"
        lblHint.Size = New Size(330, 13)
        lblHint.TabIndex = 7
        lblHint.Text = "También puedes arrastrar y soltar archivos XML, ZIP o carpetas aquí"
        ' 
        ' Split1
        ' 
        Split1.Dock = DockStyle.Fill
        Split1.Location = New Point(0, 68)
        Split1.Name = "Split1"
        Split1.Orientation = Orientation.Horizontal
        ' 
        ' Split1.Panel1
        ' 
        Split1.Panel1.Controls.Add(dgvFacturas)
        ' 
        ' Split1.Panel2
        ' 
        Split1.Panel2.Controls.Add(tabDetalle)
        Split1.Size = New Size(1364, 654)
        Split1.SplitterDistance = 400
        Split1.TabIndex = 1
        ' 
        ' dgvFacturas
        ' 
        dgvFacturas.AllowUserToAddRows = False
        dgvFacturas.AllowUserToDeleteRows = False
        dgvFacturas.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        dgvFacturas.ContextMenuStrip = cmsFacturas
        dgvFacturas.Dock = DockStyle.Fill
        dgvFacturas.Location = New Point(0, 0)
        dgvFacturas.Name = "dgvFacturas"
        dgvFacturas.ReadOnly = True
        dgvFacturas.RowHeadersVisible = False
        dgvFacturas.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgvFacturas.Size = New Size(1364, 400)
        dgvFacturas.TabIndex = 0
        ' 
        ' tabDetalle
        ' 
        tabDetalle.Controls.Add(tpConceptos)
        tabDetalle.Controls.Add(tpProveedores)
        tabDetalle.Controls.Add(tpErrores)
        tabDetalle.Dock = DockStyle.Fill
        tabDetalle.Font = New Font("Tahoma", 9F)
        tabDetalle.Location = New Point(0, 0)
        tabDetalle.Name = "tabDetalle"
        tabDetalle.SelectedIndex = 0
        tabDetalle.Size = New Size(1364, 250)
        tabDetalle.TabIndex = 0
        ' 
        ' tpConceptos
        ' 
        tpConceptos.Controls.Add(dgvConceptos)
        tpConceptos.Location = New Point(4, 23)
        tpConceptos.Name = "tpConceptos"
        tpConceptos.Padding = New Padding(3)
        tpConceptos.Size = New Size(1356, 223)
        tpConceptos.TabIndex = 0
        tpConceptos.Text = "Conceptos de la factura seleccionada"
        tpConceptos.UseVisualStyleBackColor = True
        ' 
        ' dgvConceptos
        ' 
        dgvConceptos.AllowUserToAddRows = False
        dgvConceptos.AllowUserToDeleteRows = False
        dgvConceptos.Dock = DockStyle.Fill
        dgvConceptos.Location = New Point(3, 3)
        dgvConceptos.Name = "dgvConceptos"
        dgvConceptos.ReadOnly = True
        dgvConceptos.RowHeadersVisible = False
        dgvConceptos.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgvConceptos.Size = New Size(1350, 217)
        dgvConceptos.TabIndex = 0
        ' 
        ' tpProveedores
        ' 
        tpProveedores.Controls.Add(dgvProveedores)
        tpProveedores.Location = New Point(4, 23)
        tpProveedores.Name = "tpProveedores"
        tpProveedores.Padding = New Padding(3)
        tpProveedores.Size = New Size(1356, 223)
        tpProveedores.TabIndex = 1
        tpProveedores.Text = "Totales por proveedor"
        tpProveedores.UseVisualStyleBackColor = True
        ' 
        ' dgvProveedores
        ' 
        dgvProveedores.AllowUserToAddRows = False
        dgvProveedores.AllowUserToDeleteRows = False
        dgvProveedores.Dock = DockStyle.Fill
        dgvProveedores.Location = New Point(3, 3)
        dgvProveedores.Name = "dgvProveedores"
        dgvProveedores.ReadOnly = True
        dgvProveedores.RowHeadersVisible = False
        dgvProveedores.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgvProveedores.Size = New Size(1350, 217)
        dgvProveedores.TabIndex = 0
        ' 
        ' tpErrores
        ' 
        tpErrores.Controls.Add(dgvErrores)
        tpErrores.Location = New Point(4, 23)
        tpErrores.Name = "tpErrores"
        tpErrores.Padding = New Padding(3)
        tpErrores.Size = New Size(1356, 223)
        tpErrores.TabIndex = 2
        tpErrores.Text = "Errores y avisos"
        tpErrores.UseVisualStyleBackColor = True
        ' 
        ' dgvErrores
        ' 
        dgvErrores.AllowUserToAddRows = False
        dgvErrores.AllowUserToDeleteRows = False
        dgvErrores.Dock = DockStyle.Fill
        dgvErrores.Location = New Point(3, 3)
        dgvErrores.Name = "dgvErrores"
        dgvErrores.ReadOnly = True
        dgvErrores.RowHeadersVisible = False
        dgvErrores.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgvErrores.Size = New Size(1350, 217)
        dgvErrores.TabIndex = 0
        ' 
        ' StatusStrip1
        ' 
        StatusStrip1.Font = New Font("Tahoma", 9F)
        StatusStrip1.Items.AddRange(New ToolStripItem() {tslFacturas, tslSubtotal, tslIVA, tslRetenidos, tslTotal, tslAvisos})
        StatusStrip1.Location = New Point(0, 722)
        StatusStrip1.Name = "StatusStrip1"
        StatusStrip1.Size = New Size(1364, 22)
        StatusStrip1.TabIndex = 2
        ' 
        ' tslFacturas
        ' 
        tslFacturas.Font = New Font("Tahoma", 9F, FontStyle.Bold)
        tslFacturas.Name = "tslFacturas"
        tslFacturas.Size = New Size(70, 17)
        tslFacturas.Text = "Facturas: 0"
        ' 
        ' tslSubtotal
        ' 
        tslSubtotal.BorderSides = ToolStripStatusLabelBorderSides.Left
        tslSubtotal.Name = "tslSubtotal"
        tslSubtotal.Size = New Size(80, 17)
        tslSubtotal.Text = "Subtotal: $0.00"
        ' 
        ' tslIVA
        ' 
        tslIVA.BorderSides = ToolStripStatusLabelBorderSides.Left
        tslIVA.Name = "tslIVA"
        tslIVA.Size = New Size(60, 17)
        tslIVA.Text = "IVA: $0.00"
        ' 
        ' tslRetenidos
        ' 
        tslRetenidos.BorderSides = ToolStripStatusLabelBorderSides.Left
        tslRetenidos.Name = "tslRetenidos"
        tslRetenidos.Size = New Size(90, 17)
        tslRetenidos.Text = "Retenidos: $0.00"
        ' 
        ' tslTotal
        ' 
        tslTotal.BorderSides = ToolStripStatusLabelBorderSides.Left
        tslTotal.Font = New Font("Tahoma", 9F, FontStyle.Bold)
        tslTotal.Name = "tslTotal"
        tslTotal.Size = New Size(70, 17)
        tslTotal.Text = "Total: $0.00"
        ' 
        ' tslAvisos
        ' 
        tslAvisos.BorderSides = ToolStripStatusLabelBorderSides.Left
        tslAvisos.ForeColor = Color.Firebrick
        tslAvisos.Name = "tslAvisos"
        tslAvisos.Size = New Size(0, 17)
        ' 
        ' cmsFacturas
        ' 
        cmsFacturas.Items.AddRange(New ToolStripItem() {mnuVerPdf, mnuAbrirXml, mnuAbrirCarpeta, mnuCopiarUuid})
        cmsFacturas.Name = "cmsFacturas"
        cmsFacturas.Size = New Size(220, 92)
        ' 
        ' mnuVerPdf
        ' 
        mnuVerPdf.Name = "mnuVerPdf"
        mnuVerPdf.Size = New Size(219, 22)
        mnuVerPdf.Text = "Ver PDF"
        ' 
        ' mnuAbrirXml
        ' 
        mnuAbrirXml.Name = "mnuAbrirXml"
        mnuAbrirXml.Size = New Size(219, 22)
        mnuAbrirXml.Text = "Abrir XML"
        ' 
        ' mnuAbrirCarpeta
        ' 
        mnuAbrirCarpeta.Name = "mnuAbrirCarpeta"
        mnuAbrirCarpeta.Size = New Size(219, 22)
        mnuAbrirCarpeta.Text = "Abrir carpeta contenedora"
        ' 
        ' mnuCopiarUuid
        ' 
        mnuCopiarUuid.Name = "mnuCopiarUuid"
        mnuCopiarUuid.Size = New Size(219, 22)
        mnuCopiarUuid.Text = "Copiar UUID"
        ' 
        ' ofdXml
        ' 
        ofdXml.Filter = "Facturas XML o ZIP|*.xml;*.zip|Archivos XML|*.xml|Archivos ZIP|*.zip"
        ofdXml.Multiselect = True
        ofdXml.Title = "Selecciona las facturas XML"
        ' 
        ' sfdExcel
        ' 
        sfdExcel.Filter = "Libro de Excel|*.xlsx"
        sfdExcel.Title = "Guardar análisis como"
        ' 
        ' FrmAnalisisMasivoFacturas
        ' 
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(1364, 744)
        Controls.Add(Split1)
        Controls.Add(PanelSuperior)
        Controls.Add(StatusStrip1)
        Font = New Font("Tahoma", 8.25F)
        Name = "FrmAnalisisMasivoFacturas"
        StartPosition = FormStartPosition.CenterScreen
        Text = "Análisis Masivo de Facturas (CFDI)"
        PanelSuperior.ResumeLayout(False)
        PanelSuperior.PerformLayout()
        Split1.Panel1.ResumeLayout(False)
        Split1.Panel2.ResumeLayout(False)
        CType(Split1, ComponentModel.ISupportInitialize).EndInit()
        Split1.ResumeLayout(False)
        CType(dgvFacturas, ComponentModel.ISupportInitialize).EndInit()
        tabDetalle.ResumeLayout(False)
        tpConceptos.ResumeLayout(False)
        CType(dgvConceptos, ComponentModel.ISupportInitialize).EndInit()
        tpProveedores.ResumeLayout(False)
        CType(dgvProveedores, ComponentModel.ISupportInitialize).EndInit()
        tpErrores.ResumeLayout(False)
        CType(dgvErrores, ComponentModel.ISupportInitialize).EndInit()
        StatusStrip1.ResumeLayout(False)
        StatusStrip1.PerformLayout()
        cmsFacturas.ResumeLayout(False)
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents PanelSuperior As Panel
    Friend WithEvents btnCargarXml As Button
    Friend WithEvents btnCargarCarpeta As Button
    Friend WithEvents btnLimpiar As Button
    Friend WithEvents btnExportar As Button
    Friend WithEvents chkSubcarpetas As CheckBox
    Friend WithEvents lblBuscar As Label
    Friend WithEvents txtBuscar As TextBox
    Friend WithEvents lblHint As Label
    Friend WithEvents Split1 As SplitContainer
    Friend WithEvents dgvFacturas As DataGridView
    Friend WithEvents tabDetalle As TabControl
    Friend WithEvents tpConceptos As TabPage
    Friend WithEvents dgvConceptos As DataGridView
    Friend WithEvents tpProveedores As TabPage
    Friend WithEvents dgvProveedores As DataGridView
    Friend WithEvents tpErrores As TabPage
    Friend WithEvents dgvErrores As DataGridView
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents tslFacturas As ToolStripStatusLabel
    Friend WithEvents tslSubtotal As ToolStripStatusLabel
    Friend WithEvents tslIVA As ToolStripStatusLabel
    Friend WithEvents tslRetenidos As ToolStripStatusLabel
    Friend WithEvents tslTotal As ToolStripStatusLabel
    Friend WithEvents tslAvisos As ToolStripStatusLabel
    Friend WithEvents cmsFacturas As ContextMenuStrip
    Friend WithEvents mnuVerPdf As ToolStripMenuItem
    Friend WithEvents mnuAbrirXml As ToolStripMenuItem
    Friend WithEvents mnuAbrirCarpeta As ToolStripMenuItem
    Friend WithEvents mnuCopiarUuid As ToolStripMenuItem
    Friend WithEvents ofdXml As OpenFileDialog
    Friend WithEvents fbdCarpeta As FolderBrowserDialog
    Friend WithEvents sfdExcel As SaveFileDialog
End Class
