' Declares the controls and two state fields of a Windows Forms form that has numbered text boxes
' for subject, message body, concept and supplier, plus a recipient combo box. The constructor
' calls InitializeComponent, and Dispose releases the component container before the base form.
Imports System.Net.Mail

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAbcSolicitudes
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if releasing the components throws.
        Try
            ' When disposing is False, the components container is left alone; it can also be
            ' Nothing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these controls' events.
    ''' </summary>
    Friend WithEvents txtPedido5 As System.Windows.Forms.TextBox
    Friend WithEvents txtPedido1 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents TxtAsunto1 As System.Windows.Forms.TextBox
    Friend WithEvents TxtAsunto2 As System.Windows.Forms.TextBox
    Friend WithEvents TxtAsunto3 As System.Windows.Forms.TextBox
    Friend WithEvents TxtAsunto4 As System.Windows.Forms.TextBox
    Friend WithEvents TxtAsunto5 As System.Windows.Forms.TextBox
    Friend WithEvents cmbCorreoPara As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtCuerpoMensaje1 As System.Windows.Forms.TextBox
    Friend WithEvents txtCuerpoMensaje3 As System.Windows.Forms.TextBox
    Friend WithEvents txtCuerpoMensaje2 As System.Windows.Forms.TextBox
    Friend WithEvents txtCuerpoMensaje5 As System.Windows.Forms.TextBox
    Friend WithEvents txtCuerpoMensaje4 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The concept fields are RichTextBox controls, unlike the plain TextBox fields.
    ''' </summary>
    Friend WithEvents txtConcepto5 As System.Windows.Forms.RichTextBox
    Friend WithEvents txtConcepto4 As System.Windows.Forms.RichTextBox
    Friend WithEvents txtConcepto3 As System.Windows.Forms.RichTextBox
    Friend WithEvents txtConcepto2 As System.Windows.Forms.RichTextBox
    Friend WithEvents txtConcepto1 As System.Windows.Forms.RichTextBox
    Friend WithEvents TxtProveedor1 As System.Windows.Forms.TextBox
    Friend WithEvents TxtProveedor5 As System.Windows.Forms.TextBox
    Friend WithEvents TxtProveedor4 As System.Windows.Forms.TextBox
    Friend WithEvents TxtProveedor3 As System.Windows.Forms.TextBox
    Friend WithEvents TxtProveedor2 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Dim at class level makes these Private form-wide state, starting as 0 and Nothing.
    ''' </summary>
    Dim ChecaProvs As Integer
    Dim ChecaSupervisor As String

End Class
