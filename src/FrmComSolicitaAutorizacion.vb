''' <summary>
''' Solicitud de autorización de un documento. Por ahora solo los campos que le llena
''' frmPedidosSinInvTaldedex antes de abrirla.
''' </summary>
Public Class FrmComSolicitaAutorizacion
    Inherits Form
    Friend txtTipoAutorizacion, txtDocumento, txtId_Proveedor, TxtProveedor, txt_Id_Sucursal, txtTotal, txtTabla,
           txtDeptoAutoriza, txtMovimiento, txtConcepto, txtFechaSolicitud As New TextBox
End Class
