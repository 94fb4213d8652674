<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmVerCtbPoliza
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
        Me.CmbEmpresa = New System.Windows.Forms.ComboBox()
        Me.TxtPoliza = New System.Windows.Forms.TextBox()
        Me.txtReferencia = New System.Windows.Forms.TextBox()
        Me.TxtAccion = New System.Windows.Forms.TextBox()
        Me.Grid = New System.Windows.Forms.DataGridView()
        Me.CmdSalir = New System.Windows.Forms.Button()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CmbEmpresa
        '
        Me.CmbEmpresa.Enabled = False
        Me.CmbEmpresa.Location = New System.Drawing.Point(12, 12)
        Me.CmbEmpresa.Name = "CmbEmpresa"
        Me.CmbEmpresa.Size = New System.Drawing.Size(80, 21)
        '
        'TxtPoliza
        '
        Me.TxtPoliza.Enabled = False
        Me.TxtPoliza.Location = New System.Drawing.Point(98, 12)
        Me.TxtPoliza.Name = "TxtPoliza"
        Me.TxtPoliza.Size = New System.Drawing.Size(100, 20)
        '
        'txtReferencia
        '
        Me.txtReferencia.Enabled = False
        Me.txtReferencia.Location = New System.Drawing.Point(204, 12)
        Me.txtReferencia.Name = "txtReferencia"
        Me.txtReferencia.Size = New System.Drawing.Size(120, 20)
        '
        'TxtAccion
        '
        Me.TxtAccion.Enabled = False
        Me.TxtAccion.Location = New System.Drawing.Point(330, 12)
        Me.TxtAccion.Name = "TxtAccion"
        Me.TxtAccion.Size = New System.Drawing.Size(100, 20)
        '
        'Grid
        '
        Me.Grid.AllowUserToAddRows = False
        Me.Grid.AllowUserToDeleteRows = False
        Me.Grid.Location = New System.Drawing.Point(12, 40)
        Me.Grid.Name = "Grid"
        Me.Grid.ReadOnly = True
        Me.Grid.Size = New System.Drawing.Size(700, 300)
        Me.Grid.TabIndex = 0
        '
        'CmdSalir
        '
        Me.CmdSalir.Location = New System.Drawing.Point(637, 350)
        Me.CmdSalir.Name = "CmdSalir"
        Me.CmdSalir.Size = New System.Drawing.Size(75, 25)
        Me.CmdSalir.TabIndex = 1
        Me.CmdSalir.Text = "Salir"
        '
        'frmVerCtbPoliza
        '
        Me.CancelButton = Me.CmdSalir
        Me.ClientSize = New System.Drawing.Size(724, 385)
        Me.Controls.Add(Me.CmbEmpresa)
        Me.Controls.Add(Me.TxtPoliza)
        Me.Controls.Add(Me.txtReferencia)
        Me.Controls.Add(Me.TxtAccion)
        Me.Controls.Add(Me.Grid)
        Me.Controls.Add(Me.CmdSalir)
        Me.Name = "frmVerCtbPoliza"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Pólizas contables"
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents CmbEmpresa As System.Windows.Forms.ComboBox
    Friend WithEvents TxtPoliza As System.Windows.Forms.TextBox
    Friend WithEvents txtReferencia As System.Windows.Forms.TextBox
    Friend WithEvents TxtAccion As System.Windows.Forms.TextBox
    Friend WithEvents Grid As System.Windows.Forms.DataGridView
    Friend WithEvents CmdSalir As System.Windows.Forms.Button
End Class
