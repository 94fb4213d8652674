''' <summary>
''' Tablas tipadas de los reportes: cada renglón lleva los textos que el reporte imprime.
''' </summary>
Partial Public Class dsReportest
    Inherits DataSet

    ''' Renglones del pedido sin inventario impreso (GeneraReportePedidoSinInv); todas las columnas son texto.
    Partial Public Class dtPedidosSinInvTaldedexDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("dtPedidosSinInvTaldedex")
            For Each nombre As String In ("Id_Empresa id_sucursal LimiteCompras Pedido Depto Fecha Solicita Proveedor NomProveedor CentroGastos " &
                                 "Observ1 Observ2 Concepto Comprador Pedida Gastos Costo ImpIva SubTotalArt ImpIvaTotal SubTotal Total " &
                                 "NombreEmpresa CiudadEmpresa DireccionEmpresa RFCEmpresa TelefonoEmpresa Autorizacion").Split(" "c)
                Columns.Add(nombre, GetType(String))
            Next
        End Sub
    End Class
End Class
