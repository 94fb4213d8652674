<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmPedArtSinInv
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
        Me.LblTitulo = New System.Windows.Forms.Label()
        Me.TxtTitulo = New System.Windows.Forms.TextBox()
        Me.LblEmpresa = New System.Windows.Forms.Label()
        Me.TxtEmpresa = New System.Windows.Forms.TextBox()
        Me.LblPedido = New System.Windows.Forms.Label()
        Me.TxtPedido = New System.Windows.Forms.TextBox()
        Me.LblSucursal = New System.Windows.Forms.Label()
        Me.TxtSucursal = New System.Windows.Forms.TextBox()
        Me.LblLimite = New System.Windows.Forms.Label()
        Me.TxtLimite = New System.Windows.Forms.TextBox()
        Me.LblProveedor = New System.Windows.Forms.Label()
        Me.TxtProveedor = New System.Windows.Forms.TextBox()
        Me.LblNomProveedor = New System.Windows.Forms.Label()
        Me.TxtNomProveedor = New System.Windows.Forms.TextBox()
        Me.LblAutoNumSuc = New System.Windows.Forms.Label()
        Me.TxtAutoNumSuc = New System.Windows.Forms.TextBox()
        Me.LblFormato = New System.Windows.Forms.Label()
        Me.TxtFormato = New System.Windows.Forms.TextBox()
        Me.LblDepartamento = New System.Windows.Forms.Label()
        Me.TxtDepartamento = New System.Windows.Forms.TextBox()
        Me.LblObservacion1 = New System.Windows.Forms.Label()
        Me.TxtObservacion1 = New System.Windows.Forms.TextBox()
        Me.LblArticulo = New System.Windows.Forms.Label()
        Me.TxtArticulo = New System.Windows.Forms.TextBox()
        Me.LblSucursal1 = New System.Windows.Forms.Label()
        Me.TxtSucursal1 = New System.Windows.Forms.TextBox()
        Me.LblPedida = New System.Windows.Forms.Label()
        Me.TxtPedida = New System.Windows.Forms.TextBox()
        Me.LblCosto = New System.Windows.Forms.Label()
        Me.TxtCosto = New System.Windows.Forms.TextBox()
        Me.LblImpIva = New System.Windows.Forms.Label()
        Me.TxtImpIva = New System.Windows.Forms.TextBox()
        Me.LblDescto = New System.Windows.Forms.Label()
        Me.TxtDescto = New System.Windows.Forms.TextBox()
        Me.CmdAceptar = New System.Windows.Forms.Button()
        Me.CmdSalir = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LblTitulo
        '
        Me.LblTitulo.AutoSize = True
        Me.LblTitulo.Location = New System.Drawing.Point(12, 15)
        Me.LblTitulo.Name = "LblTitulo"
        Me.LblTitulo.Text = ""
        '
        'TxtTitulo
        '
        Me.TxtTitulo.ReadOnly = True
        Me.TxtTitulo.Location = New System.Drawing.Point(130, 12)
        Me.TxtTitulo.Name = "TxtTitulo"
        Me.TxtTitulo.Size = New System.Drawing.Size(315, 20)
        '
        'LblEmpresa
        '
        Me.LblEmpresa.AutoSize = True
        Me.LblEmpresa.Location = New System.Drawing.Point(12, 41)
        Me.LblEmpresa.Name = "LblEmpresa"
        Me.LblEmpresa.Text = "Empresa"
        '
        'TxtEmpresa
        '
        Me.TxtEmpresa.ReadOnly = True
        Me.TxtEmpresa.Location = New System.Drawing.Point(130, 38)
        Me.TxtEmpresa.Name = "TxtEmpresa"
        Me.TxtEmpresa.Size = New System.Drawing.Size(315, 20)
        '
        'LblPedido
        '
        Me.LblPedido.AutoSize = True
        Me.LblPedido.Location = New System.Drawing.Point(12, 67)
        Me.LblPedido.Name = "LblPedido"
        Me.LblPedido.Text = "Pedido"
        '
        'TxtPedido
        '
        Me.TxtPedido.ReadOnly = True
        Me.TxtPedido.Location = New System.Drawing.Point(130, 64)
        Me.TxtPedido.Name = "TxtPedido"
        Me.TxtPedido.Size = New System.Drawing.Size(315, 20)
        '
        'LblSucursal
        '
        Me.LblSucursal.AutoSize = True
        Me.LblSucursal.Location = New System.Drawing.Point(12, 93)
        Me.LblSucursal.Name = "LblSucursal"
        Me.LblSucursal.Text = "Sucursal"
        '
        'TxtSucursal
        '
        Me.TxtSucursal.ReadOnly = True
        Me.TxtSucursal.Location = New System.Drawing.Point(130, 90)
        Me.TxtSucursal.Name = "TxtSucursal"
        Me.TxtSucursal.Size = New System.Drawing.Size(315, 20)
        '
        'LblLimite
        '
        Me.LblLimite.AutoSize = True
        Me.LblLimite.Location = New System.Drawing.Point(12, 119)
        Me.LblLimite.Name = "LblLimite"
        Me.LblLimite.Text = "Límite"
        '
        'TxtLimite
        '
        Me.TxtLimite.ReadOnly = True
        Me.TxtLimite.Location = New System.Drawing.Point(130, 116)
        Me.TxtLimite.Name = "TxtLimite"
        Me.TxtLimite.Size = New System.Drawing.Size(315, 20)
        '
        'LblProveedor
        '
        Me.LblProveedor.AutoSize = True
        Me.LblProveedor.Location = New System.Drawing.Point(12, 145)
        Me.LblProveedor.Name = "LblProveedor"
        Me.LblProveedor.Text = "Proveedor"
        '
        'TxtProveedor
        '
        Me.TxtProveedor.ReadOnly = True
        Me.TxtProveedor.Location = New System.Drawing.Point(130, 142)
        Me.TxtProveedor.Name = "TxtProveedor"
        Me.TxtProveedor.Size = New System.Drawing.Size(315, 20)
        '
        'LblNomProveedor
        '
        Me.LblNomProveedor.AutoSize = True
        Me.LblNomProveedor.Location = New System.Drawing.Point(12, 171)
        Me.LblNomProveedor.Name = "LblNomProveedor"
        Me.LblNomProveedor.Text = "Nombre"
        '
        'TxtNomProveedor
        '
        Me.TxtNomProveedor.ReadOnly = True
        Me.TxtNomProveedor.Location = New System.Drawing.Point(130, 168)
        Me.TxtNomProveedor.Name = "TxtNomProveedor"
        Me.TxtNomProveedor.Size = New System.Drawing.Size(315, 20)
        '
        'LblAutoNumSuc
        '
        Me.LblAutoNumSuc.AutoSize = True
        Me.LblAutoNumSuc.Location = New System.Drawing.Point(12, 197)
        Me.LblAutoNumSuc.Name = "LblAutoNumSuc"
        Me.LblAutoNumSuc.Text = "Folio sucursal"
        '
        'TxtAutoNumSuc
        '
        Me.TxtAutoNumSuc.ReadOnly = True
        Me.TxtAutoNumSuc.Location = New System.Drawing.Point(130, 194)
        Me.TxtAutoNumSuc.Name = "TxtAutoNumSuc"
        Me.TxtAutoNumSuc.Size = New System.Drawing.Size(315, 20)
        '
        'LblFormato
        '
        Me.LblFormato.AutoSize = True
        Me.LblFormato.Location = New System.Drawing.Point(12, 223)
        Me.LblFormato.Name = "LblFormato"
        Me.LblFormato.Text = "Formato"
        '
        'TxtFormato
        '
        Me.TxtFormato.ReadOnly = True
        Me.TxtFormato.Location = New System.Drawing.Point(130, 220)
        Me.TxtFormato.Name = "TxtFormato"
        Me.TxtFormato.Size = New System.Drawing.Size(315, 20)
        '
        'LblDepartamento
        '
        Me.LblDepartamento.AutoSize = True
        Me.LblDepartamento.Location = New System.Drawing.Point(12, 249)
        Me.LblDepartamento.Name = "LblDepartamento"
        Me.LblDepartamento.Text = "Departamento"
        '
        'TxtDepartamento
        '
        Me.TxtDepartamento.ReadOnly = True
        Me.TxtDepartamento.Location = New System.Drawing.Point(130, 246)
        Me.TxtDepartamento.Name = "TxtDepartamento"
        Me.TxtDepartamento.Size = New System.Drawing.Size(315, 20)
        '
        'LblObservacion1
        '
        Me.LblObservacion1.AutoSize = True
        Me.LblObservacion1.Location = New System.Drawing.Point(12, 275)
        Me.LblObservacion1.Name = "LblObservacion1"
        Me.LblObservacion1.Text = "Observación"
        '
        'TxtObservacion1
        '
        Me.TxtObservacion1.ReadOnly = True
        Me.TxtObservacion1.Location = New System.Drawing.Point(130, 272)
        Me.TxtObservacion1.Name = "TxtObservacion1"
        Me.TxtObservacion1.Size = New System.Drawing.Size(315, 20)
        '
        'LblArticulo
        '
        Me.LblArticulo.AutoSize = True
        Me.LblArticulo.Location = New System.Drawing.Point(12, 301)
        Me.LblArticulo.Name = "LblArticulo"
        Me.LblArticulo.Text = "Concepto"
        '
        'TxtArticulo
        '
        Me.TxtArticulo.Location = New System.Drawing.Point(130, 298)
        Me.TxtArticulo.Name = "TxtArticulo"
        Me.TxtArticulo.Size = New System.Drawing.Size(315, 20)
        '
        'LblSucursal1
        '
        Me.LblSucursal1.AutoSize = True
        Me.LblSucursal1.Location = New System.Drawing.Point(12, 327)
        Me.LblSucursal1.Name = "LblSucursal1"
        Me.LblSucursal1.Text = "Sucursal del renglón"
        '
        'TxtSucursal1
        '
        Me.TxtSucursal1.Location = New System.Drawing.Point(130, 324)
        Me.TxtSucursal1.Name = "TxtSucursal1"
        Me.TxtSucursal1.Size = New System.Drawing.Size(315, 20)
        '
        'LblPedida
        '
        Me.LblPedida.AutoSize = True
        Me.LblPedida.Location = New System.Drawing.Point(12, 353)
        Me.LblPedida.Name = "LblPedida"
        Me.LblPedida.Text = "Cantidad"
        '
        'TxtPedida
        '
        Me.TxtPedida.Location = New System.Drawing.Point(130, 350)
        Me.TxtPedida.Name = "TxtPedida"
        Me.TxtPedida.Size = New System.Drawing.Size(315, 20)
        '
        'LblCosto
        '
        Me.LblCosto.AutoSize = True
        Me.LblCosto.Location = New System.Drawing.Point(12, 379)
        Me.LblCosto.Name = "LblCosto"
        Me.LblCosto.Text = "Costo"
        '
        'TxtCosto
        '
        Me.TxtCosto.Location = New System.Drawing.Point(130, 376)
        Me.TxtCosto.Name = "TxtCosto"
        Me.TxtCosto.Size = New System.Drawing.Size(315, 20)
        '
        'LblImpIva
        '
        Me.LblImpIva.AutoSize = True
        Me.LblImpIva.Location = New System.Drawing.Point(12, 405)
        Me.LblImpIva.Name = "LblImpIva"
        Me.LblImpIva.Text = "IVA"
        '
        'TxtImpIva
        '
        Me.TxtImpIva.Location = New System.Drawing.Point(130, 402)
        Me.TxtImpIva.Name = "TxtImpIva"
        Me.TxtImpIva.Size = New System.Drawing.Size(315, 20)
        '
        'LblDescto
        '
        Me.LblDescto.AutoSize = True
        Me.LblDescto.Location = New System.Drawing.Point(12, 431)
        Me.LblDescto.Name = "LblDescto"
        Me.LblDescto.Text = "Descuento"
        '
        'TxtDescto
        '
        Me.TxtDescto.Location = New System.Drawing.Point(130, 428)
        Me.TxtDescto.Name = "TxtDescto"
        Me.TxtDescto.Size = New System.Drawing.Size(315, 20)
        '
        'CmdAceptar
        '
        Me.CmdAceptar.Location = New System.Drawing.Point(289, 460)
        Me.CmdAceptar.Name = "CmdAceptar"
        Me.CmdAceptar.Size = New System.Drawing.Size(75, 25)
        Me.CmdAceptar.Text = "Aceptar"
        '
        'CmdSalir
        '
        Me.CmdSalir.Location = New System.Drawing.Point(370, 460)
        Me.CmdSalir.Name = "CmdSalir"
        Me.CmdSalir.Size = New System.Drawing.Size(75, 25)
        Me.CmdSalir.Text = "Salir"
        '
        'frmPedArtSinInv
        '
        Me.CancelButton = Me.CmdSalir
        Me.ClientSize = New System.Drawing.Size(460, 494)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.LblTitulo, Me.TxtTitulo, Me.LblEmpresa, Me.TxtEmpresa, Me.LblPedido, Me.TxtPedido, Me.LblSucursal, Me.TxtSucursal, Me.LblLimite, Me.TxtLimite, Me.LblProveedor, Me.TxtProveedor, Me.LblNomProveedor, Me.TxtNomProveedor, Me.LblAutoNumSuc, Me.TxtAutoNumSuc, Me.LblFormato, Me.TxtFormato, Me.LblDepartamento, Me.TxtDepartamento, Me.LblObservacion1, Me.TxtObservacion1, Me.LblArticulo, Me.TxtArticulo, Me.LblSucursal1, Me.TxtSucursal1, Me.LblPedida, Me.TxtPedida, Me.LblCosto, Me.TxtCosto, Me.LblImpIva, Me.TxtImpIva, Me.LblDescto, Me.TxtDescto, Me.CmdAceptar, Me.CmdSalir})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmPedArtSinInv"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Renglones del pedido"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LblTitulo As System.Windows.Forms.Label
    Friend WithEvents TxtTitulo As System.Windows.Forms.TextBox
    Friend WithEvents LblEmpresa As System.Windows.Forms.Label
    Friend WithEvents TxtEmpresa As System.Windows.Forms.TextBox
    Friend WithEvents LblPedido As System.Windows.Forms.Label
    Friend WithEvents TxtPedido As System.Windows.Forms.TextBox
    Friend WithEvents LblSucursal As System.Windows.Forms.Label
    Friend WithEvents TxtSucursal As System.Windows.Forms.TextBox
    Friend WithEvents LblLimite As System.Windows.Forms.Label
    Friend WithEvents TxtLimite As System.Windows.Forms.TextBox
    Friend WithEvents LblProveedor As System.Windows.Forms.Label
    Friend WithEvents TxtProveedor As System.Windows.Forms.TextBox
    Friend WithEvents LblNomProveedor As System.Windows.Forms.Label
    Friend WithEvents TxtNomProveedor As System.Windows.Forms.TextBox
    Friend WithEvents LblAutoNumSuc As System.Windows.Forms.Label
    Friend WithEvents TxtAutoNumSuc As System.Windows.Forms.TextBox
    Friend WithEvents LblFormato As System.Windows.Forms.Label
    Friend WithEvents TxtFormato As System.Windows.Forms.TextBox
    Friend WithEvents LblDepartamento As System.Windows.Forms.Label
    Friend WithEvents TxtDepartamento As System.Windows.Forms.TextBox
    Friend WithEvents LblObservacion1 As System.Windows.Forms.Label
    Friend WithEvents TxtObservacion1 As System.Windows.Forms.TextBox
    Friend WithEvents LblArticulo As System.Windows.Forms.Label
    Friend WithEvents TxtArticulo As System.Windows.Forms.TextBox
    Friend WithEvents LblSucursal1 As System.Windows.Forms.Label
    Friend WithEvents TxtSucursal1 As System.Windows.Forms.TextBox
    Friend WithEvents LblPedida As System.Windows.Forms.Label
    Friend WithEvents TxtPedida As System.Windows.Forms.TextBox
    Friend WithEvents LblCosto As System.Windows.Forms.Label
    Friend WithEvents TxtCosto As System.Windows.Forms.TextBox
    Friend WithEvents LblImpIva As System.Windows.Forms.Label
    Friend WithEvents TxtImpIva As System.Windows.Forms.TextBox
    Friend WithEvents LblDescto As System.Windows.Forms.Label
    Friend WithEvents TxtDescto As System.Windows.Forms.TextBox
    Friend WithEvents CmdAceptar As System.Windows.Forms.Button
    Friend WithEvents CmdSalir As System.Windows.Forms.Button
End Class
