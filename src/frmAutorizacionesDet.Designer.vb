<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmAutorizacionesDet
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
        Me.LblSolicitud = New System.Windows.Forms.Label()
        Me.ChkUsaTemp = New System.Windows.Forms.CheckBox()
        Me.Grid = New System.Windows.Forms.DataGridView()
        Me.CmdAutorizar = New System.Windows.Forms.Button()
        Me.CmdRechazar = New System.Windows.Forms.Button()
        Me.CmdSalir = New System.Windows.Forms.Button()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LblSolicitud
        '
        Me.LblSolicitud.Location = New System.Drawing.Point(12, 9)
        Me.LblSolicitud.Name = "LblSolicitud"
        Me.LblSolicitud.Size = New System.Drawing.Size(600, 80)
        '
        'ChkUsaTemp
        '
        Me.ChkUsaTemp.AutoSize = True
        Me.ChkUsaTemp.Location = New System.Drawing.Point(630, 9)
        Me.ChkUsaTemp.Name = "ChkUsaTemp"
        Me.ChkUsaTemp.Text = "Temporal"
        Me.ChkUsaTemp.Visible = False
        '
        'Grid
        '
        Me.Grid.AllowUserToAddRows = False
        Me.Grid.AllowUserToDeleteRows = False
        Me.Grid.Location = New System.Drawing.Point(12, 95)
        Me.Grid.Name = "Grid"
        Me.Grid.ReadOnly = True
        Me.Grid.Size = New System.Drawing.Size(700, 250)
        Me.Grid.TabIndex = 0
        '
        'CmdAutorizar
        '
        Me.CmdAutorizar.Location = New System.Drawing.Point(475, 355)
        Me.CmdAutorizar.Name = "CmdAutorizar"
        Me.CmdAutorizar.Size = New System.Drawing.Size(75, 25)
        Me.CmdAutorizar.TabIndex = 1
        Me.CmdAutorizar.Text = "Autorizar"
        '
        'CmdRechazar
        '
        Me.CmdRechazar.Location = New System.Drawing.Point(556, 355)
        Me.CmdRechazar.Name = "CmdRechazar"
        Me.CmdRechazar.Size = New System.Drawing.Size(75, 25)
        Me.CmdRechazar.TabIndex = 2
        Me.CmdRechazar.Text = "Rechazar"
        '
        'CmdSalir
        '
        Me.CmdSalir.Location = New System.Drawing.Point(637, 355)
        Me.CmdSalir.Name = "CmdSalir"
        Me.CmdSalir.Size = New System.Drawing.Size(75, 25)
        Me.CmdSalir.TabIndex = 3
        Me.CmdSalir.Text = "Salir"
        '
        'frmAutorizacionesDet
        '
        Me.CancelButton = Me.CmdSalir
        Me.ClientSize = New System.Drawing.Size(724, 390)
        Me.Controls.Add(Me.LblSolicitud)
        Me.Controls.Add(Me.ChkUsaTemp)
        Me.Controls.Add(Me.Grid)
        Me.Controls.Add(Me.CmdAutorizar)
        Me.Controls.Add(Me.CmdRechazar)
        Me.Controls.Add(Me.CmdSalir)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmAutorizacionesDet"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Detalle de la solicitud"
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LblSolicitud As System.Windows.Forms.Label
    Friend WithEvents ChkUsaTemp As System.Windows.Forms.CheckBox
    Friend WithEvents Grid As System.Windows.Forms.DataGridView
    Friend WithEvents CmdAutorizar As System.Windows.Forms.Button
    Friend WithEvents CmdRechazar As System.Windows.Forms.Button
    Friend WithEvents CmdSalir As System.Windows.Forms.Button
End Class
