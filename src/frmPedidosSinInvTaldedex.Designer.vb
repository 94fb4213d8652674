Partial Class frmPedidosSinInvTaldedex
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Reporte = New CrystalDecisions.CrystalReports.Engine.ReportDocument()
        Me.FrameOpciones = New System.Windows.Forms.GroupBox()
        Me.CmdNuevo = New System.Windows.Forms.Button()
        Me.CmdModificar = New System.Windows.Forms.Button()
        Me.CmdConsultar = New System.Windows.Forms.Button()
        Me.CmdCancelar = New System.Windows.Forms.Button()
        Me.CmdActualizar = New System.Windows.Forms.Button()
        Me.CmdAceptar = New System.Windows.Forms.Button()
        Me.CmdCancela = New System.Windows.Forms.Button()
        Me.CmdSalir = New System.Windows.Forms.Button()
        Me.SSTab = New System.Windows.Forms.TabControl()
        Me.TabIndice = New System.Windows.Forms.TabPage()
        Me.TabPedidos = New System.Windows.Forms.TabPage()
        Me.TabArticulos = New System.Windows.Forms.TabPage()
        Me.TabAlmacen = New System.Windows.Forms.TabPage()
        Me.FrameConsultas = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CboEstatusConsulta = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CboEstatusAutorizacionConsulta = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CboSucursalConsulta = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CboLimiteComprasConsulta = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CboDepartamentoConsulta = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.DpFechaIni = New System.Windows.Forms.DateTimePicker()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.DpFechaFin = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtProveedor = New System.Windows.Forms.TextBox()
        Me.cmdBuscaProvConsulta = New System.Windows.Forms.Button()
        Me.txtProveedorConsulta = New System.Windows.Forms.TextBox()
        Me.CboTipoProv = New System.Windows.Forms.ComboBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.CboCompradorConsulta = New System.Windows.Forms.ComboBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.CboSolicitaPedidoConsulta = New System.Windows.Forms.ComboBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.CboConsultaPedidoCheque = New System.Windows.Forms.ComboBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.TxtFiltro = New System.Windows.Forms.TextBox()
        Me.CmdRefrescar = New System.Windows.Forms.Button()
        Me.CmdReporte = New System.Windows.Forms.Button()
        Me.BtnReporteDetallado = New System.Windows.Forms.Button()
        Me.BtnReporteResumido = New System.Windows.Forms.Button()
        Me.Barra = New System.Windows.Forms.ProgressBar()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Grid = New System.Windows.Forms.DataGridView()
        Me.ColAccion = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.ColAutorizado = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.ColEstatusImp = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.ColPedido = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColId_Autorizacion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColSucursal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Limite_De_Compra = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColFecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTipo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTipoDocto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColDepartamento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColEstatus = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColProveedor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColNombreProveedor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColRfc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Comprador = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColArticulos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCantidad = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColSubtotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColImpuestos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Comentarios = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColSolicita = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColFum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColUsuario = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Fra_Pedidos = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TxtPedido = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TxtFolio = New System.Windows.Forms.TextBox()
        Me.TxtAutoNumSuc = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.DpFecha = New System.Windows.Forms.DateTimePicker()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.CmbSucursal = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.CmbLimiteCompras = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.CmbTipo = New System.Windows.Forms.ComboBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.CmbTipoDocto = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.CmbDepartamento = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TxtCodProveedor = New System.Windows.Forms.TextBox()
        Me.BtnBuscaProv = New System.Windows.Forms.Button()
        Me.TxtNomProveedor = New System.Windows.Forms.TextBox()
        Me.CboTipoProvAcr = New System.Windows.Forms.ComboBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.TxtIdCliente = New System.Windows.Forms.TextBox()
        Me.BtnBuscaCli = New System.Windows.Forms.Button()
        Me.TxtNomCliente = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.CmbComprador = New System.Windows.Forms.ComboBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.CmbSolicitaPedido = New System.Windows.Forms.ComboBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.TxtConcepto = New System.Windows.Forms.TextBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.txtComentarios = New System.Windows.Forms.TextBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.TxtEstatus = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.CmbMoneda = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txt_Referencia = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txt_GUIA = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txt_Pedimento = New System.Windows.Forms.TextBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.txtUsuario = New System.Windows.Forms.TextBox()
        Me.txtFum = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GridArti = New System.Windows.Forms.DataGridView()
        Me.Ren = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Descripcion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Almacen2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Ped = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCosto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColIva = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Neto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Rec = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Pen = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Descto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FrameAccionesArticulos = New System.Windows.Forms.GroupBox()
        Me.CmdAgregaArticulos = New System.Windows.Forms.Button()
        Me.CmdModificaArticulos = New System.Windows.Forms.Button()
        Me.CmdQuitaArticulos = New System.Windows.Forms.Button()
        Me.CmdConsultaArticulos = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.GridSucursales = New System.Windows.Forms.DataGridView()
        Me.Almacen1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Pendiente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Articulos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cantidad1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CostoBruto1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CostoNeto1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.TxtArtPed = New System.Windows.Forms.TextBox()
        Me.TxtCantPed = New System.Windows.Forms.TextBox()
        Me.TxtCostoPed = New System.Windows.Forms.TextBox()
        Me.TxtNetoPed = New System.Windows.Forms.TextBox()
        Me.TxtArtRec = New System.Windows.Forms.TextBox()
        Me.TxtCantRec = New System.Windows.Forms.TextBox()
        Me.TxtCostoRec = New System.Windows.Forms.TextBox()
        Me.TxtNetoRec = New System.Windows.Forms.TextBox()
        Me.FrameOpciones.SuspendLayout()
        Me.SSTab.SuspendLayout()
        Me.TabIndice.SuspendLayout()
        Me.TabPedidos.SuspendLayout()
        Me.TabArticulos.SuspendLayout()
        Me.TabAlmacen.SuspendLayout()
        Me.FrameConsultas.SuspendLayout()
        Me.Fra_Pedidos.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.FrameAccionesArticulos.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridArti, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridSucursales, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FrameOpciones
        '
        Me.FrameOpciones.Controls.Add(Me.CmdNuevo)
        Me.FrameOpciones.Controls.Add(Me.CmdModificar)
        Me.FrameOpciones.Controls.Add(Me.CmdConsultar)
        Me.FrameOpciones.Controls.Add(Me.CmdCancelar)
        Me.FrameOpciones.Controls.Add(Me.CmdActualizar)
        Me.FrameOpciones.Controls.Add(Me.CmdAceptar)
        Me.FrameOpciones.Controls.Add(Me.CmdCancela)
        Me.FrameOpciones.Controls.Add(Me.CmdSalir)
        Me.FrameOpciones.Location = New System.Drawing.Point(8, 2)
        Me.FrameOpciones.Name = "FrameOpciones"
        Me.FrameOpciones.Size = New System.Drawing.Size(1164, 50)
        '
        'CmdNuevo
        '
        Me.CmdNuevo.Location = New System.Drawing.Point(8, 14)
        Me.CmdNuevo.Name = "CmdNuevo"
        Me.CmdNuevo.Size = New System.Drawing.Size(106, 28)
        Me.CmdNuevo.Text = "Nuevo"
        '
        'CmdModificar
        '
        Me.CmdModificar.Location = New System.Drawing.Point(120, 14)
        Me.CmdModificar.Name = "CmdModificar"
        Me.CmdModificar.Size = New System.Drawing.Size(106, 28)
        Me.CmdModificar.Text = "Modificar"
        '
        'CmdConsultar
        '
        Me.CmdConsultar.Location = New System.Drawing.Point(232, 14)
        Me.CmdConsultar.Name = "CmdConsultar"
        Me.CmdConsultar.Size = New System.Drawing.Size(106, 28)
        Me.CmdConsultar.Text = "Consultar"
        '
        'CmdCancelar
        '
        Me.CmdCancelar.Location = New System.Drawing.Point(344, 14)
        Me.CmdCancelar.Name = "CmdCancelar"
        Me.CmdCancelar.Size = New System.Drawing.Size(106, 28)
        Me.CmdCancelar.Text = "Cancelar Pedido"
        '
        'CmdActualizar
        '
        Me.CmdActualizar.Location = New System.Drawing.Point(456, 14)
        Me.CmdActualizar.Name = "CmdActualizar"
        Me.CmdActualizar.Size = New System.Drawing.Size(106, 28)
        Me.CmdActualizar.Text = "Actualizar"
        '
        'CmdAceptar
        '
        Me.CmdAceptar.Location = New System.Drawing.Point(568, 14)
        Me.CmdAceptar.Name = "CmdAceptar"
        Me.CmdAceptar.Size = New System.Drawing.Size(106, 28)
        Me.CmdAceptar.Text = "Aceptar"
        '
        'CmdCancela
        '
        Me.CmdCancela.Location = New System.Drawing.Point(680, 14)
        Me.CmdCancela.Name = "CmdCancela"
        Me.CmdCancela.Size = New System.Drawing.Size(106, 28)
        Me.CmdCancela.Text = "Cancelar"
        '
        'CmdSalir
        '
        Me.CmdSalir.Location = New System.Drawing.Point(1050, 14)
        Me.CmdSalir.Name = "CmdSalir"
        Me.CmdSalir.Size = New System.Drawing.Size(106, 28)
        Me.CmdSalir.Text = "Salir"
        '
        'SSTab
        '
        Me.SSTab.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabIndice, Me.TabPedidos, Me.TabArticulos, Me.TabAlmacen})
        Me.SSTab.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.SSTab.Location = New System.Drawing.Point(8, 56)
        Me.SSTab.Name = "SSTab"
        Me.SSTab.Size = New System.Drawing.Size(1164, 616)
        '
        'TabIndice
        '
        Me.TabIndice.Controls.Add(Me.FrameConsultas)
        Me.TabIndice.Controls.Add(Me.Grid)
        Me.TabIndice.Name = "TabIndice"
        Me.TabIndice.Text = "Pedidos"
        '
        'TabPedidos
        '
        Me.TabPedidos.Controls.Add(Me.Fra_Pedidos)
        Me.TabPedidos.Name = "TabPedidos"
        Me.TabPedidos.Text = "Encabezado"
        '
        'TabArticulos
        '
        Me.TabArticulos.Controls.Add(Me.GroupBox3)
        Me.TabArticulos.Controls.Add(Me.FrameAccionesArticulos)
        Me.TabArticulos.Name = "TabArticulos"
        Me.TabArticulos.Text = "Artículos"
        '
        'TabAlmacen
        '
        Me.TabAlmacen.Controls.Add(Me.GroupBox5)
        Me.TabAlmacen.Controls.Add(Me.GroupBox1)
        Me.TabAlmacen.Name = "TabAlmacen"
        Me.TabAlmacen.Text = "Sucursales"
        '
        'FrameConsultas
        '
        Me.FrameConsultas.Controls.Add(Me.Label2)
        Me.FrameConsultas.Controls.Add(Me.CboEstatusConsulta)
        Me.FrameConsultas.Controls.Add(Me.Label3)
        Me.FrameConsultas.Controls.Add(Me.CboEstatusAutorizacionConsulta)
        Me.FrameConsultas.Controls.Add(Me.Label4)
        Me.FrameConsultas.Controls.Add(Me.CboSucursalConsulta)
        Me.FrameConsultas.Controls.Add(Me.Label5)
        Me.FrameConsultas.Controls.Add(Me.CboLimiteComprasConsulta)
        Me.FrameConsultas.Controls.Add(Me.Label6)
        Me.FrameConsultas.Controls.Add(Me.CboDepartamentoConsulta)
        Me.FrameConsultas.Controls.Add(Me.Label8)
        Me.FrameConsultas.Controls.Add(Me.DpFechaIni)
        Me.FrameConsultas.Controls.Add(Me.Label9)
        Me.FrameConsultas.Controls.Add(Me.DpFechaFin)
        Me.FrameConsultas.Controls.Add(Me.Label1)
        Me.FrameConsultas.Controls.Add(Me.txtProveedor)
        Me.FrameConsultas.Controls.Add(Me.cmdBuscaProvConsulta)
        Me.FrameConsultas.Controls.Add(Me.txtProveedorConsulta)
        Me.FrameConsultas.Controls.Add(Me.CboTipoProv)
        Me.FrameConsultas.Controls.Add(Me.Label30)
        Me.FrameConsultas.Controls.Add(Me.CboCompradorConsulta)
        Me.FrameConsultas.Controls.Add(Me.Label44)
        Me.FrameConsultas.Controls.Add(Me.CboSolicitaPedidoConsulta)
        Me.FrameConsultas.Controls.Add(Me.Label33)
        Me.FrameConsultas.Controls.Add(Me.CboConsultaPedidoCheque)
        Me.FrameConsultas.Controls.Add(Me.Label45)
        Me.FrameConsultas.Controls.Add(Me.TxtFiltro)
        Me.FrameConsultas.Controls.Add(Me.CmdRefrescar)
        Me.FrameConsultas.Controls.Add(Me.CmdReporte)
        Me.FrameConsultas.Controls.Add(Me.BtnReporteDetallado)
        Me.FrameConsultas.Controls.Add(Me.BtnReporteResumido)
        Me.FrameConsultas.Controls.Add(Me.Barra)
        Me.FrameConsultas.Controls.Add(Me.TextBox1)
        Me.FrameConsultas.Controls.Add(Me.Button1)
        Me.FrameConsultas.Controls.Add(Me.TextBox2)
        Me.FrameConsultas.Location = New System.Drawing.Point(6, 4)
        Me.FrameConsultas.Name = "FrameConsultas"
        Me.FrameConsultas.Size = New System.Drawing.Size(1144, 112)
        Me.FrameConsultas.Text = "Consultas"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Estatus"
        '
        'CboEstatusConsulta
        '
        Me.CboEstatusConsulta.Items.AddRange(New Object() {"TODAS", "CAPTURA", "ACTUALIZAD", "CANCELADO", "CANCPOS"})
        Me.CboEstatusConsulta.Location = New System.Drawing.Point(68, 18)
        Me.CboEstatusConsulta.Name = "CboEstatusConsulta"
        Me.CboEstatusConsulta.Size = New System.Drawing.Size(110, 21)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(188, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Autorizado"
        '
        'CboEstatusAutorizacionConsulta
        '
        Me.CboEstatusAutorizacionConsulta.Items.AddRange(New Object() {"TODAS", "PENDIENTE", "SI", "NO"})
        Me.CboEstatusAutorizacionConsulta.Location = New System.Drawing.Point(248, 18)
        Me.CboEstatusAutorizacionConsulta.Name = "CboEstatusAutorizacionConsulta"
        Me.CboEstatusAutorizacionConsulta.Size = New System.Drawing.Size(100, 21)
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(358, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Sucursal"
        '
        'CboSucursalConsulta
        '
        Me.CboSucursalConsulta.Location = New System.Drawing.Point(418, 18)
        Me.CboSucursalConsulta.Name = "CboSucursalConsulta"
        Me.CboSucursalConsulta.Size = New System.Drawing.Size(80, 21)
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(508, 22)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Límite"
        '
        'CboLimiteComprasConsulta
        '
        Me.CboLimiteComprasConsulta.Items.AddRange(New Object() {"TODAS"})
        Me.CboLimiteComprasConsulta.Location = New System.Drawing.Point(568, 18)
        Me.CboLimiteComprasConsulta.Name = "CboLimiteComprasConsulta"
        Me.CboLimiteComprasConsulta.Size = New System.Drawing.Size(120, 21)
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(698, 22)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Depto"
        '
        'CboDepartamentoConsulta
        '
        Me.CboDepartamentoConsulta.Items.AddRange(New Object() {"TODOS", "GASTOS"})
        Me.CboDepartamentoConsulta.Location = New System.Drawing.Point(758, 18)
        Me.CboDepartamentoConsulta.Name = "CboDepartamentoConsulta"
        Me.CboDepartamentoConsulta.Size = New System.Drawing.Size(100, 21)
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(870, 22)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Del"
        '
        'DpFechaIni
        '
        Me.DpFechaIni.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DpFechaIni.Location = New System.Drawing.Point(900, 18)
        Me.DpFechaIni.Name = "DpFechaIni"
        Me.DpFechaIni.Size = New System.Drawing.Size(100, 20)
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(1010, 22)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "Al"
        '
        'DpFechaFin
        '
        Me.DpFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DpFechaFin.Location = New System.Drawing.Point(1034, 18)
        Me.DpFechaFin.Name = "DpFechaFin"
        Me.DpFechaFin.Size = New System.Drawing.Size(100, 20)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Proveedor"
        '
        'txtProveedor
        '
        Me.txtProveedor.Location = New System.Drawing.Point(68, 48)
        Me.txtProveedor.Name = "txtProveedor"
        Me.txtProveedor.Size = New System.Drawing.Size(70, 20)
        '
        'cmdBuscaProvConsulta
        '
        Me.cmdBuscaProvConsulta.Location = New System.Drawing.Point(140, 47)
        Me.cmdBuscaProvConsulta.Name = "cmdBuscaProvConsulta"
        Me.cmdBuscaProvConsulta.Size = New System.Drawing.Size(26, 22)
        Me.cmdBuscaProvConsulta.Text = "..."
        '
        'txtProveedorConsulta
        '
        Me.txtProveedorConsulta.ReadOnly = True
        Me.txtProveedorConsulta.Location = New System.Drawing.Point(168, 48)
        Me.txtProveedorConsulta.Name = "txtProveedorConsulta"
        Me.txtProveedorConsulta.Size = New System.Drawing.Size(220, 20)
        '
        'CboTipoProv
        '
        Me.CboTipoProv.Items.AddRange(New Object() {"PROVEEDOR", "ACREEDOR"})
        Me.CboTipoProv.Location = New System.Drawing.Point(392, 48)
        Me.CboTipoProv.Name = "CboTipoProv"
        Me.CboTipoProv.Size = New System.Drawing.Size(100, 21)
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(500, 52)
        Me.Label30.Name = "Label30"
        Me.Label30.Text = "Comprador"
        '
        'CboCompradorConsulta
        '
        Me.CboCompradorConsulta.Items.AddRange(New Object() {"TODOS"})
        Me.CboCompradorConsulta.Location = New System.Drawing.Point(566, 48)
        Me.CboCompradorConsulta.Name = "CboCompradorConsulta"
        Me.CboCompradorConsulta.Size = New System.Drawing.Size(120, 21)
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(694, 52)
        Me.Label44.Name = "Label44"
        Me.Label44.Text = "Solicita"
        '
        'CboSolicitaPedidoConsulta
        '
        Me.CboSolicitaPedidoConsulta.Location = New System.Drawing.Point(746, 48)
        Me.CboSolicitaPedidoConsulta.Name = "CboSolicitaPedidoConsulta"
        Me.CboSolicitaPedidoConsulta.Size = New System.Drawing.Size(180, 21)
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(934, 52)
        Me.Label33.Name = "Label33"
        Me.Label33.Text = "Cheques"
        '
        'CboConsultaPedidoCheque
        '
        Me.CboConsultaPedidoCheque.Items.AddRange(New Object() {"TODOS", "PAGADAS", "SIN CHEQUE"})
        Me.CboConsultaPedidoCheque.Location = New System.Drawing.Point(994, 48)
        Me.CboConsultaPedidoCheque.Name = "CboConsultaPedidoCheque"
        Me.CboConsultaPedidoCheque.Size = New System.Drawing.Size(140, 21)
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(8, 84)
        Me.Label45.Name = "Label45"
        Me.Label45.Text = "Pedido"
        '
        'TxtFiltro
        '
        Me.TxtFiltro.Location = New System.Drawing.Point(68, 80)
        Me.TxtFiltro.Name = "TxtFiltro"
        Me.TxtFiltro.Size = New System.Drawing.Size(120, 20)
        '
        'CmdRefrescar
        '
        Me.CmdRefrescar.Location = New System.Drawing.Point(196, 77)
        Me.CmdRefrescar.Name = "CmdRefrescar"
        Me.CmdRefrescar.Size = New System.Drawing.Size(90, 26)
        Me.CmdRefrescar.Text = "Refrescar"
        '
        'CmdReporte
        '
        Me.CmdReporte.Location = New System.Drawing.Point(290, 77)
        Me.CmdReporte.Name = "CmdReporte"
        Me.CmdReporte.Size = New System.Drawing.Size(90, 26)
        Me.CmdReporte.Text = "Imprimir"
        '
        'BtnReporteDetallado
        '
        Me.BtnReporteDetallado.Location = New System.Drawing.Point(384, 77)
        Me.BtnReporteDetallado.Name = "BtnReporteDetallado"
        Me.BtnReporteDetallado.Size = New System.Drawing.Size(120, 26)
        Me.BtnReporteDetallado.Text = "Reporte Detallado"
        '
        'BtnReporteResumido
        '
        Me.BtnReporteResumido.Location = New System.Drawing.Point(508, 77)
        Me.BtnReporteResumido.Name = "BtnReporteResumido"
        Me.BtnReporteResumido.Size = New System.Drawing.Size(120, 26)
        Me.BtnReporteResumido.Text = "Reporte Resumido"
        '
        'Barra
        '
        Me.Barra.Location = New System.Drawing.Point(640, 80)
        Me.Barra.Name = "Barra"
        Me.Barra.Size = New System.Drawing.Size(494, 20)
        '
        'TextBox1
        '
        Me.TextBox1.Visible = False
        Me.TextBox1.Name = "TextBox1"
        '
        'Button1
        '
        Me.Button1.Visible = False
        Me.Button1.Name = "Button1"
        '
        'TextBox2
        '
        Me.TextBox2.Visible = False
        Me.TextBox2.Name = "TextBox2"
        '
        'Grid
        '
        Me.Grid.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Grid.AllowUserToAddRows = False
        Me.Grid.AllowUserToDeleteRows = False
        Me.Grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Grid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColAccion, Me.ColAutorizado, Me.ColEstatusImp, Me.ColPedido, Me.ColId_Autorizacion, Me.ColSucursal, Me.Limite_De_Compra, Me.ColFecha, Me.ColTipo, Me.ColTipoDocto, Me.ColDepartamento, Me.ColEstatus, Me.ColProveedor, Me.ColNombreProveedor, Me.ColRfc, Me.Comprador, Me.ColArticulos, Me.ColCantidad, Me.ColSubtotal, Me.ColImpuestos, Me.ColTotal, Me.Comentarios, Me.ColSolicita, Me.ColFum, Me.ColUsuario})
        Me.Grid.ReadOnly = True
        Me.Grid.Location = New System.Drawing.Point(6, 120)
        Me.Grid.Name = "Grid"
        Me.Grid.Size = New System.Drawing.Size(1144, 464)
        '
        'ColAccion
        '
        Me.ColAccion.HeaderText = "Acción"
        Me.ColAccion.Name = "ColAccion"
        '
        'ColAutorizado
        '
        Me.ColAutorizado.HeaderText = "Autorizado"
        Me.ColAutorizado.Name = "ColAutorizado"
        '
        'ColEstatusImp
        '
        Me.ColEstatusImp.HeaderText = "Impreso"
        Me.ColEstatusImp.Name = "ColEstatusImp"
        '
        'ColPedido
        '
        Me.ColPedido.HeaderText = "Pedido"
        Me.ColPedido.Name = "ColPedido"
        '
        'ColId_Autorizacion
        '
        Me.ColId_Autorizacion.HeaderText = "Autorización"
        Me.ColId_Autorizacion.Name = "ColId_Autorizacion"
        '
        'ColSucursal
        '
        Me.ColSucursal.HeaderText = "Sucursal"
        Me.ColSucursal.Name = "ColSucursal"
        '
        'Limite_De_Compra
        '
        Me.Limite_De_Compra.HeaderText = "Límite de Compra"
        Me.Limite_De_Compra.Name = "Limite_De_Compra"
        '
        'ColFecha
        '
        Me.ColFecha.HeaderText = "Fecha"
        Me.ColFecha.Name = "ColFecha"
        '
        'ColTipo
        '
        Me.ColTipo.HeaderText = "Tipo"
        Me.ColTipo.Name = "ColTipo"
        '
        'ColTipoDocto
        '
        Me.ColTipoDocto.HeaderText = "Tipo Docto"
        Me.ColTipoDocto.Name = "ColTipoDocto"
        '
        'ColDepartamento
        '
        Me.ColDepartamento.HeaderText = "Departamento"
        Me.ColDepartamento.Name = "ColDepartamento"
        '
        'ColEstatus
        '
        Me.ColEstatus.HeaderText = "Estatus"
        Me.ColEstatus.Name = "ColEstatus"
        '
        'ColProveedor
        '
        Me.ColProveedor.HeaderText = "Proveedor"
        Me.ColProveedor.Name = "ColProveedor"
        '
        'ColNombreProveedor
        '
        Me.ColNombreProveedor.HeaderText = "Nombre Proveedor"
        Me.ColNombreProveedor.Name = "ColNombreProveedor"
        '
        'ColRfc
        '
        Me.ColRfc.HeaderText = "RFC"
        Me.ColRfc.Name = "ColRfc"
        '
        'Comprador
        '
        Me.Comprador.HeaderText = "Comprador"
        Me.Comprador.Name = "Comprador"
        '
        'ColArticulos
        '
        Me.ColArticulos.HeaderText = "Artículos"
        Me.ColArticulos.Name = "ColArticulos"
        '
        'ColCantidad
        '
        Me.ColCantidad.HeaderText = "Cantidad"
        Me.ColCantidad.Name = "ColCantidad"
        '
        'ColSubtotal
        '
        Me.ColSubtotal.HeaderText = "Subtotal"
        Me.ColSubtotal.Name = "ColSubtotal"
        '
        'ColImpuestos
        '
        Me.ColImpuestos.HeaderText = "Impuestos"
        Me.ColImpuestos.Name = "ColImpuestos"
        '
        'ColTotal
        '
        Me.ColTotal.HeaderText = "Total"
        Me.ColTotal.Name = "ColTotal"
        '
        'Comentarios
        '
        Me.Comentarios.HeaderText = "Comentarios"
        Me.Comentarios.Name = "Comentarios"
        '
        'ColSolicita
        '
        Me.ColSolicita.HeaderText = "Solicita"
        Me.ColSolicita.Name = "ColSolicita"
        '
        'ColFum
        '
        Me.ColFum.HeaderText = "Fum"
        Me.ColFum.Name = "ColFum"
        '
        'ColUsuario
        '
        Me.ColUsuario.HeaderText = "Usuario"
        Me.ColUsuario.Name = "ColUsuario"
        '
        'Fra_Pedidos
        '
        Me.Fra_Pedidos.Controls.Add(Me.Label10)
        Me.Fra_Pedidos.Controls.Add(Me.TxtPedido)
        Me.Fra_Pedidos.Controls.Add(Me.Label11)
        Me.Fra_Pedidos.Controls.Add(Me.TxtFolio)
        Me.Fra_Pedidos.Controls.Add(Me.TxtAutoNumSuc)
        Me.Fra_Pedidos.Controls.Add(Me.Label13)
        Me.Fra_Pedidos.Controls.Add(Me.DpFecha)
        Me.Fra_Pedidos.Controls.Add(Me.Label14)
        Me.Fra_Pedidos.Controls.Add(Me.CmbSucursal)
        Me.Fra_Pedidos.Controls.Add(Me.Label16)
        Me.Fra_Pedidos.Controls.Add(Me.CmbLimiteCompras)
        Me.Fra_Pedidos.Controls.Add(Me.Label17)
        Me.Fra_Pedidos.Controls.Add(Me.CmbTipo)
        Me.Fra_Pedidos.Controls.Add(Me.Label27)
        Me.Fra_Pedidos.Controls.Add(Me.CmbTipoDocto)
        Me.Fra_Pedidos.Controls.Add(Me.Label21)
        Me.Fra_Pedidos.Controls.Add(Me.CmbDepartamento)
        Me.Fra_Pedidos.Controls.Add(Me.Label22)
        Me.Fra_Pedidos.Controls.Add(Me.TxtCodProveedor)
        Me.Fra_Pedidos.Controls.Add(Me.BtnBuscaProv)
        Me.Fra_Pedidos.Controls.Add(Me.TxtNomProveedor)
        Me.Fra_Pedidos.Controls.Add(Me.CboTipoProvAcr)
        Me.Fra_Pedidos.Controls.Add(Me.Label43)
        Me.Fra_Pedidos.Controls.Add(Me.TxtIdCliente)
        Me.Fra_Pedidos.Controls.Add(Me.BtnBuscaCli)
        Me.Fra_Pedidos.Controls.Add(Me.TxtNomCliente)
        Me.Fra_Pedidos.Controls.Add(Me.Label23)
        Me.Fra_Pedidos.Controls.Add(Me.CmbComprador)
        Me.Fra_Pedidos.Controls.Add(Me.Label26)
        Me.Fra_Pedidos.Controls.Add(Me.CmbSolicitaPedido)
        Me.Fra_Pedidos.Controls.Add(Me.Label49)
        Me.Fra_Pedidos.Controls.Add(Me.TxtConcepto)
        Me.Fra_Pedidos.Controls.Add(Me.Label50)
        Me.Fra_Pedidos.Controls.Add(Me.txtComentarios)
        Me.Fra_Pedidos.Controls.Add(Me.Label51)
        Me.Fra_Pedidos.Controls.Add(Me.TxtEstatus)
        Me.Fra_Pedidos.Controls.Add(Me.Label31)
        Me.Fra_Pedidos.Controls.Add(Me.CmbMoneda)
        Me.Fra_Pedidos.Controls.Add(Me.Label7)
        Me.Fra_Pedidos.Controls.Add(Me.txt_Referencia)
        Me.Fra_Pedidos.Controls.Add(Me.Label12)
        Me.Fra_Pedidos.Controls.Add(Me.txt_GUIA)
        Me.Fra_Pedidos.Controls.Add(Me.Label25)
        Me.Fra_Pedidos.Controls.Add(Me.txt_Pedimento)
        Me.Fra_Pedidos.Controls.Add(Me.Label59)
        Me.Fra_Pedidos.Controls.Add(Me.txtUsuario)
        Me.Fra_Pedidos.Controls.Add(Me.txtFum)
        Me.Fra_Pedidos.Location = New System.Drawing.Point(6, 4)
        Me.Fra_Pedidos.Name = "Fra_Pedidos"
        Me.Fra_Pedidos.Size = New System.Drawing.Size(1144, 452)
        Me.Fra_Pedidos.Text = "Pedido"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 28)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "Pedido"
        '
        'TxtPedido
        '
        Me.TxtPedido.ReadOnly = True
        Me.TxtPedido.Location = New System.Drawing.Point(120, 24)
        Me.TxtPedido.Name = "TxtPedido"
        Me.TxtPedido.Size = New System.Drawing.Size(120, 20)
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(12, 56)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "Folio / Núm. Suc."
        '
        'TxtFolio
        '
        Me.TxtFolio.ReadOnly = True
        Me.TxtFolio.Location = New System.Drawing.Point(120, 52)
        Me.TxtFolio.Name = "TxtFolio"
        Me.TxtFolio.Size = New System.Drawing.Size(80, 20)
        '
        'TxtAutoNumSuc
        '
        Me.TxtAutoNumSuc.ReadOnly = True
        Me.TxtAutoNumSuc.Location = New System.Drawing.Point(204, 52)
        Me.TxtAutoNumSuc.Name = "TxtAutoNumSuc"
        Me.TxtAutoNumSuc.Size = New System.Drawing.Size(80, 20)
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(12, 84)
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "Fecha"
        '
        'DpFecha
        '
        Me.DpFecha.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DpFecha.Location = New System.Drawing.Point(120, 80)
        Me.DpFecha.Name = "DpFecha"
        Me.DpFecha.Size = New System.Drawing.Size(120, 20)
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(12, 112)
        Me.Label14.Name = "Label14"
        Me.Label14.Text = "Sucursal"
        '
        'CmbSucursal
        '
        Me.CmbSucursal.Location = New System.Drawing.Point(120, 108)
        Me.CmbSucursal.Name = "CmbSucursal"
        Me.CmbSucursal.Size = New System.Drawing.Size(120, 21)
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(12, 140)
        Me.Label16.Name = "Label16"
        Me.Label16.Text = "Límite de Compra"
        '
        'CmbLimiteCompras
        '
        Me.CmbLimiteCompras.Location = New System.Drawing.Point(120, 136)
        Me.CmbLimiteCompras.Name = "CmbLimiteCompras"
        Me.CmbLimiteCompras.Size = New System.Drawing.Size(200, 21)
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(12, 168)
        Me.Label17.Name = "Label17"
        Me.Label17.Text = "Tipo"
        '
        'CmbTipo
        '
        Me.CmbTipo.Items.AddRange(New Object() {"SININVENT"})
        Me.CmbTipo.Location = New System.Drawing.Point(120, 164)
        Me.CmbTipo.Name = "CmbTipo"
        Me.CmbTipo.Size = New System.Drawing.Size(120, 21)
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(12, 196)
        Me.Label27.Name = "Label27"
        Me.Label27.Text = "Tipo Documento"
        '
        'CmbTipoDocto
        '
        Me.CmbTipoDocto.Items.AddRange(New Object() {"FACTURA", "RECIBO DE HONORARIOS", "NOTA DE VENTA"})
        Me.CmbTipoDocto.Location = New System.Drawing.Point(120, 192)
        Me.CmbTipoDocto.Name = "CmbTipoDocto"
        Me.CmbTipoDocto.Size = New System.Drawing.Size(200, 21)
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(12, 224)
        Me.Label21.Name = "Label21"
        Me.Label21.Text = "Departamento"
        '
        'CmbDepartamento
        '
        Me.CmbDepartamento.Items.AddRange(New Object() {"GASTOS"})
        Me.CmbDepartamento.Location = New System.Drawing.Point(120, 220)
        Me.CmbDepartamento.Name = "CmbDepartamento"
        Me.CmbDepartamento.Size = New System.Drawing.Size(200, 21)
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(12, 252)
        Me.Label22.Name = "Label22"
        Me.Label22.Text = "Proveedor"
        '
        'TxtCodProveedor
        '
        Me.TxtCodProveedor.Location = New System.Drawing.Point(120, 248)
        Me.TxtCodProveedor.Name = "TxtCodProveedor"
        Me.TxtCodProveedor.Size = New System.Drawing.Size(80, 20)
        '
        'BtnBuscaProv
        '
        Me.BtnBuscaProv.Location = New System.Drawing.Point(204, 248)
        Me.BtnBuscaProv.Name = "BtnBuscaProv"
        Me.BtnBuscaProv.Size = New System.Drawing.Size(26, 22)
        Me.BtnBuscaProv.Text = "..."
        '
        'TxtNomProveedor
        '
        Me.TxtNomProveedor.ReadOnly = True
        Me.TxtNomProveedor.Location = New System.Drawing.Point(234, 248)
        Me.TxtNomProveedor.Name = "TxtNomProveedor"
        Me.TxtNomProveedor.Size = New System.Drawing.Size(300, 20)
        '
        'CboTipoProvAcr
        '
        Me.CboTipoProvAcr.Items.AddRange(New Object() {"PROVEEDOR", "ACREEDOR"})
        Me.CboTipoProvAcr.Location = New System.Drawing.Point(538, 248)
        Me.CboTipoProvAcr.Name = "CboTipoProvAcr"
        Me.CboTipoProvAcr.Size = New System.Drawing.Size(110, 21)
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(12, 280)
        Me.Label43.Name = "Label43"
        Me.Label43.Text = "Cliente"
        '
        'TxtIdCliente
        '
        Me.TxtIdCliente.Location = New System.Drawing.Point(120, 276)
        Me.TxtIdCliente.Name = "TxtIdCliente"
        Me.TxtIdCliente.Size = New System.Drawing.Size(80, 20)
        '
        'BtnBuscaCli
        '
        Me.BtnBuscaCli.Location = New System.Drawing.Point(204, 276)
        Me.BtnBuscaCli.Name = "BtnBuscaCli"
        Me.BtnBuscaCli.Size = New System.Drawing.Size(26, 22)
        Me.BtnBuscaCli.Text = "..."
        '
        'TxtNomCliente
        '
        Me.TxtNomCliente.ReadOnly = True
        Me.TxtNomCliente.Location = New System.Drawing.Point(234, 276)
        Me.TxtNomCliente.Name = "TxtNomCliente"
        Me.TxtNomCliente.Size = New System.Drawing.Size(300, 20)
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(12, 308)
        Me.Label23.Name = "Label23"
        Me.Label23.Text = "Comprador"
        '
        'CmbComprador
        '
        Me.CmbComprador.Location = New System.Drawing.Point(120, 304)
        Me.CmbComprador.Name = "CmbComprador"
        Me.CmbComprador.Size = New System.Drawing.Size(200, 21)
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(12, 336)
        Me.Label26.Name = "Label26"
        Me.Label26.Text = "Solicita"
        '
        'CmbSolicitaPedido
        '
        Me.CmbSolicitaPedido.Location = New System.Drawing.Point(120, 332)
        Me.CmbSolicitaPedido.Name = "CmbSolicitaPedido"
        Me.CmbSolicitaPedido.Size = New System.Drawing.Size(250, 21)
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(12, 364)
        Me.Label49.Name = "Label49"
        Me.Label49.Text = "Concepto"
        '
        'TxtConcepto
        '
        Me.TxtConcepto.Location = New System.Drawing.Point(120, 360)
        Me.TxtConcepto.Name = "TxtConcepto"
        Me.TxtConcepto.Size = New System.Drawing.Size(600, 20)
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(12, 392)
        Me.Label50.Name = "Label50"
        Me.Label50.Text = "Comentarios"
        '
        'txtComentarios
        '
        Me.txtComentarios.Multiline = True
        Me.txtComentarios.Location = New System.Drawing.Point(120, 388)
        Me.txtComentarios.Name = "txtComentarios"
        Me.txtComentarios.Size = New System.Drawing.Size(600, 56)
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(780, 28)
        Me.Label51.Name = "Label51"
        Me.Label51.Text = "Estatus"
        '
        'TxtEstatus
        '
        Me.TxtEstatus.ReadOnly = True
        Me.TxtEstatus.Location = New System.Drawing.Point(860, 24)
        Me.TxtEstatus.Name = "TxtEstatus"
        Me.TxtEstatus.Size = New System.Drawing.Size(150, 20)
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(780, 56)
        Me.Label31.Name = "Label31"
        Me.Label31.Text = "Moneda"
        '
        'CmbMoneda
        '
        Me.CmbMoneda.Items.AddRange(New Object() {"MN", "USD"})
        Me.CmbMoneda.Location = New System.Drawing.Point(860, 52)
        Me.CmbMoneda.Name = "CmbMoneda"
        Me.CmbMoneda.Size = New System.Drawing.Size(150, 21)
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(780, 84)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Referencia"
        '
        'txt_Referencia
        '
        Me.txt_Referencia.Location = New System.Drawing.Point(860, 80)
        Me.txt_Referencia.Name = "txt_Referencia"
        Me.txt_Referencia.Size = New System.Drawing.Size(150, 20)
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(780, 112)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "Guía"
        '
        'txt_GUIA
        '
        Me.txt_GUIA.Location = New System.Drawing.Point(860, 108)
        Me.txt_GUIA.Name = "txt_GUIA"
        Me.txt_GUIA.Size = New System.Drawing.Size(150, 20)
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(780, 140)
        Me.Label25.Name = "Label25"
        Me.Label25.Text = "Pedimento"
        '
        'txt_Pedimento
        '
        Me.txt_Pedimento.Location = New System.Drawing.Point(860, 136)
        Me.txt_Pedimento.Name = "txt_Pedimento"
        Me.txt_Pedimento.Size = New System.Drawing.Size(150, 20)
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(780, 168)
        Me.Label59.Name = "Label59"
        Me.Label59.Text = "Usuario / Fum"
        '
        'txtUsuario
        '
        Me.txtUsuario.ReadOnly = True
        Me.txtUsuario.Location = New System.Drawing.Point(860, 164)
        Me.txtUsuario.Name = "txtUsuario"
        Me.txtUsuario.Size = New System.Drawing.Size(120, 20)
        '
        'txtFum
        '
        Me.txtFum.ReadOnly = True
        Me.txtFum.Location = New System.Drawing.Point(984, 164)
        Me.txtFum.Name = "txtFum"
        Me.txtFum.Size = New System.Drawing.Size(140, 20)
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.GridArti)
        Me.GroupBox3.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(1144, 520)
        Me.GroupBox3.Text = "Renglones del Pedido"
        '
        'GridArti
        '
        Me.GridArti.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GridArti.AllowUserToAddRows = False
        Me.GridArti.AllowUserToDeleteRows = False
        Me.GridArti.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridArti.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Ren, Me.Descripcion, Me.Almacen2, Me.Ped, Me.ColCosto, Me.ColIva, Me.Neto, Me.Rec, Me.Pen, Me.Descto})
        Me.GridArti.ReadOnly = True
        Me.GridArti.Location = New System.Drawing.Point(8, 18)
        Me.GridArti.Name = "GridArti"
        Me.GridArti.Size = New System.Drawing.Size(1128, 494)
        '
        'Ren
        '
        Me.Ren.HeaderText = "Ren"
        Me.Ren.Name = "Ren"
        '
        'Descripcion
        '
        Me.Descripcion.HeaderText = "Concepto"
        Me.Descripcion.Name = "Descripcion"
        '
        'Almacen2
        '
        Me.Almacen2.HeaderText = "Sucursal"
        Me.Almacen2.Name = "Almacen2"
        '
        'Ped
        '
        Me.Ped.HeaderText = "Pedida"
        Me.Ped.Name = "Ped"
        '
        'ColCosto
        '
        Me.ColCosto.HeaderText = "Costo"
        Me.ColCosto.Name = "ColCosto"
        '
        'ColIva
        '
        Me.ColIva.HeaderText = "Iva"
        Me.ColIva.Name = "ColIva"
        '
        'Neto
        '
        Me.Neto.HeaderText = "Neto"
        Me.Neto.Name = "Neto"
        '
        'Rec
        '
        Me.Rec.HeaderText = "Recibida"
        Me.Rec.Name = "Rec"
        '
        'Pen
        '
        Me.Pen.HeaderText = "Pendiente"
        Me.Pen.Name = "Pen"
        '
        'Descto
        '
        Me.Descto.HeaderText = "Descto"
        Me.Descto.Name = "Descto"
        '
        'FrameAccionesArticulos
        '
        Me.FrameAccionesArticulos.Controls.Add(Me.CmdAgregaArticulos)
        Me.FrameAccionesArticulos.Controls.Add(Me.CmdModificaArticulos)
        Me.FrameAccionesArticulos.Controls.Add(Me.CmdQuitaArticulos)
        Me.FrameAccionesArticulos.Controls.Add(Me.CmdConsultaArticulos)
        Me.FrameAccionesArticulos.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.FrameAccionesArticulos.Location = New System.Drawing.Point(6, 530)
        Me.FrameAccionesArticulos.Name = "FrameAccionesArticulos"
        Me.FrameAccionesArticulos.Size = New System.Drawing.Size(460, 52)
        '
        'CmdAgregaArticulos
        '
        Me.CmdAgregaArticulos.Location = New System.Drawing.Point(8, 14)
        Me.CmdAgregaArticulos.Name = "CmdAgregaArticulos"
        Me.CmdAgregaArticulos.Size = New System.Drawing.Size(106, 28)
        Me.CmdAgregaArticulos.Text = "Agregar"
        '
        'CmdModificaArticulos
        '
        Me.CmdModificaArticulos.Location = New System.Drawing.Point(120, 14)
        Me.CmdModificaArticulos.Name = "CmdModificaArticulos"
        Me.CmdModificaArticulos.Size = New System.Drawing.Size(106, 28)
        Me.CmdModificaArticulos.Text = "Modificar"
        '
        'CmdQuitaArticulos
        '
        Me.CmdQuitaArticulos.Location = New System.Drawing.Point(232, 14)
        Me.CmdQuitaArticulos.Name = "CmdQuitaArticulos"
        Me.CmdQuitaArticulos.Size = New System.Drawing.Size(106, 28)
        Me.CmdQuitaArticulos.Text = "Quitar"
        '
        'CmdConsultaArticulos
        '
        Me.CmdConsultaArticulos.Location = New System.Drawing.Point(344, 14)
        Me.CmdConsultaArticulos.Name = "CmdConsultaArticulos"
        Me.CmdConsultaArticulos.Size = New System.Drawing.Size(106, 28)
        Me.CmdConsultaArticulos.Text = "Consultar"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.GridSucursales)
        Me.GroupBox5.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.Location = New System.Drawing.Point(6, 4)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(700, 576)
        Me.GroupBox5.Text = "Pedido por Sucursal"
        '
        'GridSucursales
        '
        Me.GridSucursales.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GridSucursales.AllowUserToAddRows = False
        Me.GridSucursales.AllowUserToDeleteRows = False
        Me.GridSucursales.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridSucursales.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Almacen1, Me.Pendiente, Me.Articulos, Me.Cantidad1, Me.CostoBruto1, Me.CostoNeto1})
        Me.GridSucursales.ReadOnly = True
        Me.GridSucursales.Location = New System.Drawing.Point(8, 18)
        Me.GridSucursales.Name = "GridSucursales"
        Me.GridSucursales.Size = New System.Drawing.Size(684, 550)
        '
        'Almacen1
        '
        Me.Almacen1.HeaderText = "Sucursal"
        Me.Almacen1.Name = "Almacen1"
        '
        'Pendiente
        '
        Me.Pendiente.HeaderText = "Pendiente"
        Me.Pendiente.Name = "Pendiente"
        '
        'Articulos
        '
        Me.Articulos.HeaderText = "Artículos"
        Me.Articulos.Name = "Articulos"
        '
        'Cantidad1
        '
        Me.Cantidad1.HeaderText = "Cantidad"
        Me.Cantidad1.Name = "Cantidad1"
        '
        'CostoBruto1
        '
        Me.CostoBruto1.HeaderText = "Costo"
        Me.CostoBruto1.Name = "CostoBruto1"
        '
        'CostoNeto1
        '
        Me.CostoNeto1.HeaderText = "Neto"
        Me.CostoNeto1.Name = "CostoNeto1"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.Label29)
        Me.GroupBox1.Controls.Add(Me.TxtArtPed)
        Me.GroupBox1.Controls.Add(Me.TxtCantPed)
        Me.GroupBox1.Controls.Add(Me.TxtCostoPed)
        Me.GroupBox1.Controls.Add(Me.TxtNetoPed)
        Me.GroupBox1.Controls.Add(Me.TxtArtRec)
        Me.GroupBox1.Controls.Add(Me.TxtCantRec)
        Me.GroupBox1.Controls.Add(Me.TxtCostoRec)
        Me.GroupBox1.Controls.Add(Me.TxtNetoRec)
        Me.GroupBox1.Location = New System.Drawing.Point(716, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(434, 110)
        Me.GroupBox1.Text = "Totales"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(80, 18)
        Me.Label15.Name = "Label15"
        Me.Label15.Text = "Artículos"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(168, 18)
        Me.Label18.Name = "Label18"
        Me.Label18.Text = "Cantidad"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(256, 18)
        Me.Label19.Name = "Label19"
        Me.Label19.Text = "Costo"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(344, 18)
        Me.Label24.Name = "Label24"
        Me.Label24.Text = "Neto"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(8, 44)
        Me.Label28.Name = "Label28"
        Me.Label28.Text = "Pedido"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(8, 74)
        Me.Label29.Name = "Label29"
        Me.Label29.Text = "Recibido"
        '
        'TxtArtPed
        '
        Me.TxtArtPed.ReadOnly = True
        Me.TxtArtPed.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TxtArtPed.Location = New System.Drawing.Point(80, 40)
        Me.TxtArtPed.Name = "TxtArtPed"
        Me.TxtArtPed.Size = New System.Drawing.Size(84, 20)
        '
        'TxtCantPed
        '
        Me.TxtCantPed.ReadOnly = True
        Me.TxtCantPed.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TxtCantPed.Location = New System.Drawing.Point(168, 40)
        Me.TxtCantPed.Name = "TxtCantPed"
        Me.TxtCantPed.Size = New System.Drawing.Size(84, 20)
        '
        'TxtCostoPed
        '
        Me.TxtCostoPed.ReadOnly = True
        Me.TxtCostoPed.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TxtCostoPed.Location = New System.Drawing.Point(256, 40)
        Me.TxtCostoPed.Name = "TxtCostoPed"
        Me.TxtCostoPed.Size = New System.Drawing.Size(84, 20)
        '
        'TxtNetoPed
        '
        Me.TxtNetoPed.ReadOnly = True
        Me.TxtNetoPed.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TxtNetoPed.Location = New System.Drawing.Point(344, 40)
        Me.TxtNetoPed.Name = "TxtNetoPed"
        Me.TxtNetoPed.Size = New System.Drawing.Size(84, 20)
        '
        'TxtArtRec
        '
        Me.TxtArtRec.ReadOnly = True
        Me.TxtArtRec.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TxtArtRec.Location = New System.Drawing.Point(80, 70)
        Me.TxtArtRec.Name = "TxtArtRec"
        Me.TxtArtRec.Size = New System.Drawing.Size(84, 20)
        '
        'TxtCantRec
        '
        Me.TxtCantRec.ReadOnly = True
        Me.TxtCantRec.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TxtCantRec.Location = New System.Drawing.Point(168, 70)
        Me.TxtCantRec.Name = "TxtCantRec"
        Me.TxtCantRec.Size = New System.Drawing.Size(84, 20)
        '
        'TxtCostoRec
        '
        Me.TxtCostoRec.ReadOnly = True
        Me.TxtCostoRec.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TxtCostoRec.Location = New System.Drawing.Point(256, 70)
        Me.TxtCostoRec.Name = "TxtCostoRec"
        Me.TxtCostoRec.Size = New System.Drawing.Size(84, 20)
        '
        'TxtNetoRec
        '
        Me.TxtNetoRec.ReadOnly = True
        Me.TxtNetoRec.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TxtNetoRec.Location = New System.Drawing.Point(344, 70)
        Me.TxtNetoRec.Name = "TxtNetoRec"
        Me.TxtNetoRec.Size = New System.Drawing.Size(84, 20)
        '
        'frmPedidosSinInvTaldedex
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1180, 680)
        Me.Controls.Add(Me.FrameOpciones)
        Me.Controls.Add(Me.SSTab)
        Me.Name = "frmPedidosSinInvTaldedex"
        Me.Text = "Pedidos Sin Inventario"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.FrameAccionesArticulos.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.Fra_Pedidos.ResumeLayout(False)
        Me.Fra_Pedidos.PerformLayout()
        Me.FrameConsultas.ResumeLayout(False)
        Me.FrameConsultas.PerformLayout()
        Me.TabAlmacen.ResumeLayout(False)
        Me.TabArticulos.ResumeLayout(False)
        Me.TabPedidos.ResumeLayout(False)
        Me.TabIndice.ResumeLayout(False)
        Me.TabIndice.PerformLayout()
        Me.SSTab.ResumeLayout(False)
        Me.FrameOpciones.ResumeLayout(False)
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridArti, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridSucursales, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents FrameOpciones As GroupBox
    Private WithEvents CmdActualizar As Button
    Private WithEvents CmdConsultar As Button
    Private WithEvents CmdCancelar As Button
    Private WithEvents CmdCancela As Button
    Private WithEvents CmdAceptar As Button
    Private WithEvents CmdSalir As Button
    Private WithEvents CmdNuevo As Button
    Private WithEvents CmdModificar As Button
    Friend WithEvents SSTab As TabControl
    Friend WithEvents TabIndice As TabPage
    Friend WithEvents FrameConsultas As GroupBox
    Friend WithEvents DpFechaFin As DateTimePicker
    Friend WithEvents DpFechaIni As DateTimePicker
    Private WithEvents CmdRefrescar As Button
    Private WithEvents CmdReporte As Button
    Friend WithEvents CboCompradorConsulta As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents CboSucursalConsulta As ComboBox
    Friend WithEvents CboLimiteComprasConsulta As ComboBox
    Friend WithEvents CboEstatusConsulta As ComboBox
    Friend WithEvents Grid As DataGridView
    Friend WithEvents TabPedidos As TabPage
    Friend WithEvents Fra_Pedidos As GroupBox
    Friend WithEvents Label26 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents TxtEstatus As TextBox
    Friend WithEvents TxtFolio As TextBox
    Friend WithEvents BtnBuscaProv As Button
    Friend WithEvents TxtCodProveedor As TextBox
    Friend WithEvents CmbComprador As ComboBox
    Friend WithEvents CmbSolicitaPedido As ComboBox
    Friend WithEvents TxtNomProveedor As TextBox
    Friend WithEvents CmbLimiteCompras As ComboBox
    Friend WithEvents CmbSucursal As ComboBox
    Friend WithEvents CmbTipo As ComboBox
    Friend WithEvents Label11 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents TabAlmacen As TabPage
    Friend WithEvents TabArticulos As TabPage
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents GridArti As DataGridView
    Friend WithEvents Barra As ProgressBar
    Friend WithEvents DpFecha As DateTimePicker
    Friend WithEvents FrameAccionesArticulos As GroupBox
    Private WithEvents CmdConsultaArticulos As Button
    Private WithEvents CmdModificaArticulos As Button
    Private WithEvents CmdAgregaArticulos As Button
    Private WithEvents CmdQuitaArticulos As Button
    Friend WithEvents Label27 As Label
    Friend WithEvents CmbTipoDocto As ComboBox
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents GridSucursales As DataGridView
    Friend WithEvents Label13 As Label
    Friend WithEvents TxtPedido As TextBox
    Friend WithEvents Label17 As Label
End Class
