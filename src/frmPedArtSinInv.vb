''' <summary>
''' Renglones (servicios) de un pedido sin inventario. Por ahora solo los campos que le llena
''' frmPedidosSinInvTaldedex antes de abrirla.
''' </summary>
Public Class frmPedArtSinInv
    Inherits Form
    Friend TxtArticulo, TxtEmpresa, TxtSucursal, TxtLimite, TxtPedido, TxtProveedor, TxtNomProveedor,
           TxtAutoNumSuc, TxtFormato, TxtDepartamento, TxtObservacion1, TxtTitulo As New TextBox
End Class
