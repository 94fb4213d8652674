Imports System.Data.SqlClient

''' <summary>
''' Muestra la solicitud elegida en la lista de autorizaciones (NumPedido, GlbCodigoDwh y los
''' valores *Solicitudes) con los renglones de su pedido, para autorizarla o rechazarla.
''' </summary>
Public Class frmAutorizacionesDet

    Private Sub frmAutorizacionesDet_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The header label is built entirely from values set before this form opens, and each
        ' vbCrLf starts a new line: codes and status, then the requester, then the supplier, then
        ' the concept.
        LblSolicitud.Text = "Solicitud " & GlbCodigoDwh & "   Pedido " & NumPedido & "   Sucursal " & SucursalSolicitudes &
                            "   Fecha " & FechaSolicitudes & "   Estatus " & EstatusSolicitudes & vbCrLf &
                            "Solicita: " & SolicitaSolicitudes & vbCrLf &
                            "Proveedor: " & ProvSolicitudes & " " & NomProvSolicitudes & vbCrLf & ConceptoSolicitudes
        Dim tabla As New DataTable
        Using cnn = Glb_cnnServer()
            ' Lines are filtered by both order and company and sorted by Renglon, so the grid
            ' lists them in their numbered order.
            Dim cmd As New SqlCommand("Select Renglon, Concepto, Pedida, Costo, ImpIva, CostoNeto From PedidoServicios " &
                                      "Where Pedido = @Pedido And Id_Empresa = @IdEmpresa Order By Renglon", cnn)
            cmd.Parameters.AddWithValue("@Pedido", NumPedido)
            cmd.Parameters.AddWithValue("@IdEmpresa", EmpresaSolicitudes)
            ' DataTable.Load reads the reader to its end, so the grid keeps its rows after the
            ' connection is disposed.
            tabla.Load(cmd.ExecuteReader())
        End Using
        Grid.DataSource = tabla
    End Sub

    Private Sub CmdAutorizar_Click(sender As Object, e As EventArgs) Handles CmdAutorizar.Click
        Decide("SI")
    End Sub

    Private Sub CmdRechazar_Click(sender As Object, e As EventArgs) Handles CmdRechazar.Click
        Decide("NO")
    End Sub

    ''' <summary>
    ''' Both decision buttons pass through here with "SI" or "NO". Refresca is set only on this
    ''' path, so leaving through CmdSalir closes the form without setting it.
    ''' </summary>
    Private Sub Decide(ByVal autoriza As String)
        SP_AutorizaOrdenCompra(GlbCodigoDwh, NumPedido, autoriza)
        Refresca = True
        Me.Close()
    End Sub

    Private Sub CmdSalir_Click(sender As Object, e As EventArgs) Handles CmdSalir.Click
        Me.Close()
    End Sub

End Class
