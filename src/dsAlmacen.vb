''' <summary>
''' Typed dataset of the warehouse reports: the workshop order print (rptPedidosTallerAlmacen).
''' </summary>
Public Class dsAlmacen
    Inherits DataSet

    Public Sub New()
        DataSetName = "dsAlmacen"
        Tables.Add(New dtPedidosAlmacenDataTable)
    End Sub

    ''' <summary>Workshop order print: one row per order line.</summary>
    Public Class dtPedidosAlmacenDataTable
        Inherits DataTable
        Public Sub New()
            MyBase.New("dtPedidosAlmacen")
            For Each Columna As String In {"Id_Empresa", "Taller", "Almacen", "Movimiento", "Folio", "FechaRecepcion", "Id_Maquinaria", "TipoMaquinaria", "Marca", "Modelo", "Serie", "Id_Cliente", "Cliente", "DirCliente", "RFC_Cli", "Concepto", "Pedido", "FechaPedido", "Articulo", "Descripcion", "Cantidad", "Entregada", "Pendiente", "Devuelta", "NombreEmpresa", "CiudadEmpresa", "DireccionEmpresa", "RFCEmpresa", "TelefonoEmpresa", "Solicita", "Autorizo", "Mecanico", "EsPropia", "TipoPedido", "Precio", "Impuesto", "Importe", "Autorizacion"}
                Columns.Add(Columna)
            Next
        End Sub
    End Class
End Class
