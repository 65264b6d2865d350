''' <summary>
''' Typed dataset of the report data: one table per Crystal report that the forms fill row by row
''' (by column name) and hand to ReportDocument.SetDataSource.
''' </summary>
Public Class dsReportest
    Inherits DataSet

    Public Sub New()
        DataSetName = "dsReportest"
        Tables.Add(New dtPedidosAlmacenDataTable)
        Tables.Add(New RptMovtosAlmacenDataTable)
        Tables.Add(New dtPedidosSinInvDataTable)
    End Sub

    ''' <summary>Purchase order print (rptPedidosAlmacen): one row per order line.</summary>
    Public Class dtPedidosAlmacenDataTable
        Inherits DataTable
        Public Sub New()
            MyBase.New("dtPedidosAlmacen")
            For Each Columna As String In {"Id_Empresa", "id_sucursal", "Depto", "LimiteCompras", "Pedido", "Fecha", "Solicita", "Proveedor", "Comprador", "NomProveedor", "direccion", "rfc", "noExterior", "CentroGastos", "Observ1", "Observ2", "Articulo", "NombreArticulo", "Pedida", "Gastos", "VOR", "GastosArt", "Costo", "Neto", "ImpIvaTotal", "ImpIva", "SubTotal", "Total", "ImporteSinGastos", "iEtiqueta", "NombreEmpresa", "CiudadEmpresa", "DireccionEmpresa", "RFCEmpresa", "TelefonoEmpresa", "Es_Articulo", "Caso", "ServicioTaller", "Cotizacion", "Autorizacion", "CodFletero", "NomFletero", "id_Cliente", "NomCliente"}
                Columns.Add(Columna)
            Next
        End Sub
    End Class

    ''' <summary>Warehouse movement print (RptMovtosAlmacen): one row per movement line.</summary>
    Public Class RptMovtosAlmacenDataTable
        Inherits DataTable
        Public Sub New()
            MyBase.New("RptMovtosAlmacen")
            For Each Columna As String In {"TipoMovto", "Movimiento", "Articulo", "Division", "Depto", "Familia", "Descripcion", "Pedida", "Costo", "SubTotal", "Descuento", "ImpIva", "Importe", "Iva", "PorcDescuento"}
                Columns.Add(Columna)
            Next
        End Sub
    End Class

    ''' <summary>Order without inventory print (rptPedidosSinInv): one row per order line.</summary>
    Public Class dtPedidosSinInvDataTable
        Inherits DataTable
        Public Sub New()
            MyBase.New("dtPedidosSinInv")
            For Each Columna As String In {"Id_Empresa", "id_sucursal", "Pedido", "Tipo", "Fecha", "Proveedor", "NomProveedor", "Depto", "Comprador", "Concepto", "DetCtaConcepto", "DetSucursal", "DetConcepto", "DetNomSublibro", "DetImporte", "DetImpuestos", "DetRetenciones", "DetSubtotal", "TotSubtotal", "TotImpuestos", "TotRetenciones", "TotTotal", "NombreEmpresa", "CiudadEmpresa", "DireccionEmpresa", "RFCEmpresa", "TelefonoEmpresa", "Autorizacion"}
                Columns.Add(Columna)
            Next
        End Sub
    End Class
End Class
