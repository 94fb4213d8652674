''' <summary>
''' Ventana principal: contenedor MDI cuyo menú abre cada pantalla como hija.
''' </summary>
Public Class MdiPrincipal

    Private Sub MdiPrincipal_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Configuration has to load first, because the title below and every screen's queries read
        ' the globals it fills.
        CargaConfiguracion()
        Me.Text = "cyleDor - " & Glb_Modulo & " - " & Glb_NombreUsuario
    End Sub

    ''' <summary>
    ''' Each menu passes a form's default instance, so a screen that is already open is shown again
    ''' and brought forward instead of being opened twice.
    ''' </summary>
    Private Sub AbrePantalla(ByVal pantalla As Form)
        pantalla.MdiParent = Me
        pantalla.Show()
        pantalla.Activate()
    End Sub

    Private Sub mnuPedidosSinInv_Click(sender As Object, e As EventArgs) Handles mnuPedidosSinInv.Click
        AbrePantalla(frmPedidosSinInvTaldedex)
    End Sub

    Private Sub mnuAutorizaciones_Click(sender As Object, e As EventArgs) Handles mnuAutorizaciones.Click
        AbrePantalla(frmAutorizaciones)
    End Sub

    Private Sub mnuAnalisisFacturas_Click(sender As Object, e As EventArgs) Handles mnuAnalisisFacturas.Click
        AbrePantalla(FrmAnalisisMasivoFacturas)
    End Sub

    Private Sub mnuClasificacionArtxMov_Click(sender As Object, e As EventArgs) Handles mnuClasificacionArtxMov.Click
        AbrePantalla(FrmClasificacionArtxMov)
    End Sub

    Private Sub mnuSolicitudes_Click(sender As Object, e As EventArgs) Handles mnuSolicitudes.Click
        AbrePantalla(frmAbcSolicitudes)
    End Sub

    ''' <summary>
    ''' Closing the MDI parent also closes every child screen that is still open.
    ''' </summary>
    Private Sub mnuSalir_Click(sender As Object, e As EventArgs) Handles mnuSalir.Click
        Me.Close()
    End Sub

End Class
