' Declares the controls and the working state of a Windows Forms form. It holds combo boxes, text
' boxes, labels, buttons and grid columns, a Crystal Reports document, and private fields that
' keep the values of one selected record between event handlers. Every control field is declared
' WithEvents, so handler methods that name a control in a Handles clause are attached to whatever
' instance the field currently holds. The private fields start at their type defaults: Nothing,
' zero or Date.MinValue. Code that reads them must run after they have been assigned.
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPedidosSinInvTaldedex
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents means that assigning a new control to one of these fields moves every
    ''' Handles-bound handler to the new instance and detaches it from the old one, so the fields
    ''' are meant to be assigned once when the form is built.
    ''' </summary>
    Friend WithEvents CmbMoneda As System.Windows.Forms.ComboBox
    Friend WithEvents txtUsuario As System.Windows.Forms.TextBox
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents txtFum As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmdBuscaProvConsulta As System.Windows.Forms.Button
    Friend WithEvents txtProveedorConsulta As System.Windows.Forms.TextBox
    Friend WithEvents txtProveedor As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents TxtCantRec As System.Windows.Forms.TextBox
    Friend WithEvents TxtNetoRec As System.Windows.Forms.TextBox
    Friend WithEvents TxtCostoRec As System.Windows.Forms.TextBox
    Friend WithEvents TxtArtRec As System.Windows.Forms.TextBox
    Friend WithEvents TxtCantPed As System.Windows.Forms.TextBox
    Friend WithEvents TxtNetoPed As System.Windows.Forms.TextBox
    Friend WithEvents TxtCostoPed As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents TxtArtPed As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Grid column objects are kept as fields so code can refer to a column directly instead of
    ''' looking it up by name or index. A column only shows data once it has been added to a
    ''' DataGridView's Columns collection.
    ''' </summary>
    Friend WithEvents Almacen1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Pendiente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Articulos As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Cantidad1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CostoBruto1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CostoNeto1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Ren As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Descripcion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Almacen2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Ped As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColCosto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColIva As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Neto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Rec As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Pen As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Descto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TxtAutoNumSuc As System.Windows.Forms.TextBox
    Friend WithEvents CmbDepartamento As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CboDepartamentoConsulta As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' ReportDocument comes from the CrystalDecisions.CrystalReports.Engine namespace imported
    ''' above. It stays Nothing until an instance is assigned, so any Load, SetDataSource or export
    ''' call needs that assignment to happen first.
    ''' </summary>
    Friend WithEvents Reporte As CrystalDecisions.CrystalReports.Engine.ReportDocument
    Friend WithEvents CboSolicitaPedidoConsulta As System.Windows.Forms.ComboBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    ''' <summary>
    ''' These short type names refer to the same Windows Forms classes as the fully qualified
    ''' declarations above.
    ''' </summary>
    Friend WithEvents BtnBuscaCli As Button
    Friend WithEvents TxtIdCliente As TextBox
    Friend WithEvents TxtNomCliente As TextBox
    Friend WithEvents Label43 As Label
    Friend WithEvents Label31 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents CboConsultaPedidoCheque As System.Windows.Forms.ComboBox
    Friend WithEvents CboEstatusAutorizacionConsulta As System.Windows.Forms.ComboBox
    Friend WithEvents CboTipoProv As System.Windows.Forms.ComboBox
    Friend WithEvents CboTipoProvAcr As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txt_Referencia As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txt_GUIA As System.Windows.Forms.TextBox
    Friend WithEvents txt_Pedimento As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents TxtConcepto As System.Windows.Forms.TextBox
    Friend WithEvents txtComentarios As System.Windows.Forms.TextBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtFiltro As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Cells in a DataGridViewButtonColumn are drawn as buttons. Clicking one raises the grid's
    ''' CellContentClick event with that cell's row and column index, so handlers tell these three
    ''' columns apart by the column index.
    ''' </summary>
    Friend WithEvents ColAccion As DataGridViewButtonColumn
    Friend WithEvents ColAutorizado As DataGridViewButtonColumn
    Friend WithEvents ColEstatusImp As DataGridViewButtonColumn
    Friend WithEvents ColPedido As DataGridViewTextBoxColumn
    Friend WithEvents ColId_Autorizacion As DataGridViewTextBoxColumn
    Friend WithEvents ColSucursal As DataGridViewTextBoxColumn
    Friend WithEvents Limite_De_Compra As DataGridViewTextBoxColumn
    Friend WithEvents ColFecha As DataGridViewTextBoxColumn
    Friend WithEvents ColTipo As DataGridViewTextBoxColumn
    Friend WithEvents ColTipoDocto As DataGridViewTextBoxColumn
    Friend WithEvents ColDepartamento As DataGridViewTextBoxColumn
    Friend WithEvents ColEstatus As DataGridViewTextBoxColumn
    Friend WithEvents ColProveedor As DataGridViewTextBoxColumn
    Friend WithEvents ColNombreProveedor As DataGridViewTextBoxColumn
    Friend WithEvents ColRfc As DataGridViewTextBoxColumn
    Friend WithEvents Comprador As DataGridViewTextBoxColumn
    Friend WithEvents ColArticulos As DataGridViewTextBoxColumn
    Friend WithEvents ColCantidad As DataGridViewTextBoxColumn
    Friend WithEvents ColSubtotal As DataGridViewTextBoxColumn
    Friend WithEvents ColImpuestos As DataGridViewTextBoxColumn
    Friend WithEvents ColTotal As DataGridViewTextBoxColumn
    Friend WithEvents Comentarios As DataGridViewTextBoxColumn
    Friend WithEvents ColSolicita As DataGridViewTextBoxColumn
    Friend WithEvents ColFum As DataGridViewTextBoxColumn
    Friend WithEvents ColUsuario As DataGridViewTextBoxColumn

    ''' <summary>
    ''' These fields hold the values of the record currently being worked on. Strings start as
    ''' Nothing, so string operations on them before assignment throw NullReferenceException, while
    ''' comparisons with = treat Nothing as an empty string.
    ''' </summary>
    Private Pedido As String
    Private TipoPedido As String
    ''' <summary>
    ''' FechaPedido defaults to Date.MinValue (January 1 of year 1) until assigned, which SQL
    ''' Server's datetime type cannot store. Sending it unassigned as a datetime parameter fails.
    ''' </summary>
    Private FechaPedido As Date
    Private Sucursal As String
    ''' <summary>
    ''' CveEmpresa and CveSucursal read as 0 until assigned, which is indistinguishable from a real
    ''' key of 0.
    ''' </summary>
    Private CveEmpresa As Integer
    Private CveSucursal As Integer
    Private EstatusPedido As String
    Private EstatusConfirmoPedido As String
    Private EstatusImpresion As String
    Private DeptoPedido As String
    Private Id_Autorizacion As String
    Private AutoNumSuc As String
    ''' <summary>
    ''' AutoNumero is a Double, so whole numbers stay exact only up to 2^53. AutoNumSuc and
    ''' Id_Autorizacion are strings and need conversion before any arithmetic or numeric comparison.
    ''' </summary>
    Private AutoNumero As Double
    ''' <summary>
    ''' Folio is a 32-bit Integer, so values above 2,147,483,647 overflow when assigned.
    ''' </summary>
    Private Folio As Integer
    Private EstatusPedidoSolicitud As String
    Private ConfirmoPedidoSolicitud As String
    ''' <summary>
    ''' This typed table is Nothing until code creates it. Rows can only be added after that, and
    ''' its columns follow the dtPedidosSinInvTaldedex definition in dsReportest.
    ''' </summary>
    Private dtTempPedidosSinInv As dsReportest.dtPedidosSinInvTaldedexDataTable

    ''' <summary>
    ''' rowTemp is Nothing until a row is created or assigned. A row made with NewRow does not
    ''' belong to its table until it is passed to Rows.Add, so values set on it stay out of the
    ''' table until then.
    ''' </summary>
    Private rowTemp As DataRow

End Class
