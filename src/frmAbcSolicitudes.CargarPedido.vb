' Looks up one request by its number and writes its header and line items into text boxes and a
' date picker that the caller passes in, using one of three queries chosen by the request type.
' Each branch reads rows with a data reader whose closing also closes the shared server
' connection. The first row writes a header block, every row appends one item block, and every row
' rewrites the same header fields. The Boolean result tells the caller whether the request was
' accepted. Reset blanks the five numbered groups of input controls, and the supervisor button
' enables the requester selector.
Imports System.Data.SqlClient

Partial Public Class frmAbcSolicitudes

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when the request has rows and passes the format or type check. Returns False
    ''' when there are no rows or a row fails the check. The controls are ByRef only so that they
    ''' can be written; the method never replaces the references, only their Text or Value.
    ''' </summary>
    Private Function CargarPedido(ByVal Pedido As String, ByRef Control As System.Windows.Forms.TextBox, ByVal TipoPedidos As String, ByRef Empresa As TextBox, ByRef sucursal As TextBox, ByRef Limite As TextBox, ByRef Total As TextBox, ByRef DpFecha As DateTimePicker, ByRef Proveedor As TextBox) As Boolean

        CargarPedido = True

        ' The type is trimmed and upper-cased before each comparison, so " inventario " picks this
        ' branch. Any value that matches none of the named types falls through to the service
        ' query in the final Else.
        If UCase(Trim(TipoPedidos)) = "INVENTARIO" Then

            Dim cStrSql As String = ""
            cStrSql = cStrSql & " Select P.id_Empresa,  "
            cStrSql = cStrSql & " P.Proveedor,          "
            cStrSql = cStrSql & " P.Id_Sucursal, P.LimiteCompras,           "
            cStrSql = cStrSql & " P.Total,              "
            cStrSql = cStrSql & " P.Observ1, P.Observ2,                     "
            cStrSql = cStrSql & " P.Proveedor,PR.Nombre as NomProveedor,    "
            cStrSql = cStrSql & " P.Pedido,PD.Pedida,A.Articulo,P.Fecha,    "
            cStrSql = cStrSql & " Convert(VarChar(25),A.Nombre)as Nombre,   "
            ' The line total is (tax + cost) times the quantity ordered. For example, Costo 100,
            ' ImpIva 16 and Pedida 3 give 348.
            cStrSql = cStrSql & " PD.Costo,PD.ImpIva ,(PD.ImpIva + PD.Costo)"
            cStrSql = cStrSql & " * Pedida as CostoArticulo, P.Formato      "
            ' Uses old-style comma joins with the conditions in the Where clause. An item row
            ' appears only when its article and the request's supplier both exist.
            cStrSql = cStrSql & " From PedidosDet PD,        Pedidos P, "
            cStrSql = cStrSql & " Articulos A ,Proveedores PR               "
            cStrSql = cStrSql & " Where P.Pedido  = PD.Pedido               "
            cStrSql = cStrSql & " And A.Articulo  = PD.Articulo             "
            cStrSql = cStrSql & " And P.Proveedor = PR.Proveedor            "
            cStrSql = cStrSql & " And P.Pedido    = @Pedido  "

            Dim cmdTmp As New SqlCommand(cStrSql, Conexiones.Glb_cnnServer())
            cmdTmp.Parameters.AddWithValue("@Pedido", Trim(Pedido))
            ' CloseConnection ties the connection's lifetime to this reader, so the Close call at
            ' the end of the branch is what releases the connection.
            Dim drTmp As SqlDataReader = cmdTmp.ExecuteReader(CommandBehavior.CloseConnection)

            Dim I As Integer = 0

            ' When there are no rows at all, the method takes the Else path below, which clears
            ' the output controls.
            If drTmp.HasRows = True Then
                ' The summary box is emptied before the loop so that items from a previously
                ' loaded request are not kept.
                Control.Text = ""
                While drTmp.Read()

                    ' Formato comes from the request header, not the item. A failing row stops the
                    ' loop and returns False. If it is the first row, the summary box stays empty
                    ' while the other fields keep whatever they held before.
                    If Trim(UCase(drTmp("Formato"))) <> "SOLICITUD" Then
                        MsgBox("El Pedido ingresado no es de tipo solicitud, no es posible añadirlo", MsgBoxStyle.Critical, "Pedido <> De Solicitud")
                        CargarPedido = False
                        Exit While
                    End If

                    If I = 0 Then
                        Control.Text = Control.Text & "Provee   :  " & drTmp("Proveedor") & vbNewLine
                        Control.Text = Control.Text & "Nombre   :  " & drTmp("NomProveedor") & vbNewLine
                        Control.Text = Control.Text & "Observ1  :  " & drTmp("Observ1") & vbNewLine
                        Control.Text = Control.Text & "Observ2  :  " & drTmp("Observ2") & vbNewLine & vbNewLine
                        Control.Text = Control.Text & "Articulos del Pedido :" & vbNewLine
                    End If

                    ' These header fields are reassigned on every row with the same request-level
                    ' columns, so the values left at the end come from the last row read.
                    Empresa.Text = Trim(drTmp("id_Empresa"))
                    sucursal.Text = Trim(drTmp("id_Sucursal"))
                    Limite.Text = Trim(drTmp("LimiteCompras"))
                    Total.Text = FormatNumber(drTmp("Total"), 2)
                    Proveedor.Text = Trim(drTmp("Proveedor"))

                    ' Assigning a date earlier than the picker's MinDate would throw, so such
                    ' dates, and only those, are replaced by today's date. The value is reduced to
                    ' a day-precision string before it is converted back to a date.
                    If CDate(drTmp("Fecha")) >= DpFecha.MinDate Then
                        DpFecha.Value = Format(drTmp("Fecha"), "dd/MM/yyyy")
                    Else
                        DpFecha.Value = Format(Date.Today, "dd/MM/yyyy")
                    End If

                    Control.Text = Control.Text & "Cant. : " & drTmp("Pedida") & vbNewLine
                    Control.Text = Control.Text & "Arti. : " & drTmp("Articulo") & vbNewLine
                    Control.Text = Control.Text & "Nomb. : " & drTmp("Nombre") & vbNewLine

                    Control.Text = Control.Text & "Cost. : " & drTmp("Costo") & vbNewLine
                    Control.Text = Control.Text & "Iva . : " & drTmp("ImpIva") & vbNewLine
                    Control.Text = Control.Text & "Tota. : " & drTmp("CostoArticulo") & vbNewLine & vbNewLine
                    I = I + 1
                    ' Re-asserting True on each row means the result is True once the loop runs to
                    ' completion. The result is False only if a format check ends the loop early.
                    CargarPedido = True
                End While

            Else
                ' The Limite and Proveedor boxes are left untouched on this path. Only the
                ' summary, company, branch and total boxes are cleared.
                MsgBox("La Solicitud no tiene articulos para agregar, verifica tipo solicitud ('SIN INVENTARIO' O 'CON INVENTARIO')", MsgBoxStyle.Critical, "Solicitud Sin Articulos")
                Control.Text = ""
                Empresa.Text = ""
                sucursal.Text = ""
                Total.Text = ""
                CargarPedido = False
            End If
            drTmp.Close()

        ElseIf UCase(Trim(TipoPedidos)) = "COTIZACION" Or UCase(Trim(TipoPedidos)) = "TRASLADO" Or UCase(Trim(TipoPedidos)) = "ACOND" Or UCase(Trim(TipoPedidos)) = "TALLER" Or UCase(Trim(TipoPedidos)) = "GARANTIA" Then
            Dim cStrSql As String = ""
            cStrSql = cStrSql & " Select P.id_Empresa,  "
            cStrSql = cStrSql & " P.Id_Sucursal,        "
            cStrSql = cStrSql & " P.GrupoGastos,        "
            cStrSql = cStrSql & " P.TotalCosto ,        "
            cStrSql = cStrSql & " P.TotalPrecioVenta,   "
            cStrSql = cStrSql & " C.id_cliente,         "
            cStrSql = cStrSql & " C.nombre  as Cliente, "
            cStrSql = cStrSql & " P.Pedido,PD.Pedida, "
            cStrSql = cStrSql & " A.Articulo,P.Fecha, "
            cStrSql = cStrSql & " Convert(VarChar(25),A.Nombre) As Nombre,  "
            cStrSql = cStrSql & " PD.Costo, PD.PrecioVenta, PD.ImpIvaCosto, "
            cStrSql = cStrSql & " PD.ImpIvaPrecioVenta, Pd.SubtotalCosto,   "
            cStrSql = cStrSql & " PD.SubtotalPrecioVenta, P.tipo,           "
            cStrSql = cStrSql & " T.TipoMaquinaria, Mo.Modelo, Ma.Marca,    "
            cStrSql = cStrSql & " P.movimiento, m.serie, "
            ' This correlated subquery builds the mechanic's full name from the employee linked to
            ' the machinery reception. If any name part is NULL, the concatenation yields NULL.
            cStrSql &= " (Select nombre +' ' + app + ' ' +apm from Empleados where id_empleado =r.id_empleado) as Mecanico"
            cStrSql = cStrSql & " From PedidosTallerDet PD  "
            cStrSql = cStrSql & " inner join PedidosTaller  P on P.pedido   = pd.pedido  "
            cStrSql = cStrSql & " inner join Articulos A on A.articulo      = pd.articulo   "
            ' All of these joins are inner joins. A request without a matching reception, machine,
            ' brand, model, machine type or client returns no rows, which is reported as having no
            ' items.
            cStrSql = cStrSql & " inner join RecepcionMaquinaria  R on r.Movimiento =p.movimiento     "
            cStrSql = cStrSql & " inner join Maquinaria M on M.Id_Maquinaria = R.Id_Maquinaria  "
            cStrSql = cStrSql & " inner join Marcas  Ma on Ma.Id_Marca = M.id_marca "
            cStrSql = cStrSql & " inner join ModeloMaquinaria   Mo on Mo.Id_Modelo   = M.Id_Modelo  "
            cStrSql = cStrSql & " inner join TipoMaquinaria  T on T.Id_TipoMaquinaria  = Mo.Id_TipoMaquinaria  "
            cStrSql = cStrSql & " inner join clientes C on c.id_cliente =M.id_cliente "
            cStrSql = cStrSql & " Where P.Pedido    = @Pedido                  "


            Dim cmdTmp As New SqlCommand(cStrSql, Conexiones.Glb_cnnServer())
            cmdTmp.Parameters.AddWithValue("@Pedido", Trim(Pedido))
            Dim drTmp As SqlDataReader = cmdTmp.ExecuteReader(CommandBehavior.CloseConnection)

            ' The counter is not initialised explicitly, but it starts at 0 as every Integer local
            ' does. That 0 lets the first row write the header block.
            Dim i As Integer

            If drTmp.HasRows = True Then
                Control.Text = ""
                While drTmp.Read()

                    ' The row's type must be one of the same five values accepted by the branch
                    ' condition. Otherwise the loop ends and the method returns False.
                    If Trim(UCase(drTmp("Tipo"))) <> "COTIZACION" And Trim(UCase(drTmp("Tipo"))) <> "TRASLADO" And Trim(UCase(drTmp("Tipo"))) <> "ACOND" And Trim(UCase(drTmp("Tipo"))) <> "TALLER" And Trim(UCase(drTmp("Tipo"))) <> "GARANTIA" Then
                        MsgBox("El Numero Ingresado No Es Solicitud, No Es Posible Añadirlo A La Solicitud", MsgBoxStyle.Critical, "Pedido <> De Solicitud")
                        CargarPedido = False
                        Exit While
                    End If

                    If i = 0 Then
                        Control.Text = Control.Text & "Servicio   :  " & drTmp("Movimiento") & vbNewLine
                        Control.Text = Control.Text & "Cliente   :  " & drTmp("id_cliente") & vbNewLine
                        Control.Text = Control.Text & "Nombre   :  " & drTmp("Cliente") & vbNewLine
                        Control.Text = Control.Text & "Maquinaria   :  " & drTmp("TipoMaquinaria") & "-" & drTmp("Marca") & "-" & drTmp("Modelo") & "-" & drTmp("Serie") & vbNewLine
                        Control.Text = Control.Text & "Tipo  :  " & drTmp("tipo") & vbNewLine
                        Control.Text = Control.Text & "Mecanico  :  " & drTmp("Mecanico") & vbNewLine & vbNewLine
                        Control.Text = Control.Text & "Articulos del Pedido :" & vbNewLine

                    End If

                    Empresa.Text = Trim(drTmp("id_Empresa"))
                    sucursal.Text = Trim(drTmp("id_Sucursal"))
                    ' In this branch the Limite box receives the expense group rather than a
                    ' purchase limit, and Total shows the total sale price. The supplier box is
                    ' not written.
                    Limite.Text = Trim(drTmp("GrupoGastos"))
                    Total.Text = FormatNumber(drTmp("TotalPrecioVenta"), 2)
                    If CDate(drTmp("Fecha")) >= DpFecha.MinDate Then
                        DpFecha.Value = Format(drTmp("Fecha"), "dd/MM/yyyy")
                    Else
                        DpFecha.Value = Format(Date.Today, "dd/MM/yyyy")
                    End If

                    Control.Text = Control.Text & "Cant. : " & drTmp("Pedida") & vbNewLine
                    Control.Text = Control.Text & "Arti. : " & drTmp("Articulo") & vbNewLine
                    Control.Text = Control.Text & "Nomb. : " & drTmp("Nombre") & vbNewLine

                    ' The item lines show sale price, sale-price tax and sale-price subtotal,
                    ' although the labels still read cost.
                    Control.Text = Control.Text & "Cost. : " & drTmp("PrecioVenta") & vbNewLine
                    Control.Text = Control.Text & "Iva . : " & drTmp("ImpIvaPrecioVenta") & vbNewLine
                    Control.Text = Control.Text & "Tota. : " & drTmp("SubtotalPrecioVenta") & vbNewLine & vbNewLine
                    i = i + 1
                    CargarPedido = True
                End While
            Else
                MsgBox("La Solicitud No Tiene Articulos Para Agregar,Verifica Tipo Solicitud ('COTIZACION','TRASLADO','ACOND','TALLER','GARANTIA')", MsgBoxStyle.Critical, "Pedido Sin Articulos")
                Control.Text = ""
                Empresa.Text = ""
                sucursal.Text = ""
                Total.Text = ""
                CargarPedido = False
            End If
            drTmp.Close()
        Else

            ' This is the fallback for any other type string. It reads service lines that have a
            ' free-text concept instead of an article, so the articles table is not joined.
            Dim cStrSql As String = ""
            cStrSql = cStrSql & " Select P.Id_Empresa,P.ID_Sucursal,                            "
            cStrSql = cStrSql & " P.LimiteCompras,P.Total,                  "
            cStrSql = cStrSql & " P.Proveedor , PR.Nombre as NomProveedor, P.Observ1,P.Observ2, "
            cStrSql = cStrSql & " P.Pedido,PD.Pedida,PD.Concepto, P.Fecha,                      "
            cStrSql = cStrSql & " PD.Costo , PD.ImpIva, (PD.ImpIva + PD.Costo)                  "
            ' The same line-total formula as in the inventory branch, (ImpIva + Costo) * Pedida.
            cStrSql = cStrSql & " * Pedida as CostoArticulo, P.Formato                          "
            cStrSql = cStrSql & " From PedidoServicios PD,Pedidos P,Proveedores PR              "
            cStrSql = cStrSql & " Where P.Pedido  = PD.Pedido                                   "
            cStrSql = cStrSql & " And P.Proveedor = PR.Proveedor                                "
            cStrSql = cStrSql & " And P.Pedido = @Pedido                         "

            Dim cmdTmp As New SqlCommand(cStrSql, Conexiones.Glb_cnnServer())
            cmdTmp.Parameters.AddWithValue("@Pedido", Trim(Pedido))
            Dim drTmp As SqlDataReader = cmdTmp.ExecuteReader(CommandBehavior.CloseConnection)

            Dim I As Integer = 0

            If drTmp.HasRows = True Then
                Control.Text = ""
                While drTmp.Read()

                    If Trim(UCase(drTmp("Formato"))) <> "SOLICITUD" Then
                        MsgBox("El Numero Ingresado No Es Solicitud, No Es Posible Añadirlo A La Solicitud", MsgBoxStyle.Critical, "Pedido <> De Solicitud")
                        CargarPedido = False
                        Exit While
                    End If


                    If I = 0 Then
                        Control.Text = Control.Text & "Provee   :  " & drTmp("Proveedor") & vbNewLine
                        Control.Text = Control.Text & "Nombre   :  " & drTmp("NomProveedor") & vbNewLine
                        Control.Text = Control.Text & "Observ1  :  " & drTmp("Observ1") & vbNewLine
                        Control.Text = Control.Text & "Observ2  :  " & drTmp("Observ2") & vbNewLine & vbNewLine
                        Control.Text = Control.Text & "Articulos del Pedido :" & vbNewLine

                    End If


                    Empresa.Text = Trim(drTmp("id_Empresa"))
                    ' The supplier box is not written in this branch, although the query selects
                    ' the supplier.
                    sucursal.Text = Trim(drTmp("id_Sucursal"))
                    Limite.Text = Trim(drTmp("LimiteCompras"))
                    Total.Text = FormatNumber(drTmp("Total"), 2)

                    If CDate(drTmp("Fecha")) >= DpFecha.MinDate Then
                        DpFecha.Value = Format(drTmp("Fecha"), "dd/MM/yyyy")
                    Else
                        DpFecha.Value = Format(Date.Today, "dd/MM/yyyy")
                    End If

                    ' Unlike the other two branches, the numeric item values here are formatted
                    ' with two decimals.
                    Control.Text = Control.Text & "Cant. : " & FormatNumber(drTmp("Pedida"), 2) & vbNewLine
                    Control.Text = Control.Text & "Conc. : " & drTmp("Concepto") & vbNewLine

                    Control.Text = Control.Text & "Cost. : " & FormatNumber(drTmp("Costo"), 2) & vbNewLine
                    Control.Text = Control.Text & "Iva . : " & FormatNumber(drTmp("ImpIva"), 2) & vbNewLine
                    Control.Text = Control.Text & "Tota. : " & FormatNumber(drTmp("CostoArticulo"), 2) & vbNewLine & vbNewLine

                    I = I + 1
                    CargarPedido = True
                End While
            Else
                ' This message, like the inventory branch's, suggests checking the request type,
                ' because a request stored under another type's tables yields no rows here.
                MsgBox("La solicitud no tiene articulos para agregar, verifica tipo solicitud ('SIN INVENTARIO' O 'CON INVENTARIO')", MsgBoxStyle.Critical, "Solicitud Sin Articulos")
                Control.Text = ""
                Empresa.Text = ""
                sucursal.Text = ""
                Total.Text = ""
                CargarPedido = False
            End If
            ' Closing the reader also closes the connection, because the reader was opened with
            ' CloseConnection.
            drTmp.Close()
        End If

    End Function

    ''' <summary>
    ''' Blanks every per-slot input, numbered 1 to 5, plus the unnumbered subject box, and unchecks
    ''' the five confirmation boxes. It does not touch the date pickers or the requester selector.
    ''' </summary>
    Private Sub Reset()

        txtAsunto.Text = ""
        TxtAsunto1.Text = ""
        TxtAsunto2.Text = ""
        TxtAsunto3.Text = ""
        TxtAsunto4.Text = ""
        TxtAsunto5.Text = ""

        txtPedido1.Text = ""
        txtPedido2.Text = ""
        txtPedido3.Text = ""
        txtPedido4.Text = ""
        txtPedido5.Text = ""

        txtCuerpoMensaje1.Text = ""
        txtCuerpoMensaje2.Text = ""
        txtCuerpoMensaje3.Text = ""
        txtCuerpoMensaje4.Text = ""
        txtCuerpoMensaje5.Text = ""

        ChkOK1.Checked = False
        ChkOK2.Checked = False
        ChkOK3.Checked = False
        ChkOK4.Checked = False
        ChkOK5.Checked = False

        txtEmpresa1.Text = ""
        txtEmpresa2.Text = ""
        txtEmpresa3.Text = ""
        txtEmpresa4.Text = ""
        txtEmpresa5.Text = ""

        txtSucursal1.Text = ""
        txtSucursal2.Text = ""
        txtSucursal3.Text = ""
        txtSucursal4.Text = ""
        txtSucursal5.Text = ""

        txtLimite1.Text = ""
        txtLimite2.Text = ""
        txtLimite3.Text = ""
        txtLimite4.Text = ""
        txtLimite5.Text = ""

        txtConcepto1.Text = ""
        txtConcepto2.Text = ""
        txtConcepto3.Text = ""
        txtConcepto4.Text = ""
        txtConcepto5.Text = ""

        txtTotal1.Text = ""
        txtTotal2.Text = ""
        txtTotal3.Text = ""
        txtTotal4.Text = ""
        txtTotal5.Text = ""

        TxtProveedor1.Text = ""
        TxtProveedor2.Text = ""
        TxtProveedor3.Text = ""
        TxtProveedor4.Text = ""
        TxtProveedor5.Text = ""

    End Sub

    ''' <summary>
    ''' Only enables the requester combo box and never disables it. The handler omits the event
    ''' parameters, which Visual Basic allows for a Handles clause.
    ''' </summary>
    Private Sub CmdSupervisor_Click() Handles cmdSupervisor.Click

        cmbNombreSolicita.Enabled = True

    End Sub

End Class
