Imports System.Data.SqlClient

Partial Public Class frmPedidosSinInvTaldedex
    Inherits System.Windows.Forms.Form

    Private Sub frmPedidosSinInvTaldedex_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The consultation combos get True and the capture combos get False, so each pair is
        ' filled from the same source in two variants.
        pubRellenarCboSucursales(CboSucursalConsulta, True, New String() {})
        pubRellenarCboSucursales(CmbSucursal, False, New String() {})
        CargaUsuarios(CboSolicitaPedidoConsulta, True, "Id")
        CargaUsuarios(CmbSolicitaPedido, False, "Id")
        ' El comprador del pedido (Id_Comprador) es la clave de un usuario.
        Using cnn = Glb_cnnServer()
            ' One reader fills both buyer combos from the same rows, so capture and consultation
            ' show the same trimmed user names in Usuario order.
            Dim Dr = New SqlCommand("Select Usuario From Gob_Usuarios Order By Usuario", cnn).ExecuteReader()
            While Dr.Read()
                CmbComprador.Items.Add(Trim(Dr("Usuario")))
                CboCompradorConsulta.Items.Add(Trim(Dr("Usuario")))
            End While
        End Using
        ' Setting SelectedIndex to 0 needs each of these combos to already hold at least one item;
        ' an empty one throws ArgumentOutOfRangeException, so the filling above must come first.
        For Each Combo In {CboEstatusConsulta, CboEstatusAutorizacionConsulta, CboSucursalConsulta, CboLimiteComprasConsulta,
                           CboDepartamentoConsulta, CboCompradorConsulta, CboConsultaPedidoCheque, CboTipoProv, CboTipoProvAcr}
            Combo.SelectedIndex = 0
        Next
        ' La lista abre en el mes en curso.
        DpFechaIni.Value = DateSerial(Year(Date.Today), Month(Date.Today), 1)
        ' The range runs from the first of the current month to today, so on the 1st both pickers
        ' show the same day.
        DpFechaFin.Value = Date.Today
        ' Each load starts from a new, empty table.
        dtTempPedidosSinInv = New dsReportest.dtPedidosSinInvTaldedexDataTable
        ' The screen opens idle: header cleared and locked, the five action buttons on, Aceptar
        ' and Cancela off, then the index list is loaded with the current filters.
        Reset()
        DesActivaControles()
        DesActivaOpciones()
        ActivaAcciones()
        Me.Text = My.Application.Info.ProductName
        RellenaGrid()
    End Sub

    ''' <summary>
    ''' Limpia el encabezado, sus totales y los renglones del pedido en pantalla; no toca el estado
    ''' del último pedido cargado (EstatusPedido, ...).
    ''' </summary>
    Private Sub Reset()
        ' Only the direct children of the two containers are visited, so controls nested inside a
        ' panel within them are not cleared.
        For Each Control As Control In Fra_Pedidos.Controls.Cast(Of Control).Concat(GroupBox1.Controls.Cast(Of Control))
            ' Bajo Mono, Text = "" deja elegido el renglón del combo: se quita la selección antes.
            If TypeOf Control Is ComboBox Then DirectCast(Control, ComboBox).SelectedIndex = -1
            If TypeOf Control Is TextBox OrElse TypeOf Control Is ComboBox Then Control.Text = ""
        Next
        ' The currency falls back to the first item rather than staying blank, so this needs
        ' CmbMoneda to hold at least one item.
        CmbMoneda.SelectedIndex = 0
        DpFecha.Value = Date.Today
        ' Clearing GridArti also removes the yellow totals row that RellenaGridArti adds.
        GridArti.Rows.Clear()
        GridSucursales.Rows.Clear()
    End Sub

    ''' <summary>
    ''' This and DesActivaAcciones switch the same five buttons; together with the Opciones pair,
    ''' the screen is either idle (actions on, Aceptar/Cancela off) or editing (the reverse).
    ''' </summary>
    Private Sub ActivaAcciones()
        For Each Boton In {CmdNuevo, CmdModificar, CmdConsultar, CmdCancelar, CmdActualizar}
            Boton.Enabled = True
        Next
    End Sub

    Private Sub DesActivaAcciones()
        For Each Boton In {CmdNuevo, CmdModificar, CmdConsultar, CmdCancelar, CmdActualizar}
            Boton.Enabled = False
        Next
    End Sub

    Private Sub ActivaOpciones()
        CmdAceptar.Enabled = True
        CmdCancela.Enabled = True
    End Sub

    Private Sub DesActivaOpciones()
        CmdAceptar.Enabled = False
        CmdCancela.Enabled = False
    End Sub

    ''' <summary>
    ''' Abre el encabezado a la captura. Los renglones se editan solo en un pedido ya guardado
    ''' (MODIFICAR): el nuevo aún no tiene número.
    ''' </summary>
    Private Sub ActivaControles(ByVal Modo As String)
        ' The comparison is exact and case-sensitive, so any mode other than "MODIFICAR" leaves
        ' the four line buttons disabled.
        Fra_Pedidos.Enabled = True
        For Each Boton In {CmdAgregaArticulos, CmdModificaArticulos, CmdQuitaArticulos, CmdConsultaArticulos}
            Boton.Enabled = (Modo = "MODIFICAR")
        Next
    End Sub

    Private Sub DesActivaControles()
        ' Disabling the frame blocks input to every control inside it, whatever their own Enabled
        ' values.
        Fra_Pedidos.Enabled = False
        For Each Boton In {CmdAgregaArticulos, CmdModificaArticulos, CmdQuitaArticulos, CmdConsultaArticulos}
            Boton.Enabled = False
        Next
    End Sub

    ''' <summary>
    ''' Carga el pedido en el encabezado y en el estado de la forma, con sus renglones y sus
    ''' sucursales. False si no existe.
    ''' </summary>
    Private Function TraerDatosPedido(ByVal Pedido1 As String, ByVal Tipo As String) As Boolean
        ' The row is found by company, number and type; when none matches, the function returns
        ' False before changing any field or control, so the previous screen and state remain.
        Using cnn = Glb_cnnServer()
            Dim Cmd As New SqlCommand("Select * From Pedidos Where Id_Empresa = @Empresa And Pedido = @Pedido And Tipo = @Tipo", cnn)
            Cmd.Parameters.AddWithValue("@Empresa", Trim(Glb_Id_Empresa))
            Cmd.Parameters.AddWithValue("@Pedido", Trim(Pedido1))
            Cmd.Parameters.AddWithValue("@Tipo", Trim(Tipo))
            Using Dr = Cmd.ExecuteReader()
                If Not Dr.Read() Then Return False
                ' These form-level values are read later: EstatusPedido by Actualiza, Pedido by
                ' CmdAceptar_Click.
                Pedido = Trim(Dr("Pedido"))
                TipoPedido = Trim(Dr("Tipo"))
                FechaPedido = Dr("Fecha")
                Sucursal = Trim(Dr("Id_Sucursal"))
                CveEmpresa = Val(Dr("Id_Empresa"))
                ' Val reads only the leading digits, so "12A" gives 12 and a non-numeric text
                ' gives 0.
                CveSucursal = Val(Sucursal)
                EstatusPedido = Trim(Dr("Estatus"))
                EstatusImpresion = Trim(Dr("EstatusImp"))
                ' Appending "" turns a DBNull into an empty string before Trim; columns read
                ' without it must hold a value, or the string conversion throws.
                DeptoPedido = Trim(Dr("Depto") & "")
                Id_Autorizacion = Trim(Dr("Id_Autorizacion") & "")
                AutoNumSuc = Trim(Dr("AutoNumSuc") & "")

                TxtPedido.Text = Pedido
                TxtAutoNumSuc.Text = AutoNumSuc
                DpFecha.Value = FechaPedido
                CmbSucursal.Text = Sucursal
                CmbLimiteCompras.Text = Trim(Dr("LimiteCompras") & "")
                CmbTipo.Text = TipoPedido
                CmbTipoDocto.Text = Trim(Dr("Formato") & "")
                CmbDepartamento.Text = DeptoPedido
                TxtCodProveedor.Text = Trim(Dr("Proveedor"))
                TxtIdCliente.Text = Trim(Dr("Id_Cliente") & "")
                CmbComprador.Text = Trim(Dr("Id_Comprador") & "")
                CmbSolicitaPedido.Text = Trim(Dr("Solicita") & "")
                TxtConcepto.Text = Trim(Dr("Observ1") & "")
                txtComentarios.Text = Trim(Dr("Observ2") & "")
                CmbMoneda.Text = Trim(Dr("Moneda"))
                TxtEstatus.Text = EstatusPedido
                txtUsuario.Text = Trim(Dr("Id_Usuario") & "")
                ' Only the date part of Fum is shown, as day/month/year.
                txtFum.Text = Format(Dr("Fum"), "dd/MM/yyyy")

                ' Ordered figures (first four) and received figures (last four) are shown with two
                ' decimals and the current culture's grouping, e.g. 1234.5 as "1,234.50" under
                ' en-US.
                TxtArtPed.Text = FormatNumber(Dr("Articulos"), 2)
                TxtCantPed.Text = FormatNumber(Dr("Cantidad"), 2)
                TxtCostoPed.Text = FormatNumber(Dr("Subtotal"), 2)
                TxtNetoPed.Text = FormatNumber(Dr("Total"), 2)
                TxtArtRec.Text = FormatNumber(Dr("RecArticulos"), 2)
                TxtCantRec.Text = FormatNumber(Dr("RecCantidad"), 2)
                TxtCostoRec.Text = FormatNumber(Dr("RecCosto"), 2)
                TxtNetoRec.Text = FormatNumber(Dr("RecNeto"), 2)
            End Using
        End Using
        ' These run after the reader is closed; RellenaGridArti and RellenaGridSuc query by
        ' TxtPedido.Text, so they must follow its assignment above.
        TxtNomProveedor.Text = TraeProveedor(Trim(TxtCodProveedor.Text), "", "PROVEEDOR")
        TxtNomCliente.Text = TraeCliente(Trim(TxtIdCliente.Text))
        RellenaGridArti()
        RellenaGridSuc()
        Return True
    End Function

    ''' <summary>
    ''' Guarda según AccionPedidosSinInv: 1 el pedido nuevo (en Captura, con el número de 10
    ''' dígitos que sigue), 2 los cambios al encabezado, 5 la cancelación del pedido elegido. El
    ''' departamento es también el centro de gastos del pedido, que leen la impresión y los reportes.
    ''' </summary>
    Private Sub CmdAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdAceptar.Click
        ' Parameters specific to each case are added inside the Select, and @Empresa, @Pedido,
        ' @Usuario and @Fum are added after it, so every statement receives them.
        Dim Sql As String = ""
        Using cnn = Glb_cnnServer()
            Dim Cmd As New SqlCommand("", cnn)
            Select Case AccionPedidosSinInv
                Case 1, 2
                    ' Only new and modified orders require a provider; cancellation skips this
                    ' check.
                    If Trim(TxtCodProveedor.Text) = "" Then
                        MsgBox("Captura el Proveedor del Pedido", MsgBoxStyle.Critical, "Proveedor no Valido")
                        Exit Sub
                    End If
                    If AccionPedidosSinInv = 1 Then
                        ' The highest number is found by string comparison inside the ten-digit
                        ' range and increased by one: "0000000041" gives 42, formatted as
                        ' "0000000042". With no rows, the DBNull becomes "" and Val gives 0, so
                        ' the first order is "0000000001".
                        Cmd.CommandText = "Select Max(Pedido) From Pedidos Where Pedido Between '0000000000' And '9999999999'"
                        AutoNumero = Val(Cmd.ExecuteScalar() & "") + 1
                        Pedido = Format(AutoNumero, "0000000000")
                        ' A new order starts with EstatusImp "NO", Confirmo and TempAutorizado
                        ' "PENDIENTE" and Id_Autorizacion 0; Depto is written to both Depto and
                        ' CentroGastos.
                        Sql = "Insert Into Pedidos (Id_Empresa, Pedido, Tipo, Estatus, EstatusImp, Confirmo, TempAutorizado, Id_Autorizacion, " &
                              "Id_Sucursal, Fecha, Formato, Proveedor, Id_Cliente, LimiteCompras, Depto, CentroGastos, Id_Comprador, Id_Solicita, Solicita, " &
                              "Observ1, Observ2, Moneda, Id_Usuario, Fum) Values (@Empresa, @Pedido, @Tipo, @Estatus, @No, @Pendiente, " &
                              "@Pendiente, 0, @Sucursal, @Fecha, @Formato, @Proveedor, @Cliente, @Limite, @Depto, @Depto, @Comprador, @IdSolicita, " &
                              "@Solicita, @Observ1, @Observ2, @Moneda, @Usuario, @Fum)"
                        ' Tipo and Estatus are set only on insert; the update below leaves both
                        ' unchanged.
                        Cmd.Parameters.AddWithValue("@Tipo", Trim(CmbTipo.Text))
                        Cmd.Parameters.AddWithValue("@Estatus", Trim(TxtEstatus.Text))
                        Cmd.Parameters.AddWithValue("@No", "NO")
                        Cmd.Parameters.AddWithValue("@Pendiente", "PENDIENTE")
                    Else
                        ' The update matches on company and number only, while TraerDatosPedido
                        ' also filters by type.
                        Pedido = Trim(TxtPedido.Text)
                        Sql = "Update Pedidos Set Id_Sucursal = @Sucursal, Fecha = @Fecha, Formato = @Formato, Proveedor = @Proveedor, " &
                              "Id_Cliente = @Cliente, LimiteCompras = @Limite, Depto = @Depto, CentroGastos = @Depto, Id_Comprador = @Comprador, " &
                              "Id_Solicita = @IdSolicita, Solicita = @Solicita, Observ1 = @Observ1, Observ2 = @Observ2, Moneda = @Moneda, " &
                              "Id_Usuario = @Usuario, Fum = @Fum Where Id_Empresa = @Empresa And Pedido = @Pedido"
                    End If
                    Cmd.Parameters.AddWithValue("@Sucursal", Trim(CmbSucursal.Text))
                    Cmd.Parameters.AddWithValue("@Fecha", DpFecha.Value.Date)
                    Cmd.Parameters.AddWithValue("@Formato", Trim(CmbTipoDocto.Text))
                    Cmd.Parameters.AddWithValue("@Proveedor", Trim(TxtCodProveedor.Text))
                    Cmd.Parameters.AddWithValue("@Cliente", Trim(TxtIdCliente.Text))
                    Cmd.Parameters.AddWithValue("@Limite", Trim(CmbLimiteCompras.Text))
                    Cmd.Parameters.AddWithValue("@Depto", Trim(CmbDepartamento.Text))
                    Cmd.Parameters.AddWithValue("@Comprador", Trim(CmbComprador.Text))
                    ' With nothing selected SelectedValue is Nothing, so the column is stored as
                    ' NULL, while Solicita still receives the combo text.
                    Cmd.Parameters.AddWithValue("@IdSolicita", If(CmbSolicitaPedido.SelectedValue, DBNull.Value))
                    Cmd.Parameters.AddWithValue("@Solicita", Trim(CmbSolicitaPedido.Text))
                    Cmd.Parameters.AddWithValue("@Observ1", Trim(TxtConcepto.Text))
                    Cmd.Parameters.AddWithValue("@Observ2", Trim(txtComentarios.Text))
                    Cmd.Parameters.AddWithValue("@Moneda", Trim(CmbMoneda.Text))
                ' Cancellation uses the Pedido that CmdCancelar_Click set from the grid and reads
                ' nothing from the header.
                Case 5
                    Sql = "Update Pedidos Set Estatus = @Estatus, Id_Usuario = @Usuario, Fum = @Fum Where Id_Empresa = @Empresa And Pedido = @Pedido"
                    Cmd.Parameters.AddWithValue("@Estatus", "CANCELADO")
                ' Any other action, such as 3 (consult) or 0, writes nothing and leaves the screen
                ' as it is.
                Case Else
                    Exit Sub
            End Select
            Cmd.CommandText = Sql
            Cmd.Parameters.AddWithValue("@Empresa", Trim(Glb_Id_Empresa))
            Cmd.Parameters.AddWithValue("@Pedido", Pedido)
            Cmd.Parameters.AddWithValue("@Usuario", Glb_Usuario)
            ' Fum stores the full timestamp, while Fecha above keeps only the date.
            Cmd.Parameters.AddWithValue("@Fum", Date.Now)
            Cmd.ExecuteNonQuery()
        End Using
        Select Case AccionPedidosSinInv
            Case 1
                MsgBox("Se Ha Generado el Pedido : " & Pedido, MsgBoxStyle.Information, "Pedido Generado")
            Case 2
                MsgBox("El Pedido : " & Pedido & " Ha Sido Modificado", MsgBoxStyle.Information, "Pedido Modificado")
            Case 5
                MsgBox("El Pedido : " & Pedido & " Ha Sido Cancelado", MsgBoxStyle.Information, "Pedido Cancelado")
        End Select
        ' After saving, the screen returns to the idle state, switches to the index tab and
        ' reloads the list so the change shows.
        Reset()
        ActivaAcciones()
        DesActivaOpciones()
        DesActivaControles()
        SSTab.SelectedTab = TabIndice
        Me.Text = My.Application.Info.ProductName
        RellenaGrid()
    End Sub

    Private Sub CmdModificar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdModificar.Click
        If Grid.Rows.Count <= 1 Then
            MsgBox("Selecciona Una Celda Valida e Intenta de Nuevo La Funcion", MsgBoxStyle.Information, "Celda Invalida")
            Exit Sub
        End If
        ' The action is set before the lookup, so it stays 2 even when the order is not found.
        AccionPedidosSinInv = 2
        ' This needs a current cell whose ColPedido and ColTipo values are not Nothing, or
        ' ToString throws.
        Pedido = Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColPedido").Value.ToString)
        TipoPedido = Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColTipo").Value.ToString)
        Fila = Grid.CurrentCell.RowIndex
        Columna = Grid.CurrentCell.ColumnIndex
        ' On success the header opens with the line buttons enabled, because the mode is
        ' "MODIFICAR".
        If TraerDatosPedido(Pedido, TipoPedido) = True Then
            ActivaControles("MODIFICAR") : SSTab.SelectedTab = TabPedidos
            ActivaOpciones() : DesActivaAcciones()
            Me.Text = My.Application.Info.ProductName & "( Modificando Pedido " & Trim(Pedido) & " )"
        Else
            MsgBox("El Pedido : " & Trim(Pedido) & " No Ha Sido Localizado, Refresca Los Datos", MsgBoxStyle.Critical, "Pedido no Localizado")
        End If
    End Sub

    ''' <summary>
    ''' Actualiza el pedido cargado (en captura y autorizado, lo revisa Actualiza): pasa a ACTUALIZAD.
    ''' </summary>
    Private Sub BtnActualiza()
        ' Only the status, user and Fum change; the row is matched by the TxtPedido text that
        ' TraerDatosPedido filled.
        Using cnn = Glb_cnnServer()
            Dim Cmd As New SqlCommand("Update Pedidos Set Estatus = @Estatus, Id_Usuario = @Usuario, Fum = @Fum Where Id_Empresa = @Empresa And Pedido = @Pedido", cnn)
            Cmd.Parameters.AddWithValue("@Estatus", "ACTUALIZAD")
            Cmd.Parameters.AddWithValue("@Usuario", Glb_Usuario)
            Cmd.Parameters.AddWithValue("@Fum", Date.Now)
            Cmd.Parameters.AddWithValue("@Empresa", Trim(Glb_Id_Empresa))
            Cmd.Parameters.AddWithValue("@Pedido", Trim(TxtPedido.Text))
            Cmd.ExecuteNonQuery()
        End Using
        ' The message reads TxtPedido before Reset clears it; swapping these lines would show an
        ' empty number.
        MsgBox("El Pedido : " & Trim(TxtPedido.Text) & " Ha Sido Actualizado", MsgBoxStyle.Information, "Pedido Actualizado")
        Reset()
        Me.Text = My.Application.Info.ProductName
        ' The tab and button states are left as they were; only the title and the list are
        ' refreshed.
        RellenaGrid()
    End Sub

    Private Sub BtnReporteDetallado_Click(sender As System.Object, e As System.EventArgs) Handles BtnReporteDetallado.Click
        If MsgBox("Deseas Generar El Reporte Detallado de los Pedidos de Compras Con los Parametros Seleccionados", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Generar Reporte de Pedidos De Compras") = MsgBoxResult.Yes Then
            ' The viewer opens only when GeneraReportePedidosSinInventariar returns True;
            ' otherwise nothing is shown.
            If GeneraReportePedidosSinInventariar() Then
                Dim TForm As New FrmReporte
                NombreReporteCrystal = "rptPedidosSinInvViajes.rpt"
                TForm.Text = "Reporte de Pedidos Sin Inventario Detallado"
                ' The path is joined with &, so GlbRutaAccesoReportes must already end with a path
                ' separator.
                Reporte.Load(GlbRutaAccesoReportes & NombreReporteCrystal)
                ' Formula field text is a Crystal formula, so literal text is wrapped in single
                ' quotes.
                Reporte.DataDefinition.FormulaFields.Item("Titulo").Text = "'Reporte Detallado de Pedidos de Compras Sin Inventariar'"
                ' The period shows the filter dates as day/month/year, e.g. "'Periodo Del :
                ' 01/03/… Al 17/03/…'".
                Reporte.DataDefinition.FormulaFields.Item("Periodo").Text = "'Periodo Del : " & Format(DpFechaIni.Value, "dd/MM/yyyy") & " Al " & Format(DpFechaFin.Value, "dd/MM/yyyy") & "'"
                ' The refresh comes after the formulas are set and before the report is handed to
                ' the viewer.
                Reporte.Refresh()
                TForm.Visor.ReportSource = Reporte
                TForm.WindowState = FormWindowState.Maximized
                TForm.Show()
            End If
        End If
    End Sub

End Class
