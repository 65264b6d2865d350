' Updates one purchase order and prints a receipt report for an inventory movement. BtnActualiza
' asks the user to confirm, then calls a stored-procedure wrapper for the current company, branch
' and order. On success it rewrites shared status variables and the current grid row in place.
' EstableceSqlPedido returns the SELECT text for one order with its detail lines.
' GeneraReporteRECPED fills a Crystal report's header from a movement query, then binds the detail
' rows built by GeneraReporteMovtoAlmacen; both read through the shared Glb_cnnServer connection,
' which must be open.
Imports System.Windows.Forms
Imports System.Drawing

Imports System.Data
Imports System.Data.SqlClient

Partial Public Class FrmPedComp_InterCias
    Inherits System.Windows.Forms.Form

    Private Sub BtnActualiza()
        If MsgBox("Deseas actualizar el pedido de compra  : " & Trim(TxtPedido.Text), MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Actualizar Pedido") = MsgBoxResult.No Then Exit Sub

        ' The refresh flag is cleared before the update runs, so it stays False whether or not the
        ' update succeeds.
        NetVariables.RefrescaEstatusPedidoNew = False

        ' The update is keyed by company, the form's sSucursal and the trimmed order number; on a
        ' False result nothing on the form changes and no message is shown here.
        If Conexiones.PRO_SP_ActualizaPedidosCompras(NetVariables.Glb_Id_Empresa, sSucursal, Trim(TxtPedido.Text)) Then
            MsgBox("El pedido de compra se actualizo satisfactoriamente ", MsgBoxStyle.Information, "Pedido de compra actualizado")
            ' The same status and format texts are written into the grid row below, so a change to
            ' one must be made in both places.
            NetVariables.EstatusPedidoNew = "Actualizad"
            NetVariables.FormatoPedidoNew = "ORDEN"
            ' The grid row updated next is taken from Grid.CurrentCell after these four calls
            ' return, so that row must still be current afterwards.
            Reset()
            DesActivaControles()
            ActivaAcciones()
            DesActivaOpciones()
            ' Clearing the action, setting status and document type and painting the row white
            ' marks it as updated without re-querying the grid's data.
            Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColAccion").Value = ""
            Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColEstatus").Value = "Actualizad"
            Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColTipoDocto").Value = "ORDEN"
            Grid.Rows(Grid.CurrentCell.RowIndex).DefaultCellStyle.BackColor = Color.White
        End If

    End Sub
    ''' <summary>
    ''' Returns one row per detail line, with header, supplier and article values repeated on each.
    ''' Pedido1 and Tipo are trimmed and have single quotes doubled before being embedded in the
    ''' text.
    ''' </summary>
    Private Function EstableceSqlPedido(ByVal Pedido1 As String, ByVal Tipo As String) As String

        Dim SqlStr As String = ""

        SqlStr = ""
        SqlStr = SqlStr & " Select        "
        SqlStr = SqlStr & " P.id_empresa, "
        SqlStr = SqlStr & " P.id_sucursal,"
        SqlStr = SqlStr & " P.LimiteCompras,"
        SqlStr = SqlStr & " P.Pedido,     "
        SqlStr = SqlStr & " P.Tipo,       "
        SqlStr = SqlStr & " P.Fecha,      "
        SqlStr = SqlStr & " P.Proveedor,  "
        SqlStr = SqlStr & " PR.Nombre As NomProveedor,"

        SqlStr = SqlStr & " PR.direccion,PR.rfc, PR.cpostal, coalesce(PR.NoExterior,'') as NoExterior,  "
        SqlStr = SqlStr & " coalesce(PR.ClaveAux ,'') as ClaveAux, "

        SqlStr = SqlStr & " Solicita,     "
        SqlStr = SqlStr & " P. depto,     "
        SqlStr = SqlStr & " P.Estatus,    "
        SqlStr = SqlStr & " id_comprador, "
        SqlStr = SqlStr & " confirmo,     "
        SqlStr = SqlStr & " observ1,      "
        SqlStr = SqlStr & " observ2,      "
        SqlStr = SqlStr & " formato,      "
        SqlStr = SqlStr & " moneda,       "
        SqlStr = SqlStr & " P.autonumsuc, "
        SqlStr = SqlStr & " P.fum,        "
        SqlStr = SqlStr & " P.id_usuario, "
        SqlStr = SqlStr & " EstatusImp,   "
        SqlStr = SqlStr & " centrogastos, "
        SqlStr = SqlStr & " Articulos,    "
        SqlStr = SqlStr & " RecArticulos, "
        SqlStr = SqlStr & " Cantidad,     "
        SqlStr = SqlStr & " RecCantidad,  "
        SqlStr = SqlStr & " PD.Articulo,  "
        SqlStr = SqlStr & " A.Nombre As NombreArticulo,       "
        SqlStr = SqlStr & " PD.Pedida,                        "
        SqlStr = SqlStr & " PD.Gastos as GastosArt ,          "
        SqlStr = SqlStr & " P.Gastos ,                        "

        ' Coalesced to 0 when the order has no PedidosGastos row; the scalar subquery must match
        ' at most one row per order and company, or SQL Server fails the whole statement.
        SqlStr = SqlStr & " Coalesce((SELECT VOR FROM PedidosGastos   "
        SqlStr = SqlStr & " Where Pedido=P.Pedido and id_empresa=P.id_empresa),0) as VOR,"

        SqlStr = SqlStr & " PD.Costo ,                        "
        SqlStr = SqlStr & " PD.CostoNeto,                     "
        SqlStr = SqlStr & " PD.ImpIva,                        "
        ' Line subtotal uses net cost, not Costo: a CostoNeto of 12.50 with Pedida 4 gives 50.00.
        SqlStr = SqlStr & " (PD.costoneto  * PD.Pedida) As SubTotalArt,   "

        ' Header money columns are coalesced so a null reaches the caller as 0.
        SqlStr = SqlStr & " Coalesce(P.costo_sinGastos,0) as ImporteSinGastos,  "
        SqlStr = SqlStr & " Coalesce(P.SubTotal,0) as SubTotal,               "
        SqlStr = SqlStr & " Coalesce(P.Impuestos,0) as Impuestos,          "
        SqlStr = SqlStr & " Coalesce(P.Total,0) as Total,     "

        ' CodFletero is always returned as an empty string column.
        SqlStr = SqlStr & " '' As CodFletero ,     "
        SqlStr = SqlStr & " P.id_Cliente  ,                   "
        SqlStr = SqlStr & " P.Es_Articulo , P.ServicioTaller, P.Cotizacion ,"

        ' Caso is the highest case number among cases whose service folio matches a machinery
        ' reception whose movement equals the order's ServicioTaller, or 0 when there is none.
        SqlStr = SqlStr & " (Select CoalEsce (Max(C.Caso),0) From Casos C               "
        SqlStr = SqlStr & " inner join RecepcionMaquinaria R on C.id_FolioServicio = R.Folio  "
        SqlStr = SqlStr & "   Where  R.movimiento = P.ServicioTaller) As Caso             "

        ' Comma joins: the supplier is matched on both supplier and company, the detail only on
        ' order number and the article only on article code.
        SqlStr = SqlStr & " From Pedidos P,  PedidosDet PD ,                  "
        SqlStr = SqlStr & " Proveedores PR ,  alm.Articulos A  "
        SqlStr = SqlStr & " Where P.Proveedor = PR.Proveedor  "
        SqlStr = SqlStr & " And P.Pedido      = PD.Pedido                 "
        SqlStr = SqlStr & " And PD.Articulo   = A.Articulo  and p.Id_Empresa= PR.Id_Empresa        "
        SqlStr = SqlStr & " And P.Pedido      = '" & Replace(Trim(Pedido1), "'", "''") & "'   "
        SqlStr = SqlStr & " And P.Tipo        = '" & Replace(Trim(Tipo), "'", "''") & "'      "
        ' The company id is concatenated as is, without the quote doubling applied to the order
        ' and type.
        SqlStr = SqlStr & "  And P.Id_Empresa = '" & NetVariables.Glb_Id_Empresa & "'"

        Return SqlStr
    End Function
    ''' <summary>
    ''' sMovto is the movement id used for both the header query and the detail rows.
    ''' </summary>
    Private Sub GeneraReporteRECPED(ByVal sMovto As String)
        Dim Sql As String = ""
        Dim dt As New dsReportest.RptMovtosAlmacenDataTable
        Dim FORMA As New FrmReporte

        ' Reporte is reloaded from GlbRutaAccesoReportes plus a backslash plus
        ' NombreReporteCrystal, so the report name must be set before this call.
        Reporte.Load(NetVariables.GlbRutaAccesoReportes & "\" & NetVariables.NombreReporteCrystal)

        ' DatosEmpresa fills the global company values read next; each formula value is wrapped in
        ' single quotes so Crystal reads it as a string literal.
        DatosEmpresa(NetVariables.Glb_Id_Empresa)
        Reporte.DataDefinition.FormulaFields("Empresa").Text = "'" & Trim(NetVariables.GLb_NombreEmpresa) & "'"
        Reporte.DataDefinition.FormulaFields("CiudadEdoPaisEmpresa").Text = "'" & Trim(NetVariables.Glb_CiudadEdoPaisEmpresa) & "'"
        Reporte.DataDefinition.FormulaFields("DireccionEmpresa").Text = "'" & Trim(NetVariables.Glb_DomicilioEmpresa) & "'"
        Reporte.DataDefinition.FormulaFields("RFCEmpresa").Text = "'" & Trim(NetVariables.Glb_Rfc_Empresa) & "'"
        Reporte.DataDefinition.FormulaFields("TelefonoEmpresa").Text = "'" & Trim(NetVariables.Glb_TelefonoEmpresa) & "'"

        ' The inner join on suppliers drops movements whose supplier is missing, while the left
        ' join on Pedidos keeps movements without an order, leaving OC, FechaOC, SolicitaPedido
        ' and Comprador null.
        Sql = " Select M.id_empresa,    "
        Sql = Sql & " M.Id_sucursal,    "
        Sql = Sql & " M.Proveedor,      "
        Sql = Sql & " P.Nombre As NombreProveedor,          "
        Sql = Sql & " P.Direccion As DireccionProveedor,"
        Sql = Sql & " P.EntreCalles,    "
        Sql = Sql & " P.Colonia As ColoniaProveedor, "
        Sql = Sql & " P.Ciudad as CiudadProveedor,"
        Sql = Sql & " P.Edo As EstadoProveedor,"
        Sql = Sql & " P.Pais as PaisProveedor, "
        Sql = Sql & " P.Cpostal,    "
        Sql = Sql & " P.Telefono,   "
        Sql = Sql & " M.Tipo,       "
        Sql = Sql & " M.Folio,      "
        Sql = Sql & " M.Fecha,      "
        Sql = Sql & " M.Renglones,  "
        Sql = Sql & " M.referencia, "
        Sql = Sql & " M.Coment1,    "
        Sql = Sql & " M.Coment2,    "
        Sql = Sql & " M.Estatus,    "
        Sql = Sql & " M.TipoFactura DoctoOrigen,            "
        Sql = Sql & " M.Numerofactura As FolioDoctoOrigen,  "
        Sql = Sql & " M.FechaFactura  As FechaDoctoOrigen,  "
        Sql = Sql & " M.pedido1  As OC,             "
        Sql = Sql & " O.Fecha    As FechaOC ,       "
        Sql = Sql & " O.Solicita As SolicitaPedido, "
        Sql = Sql & " O.Id_Comprador As Comprador,  "
        Sql = Sql & " M.id_usuario , M.movimiento   "
        Sql = Sql & " FROM movtosinvent M           "
        Sql = Sql & " inner join proveedores p on m.proveedor = p.proveedor "
        Sql = Sql & " left join Pedidos O on O.pedido=M.pedido1     "
        Sql = Sql & " WHERE M.movimiento = @Movimiento   "

        ' Unlike the order query, the movement id is passed as a parameter.
        Dim cmdDatos1 As New SqlCommand(Sql, Glb_cnnServer)
        cmdDatos1.Parameters.AddWithValue("@Movimiento", Trim(sMovto))
        ' ExecuteReader sits outside the Try, so if it throws there is no reader to close and the
        ' exception reaches the caller.
        Dim Lector1 As SqlDataReader = cmdDatos1.ExecuteReader()

        Try
            ' Every matching row overwrites the same formula fields, so the last row read wins;
            ' with no rows the header fields keep the values loaded from the report file.
            If Lector1.HasRows() Then
                While Lector1.Read
                    Reporte.DataDefinition.FormulaFields("Sucursal").Text = "'" & Trim(Lector1("id_sucursal")) & "'"
                    Reporte.DataDefinition.FormulaFields("TipoMovto").Text = "'" & Trim(Lector1("Tipo")) & "'"
                    Reporte.DataDefinition.FormulaFields("Movimiento").Text = "'" & Trim(sMovto) & "'"
                    Reporte.DataDefinition.FormulaFields("FolioMovto").Text = "'" & Trim(Lector1("Folio")) & "'"
                    Reporte.DataDefinition.FormulaFields("FechaMovto").Text = "'" & Format(Lector1("Fecha"), "dd/MM/yyyy") & "'"
                    Reporte.DataDefinition.FormulaFields("Estatus").Text = "'" & Trim(Lector1("Estatus")) & "'"
                    ' ToString turns a null from the left join into an empty string before Trim.
                    Reporte.DataDefinition.FormulaFields("Pedido").Text = "'" & Trim(Lector1("OC").ToString) & "'"
                    ' A movement with no order has no order date, requester or buyer.
                    Reporte.DataDefinition.FormulaFields("FechaPedido").Text = "'" & If(IsDBNull(Lector1("FechaOC")), "", Format(Lector1("FechaOC"), "dd/MM/yyyy")) & "'"
                    Reporte.DataDefinition.FormulaFields("SolicitaPedido").Text = "'" & Trim(Lector1("SolicitaPedido").ToString) & "'"
                    Reporte.DataDefinition.FormulaFields("Comprador").Text = "'" & Trim(Lector1("Comprador").ToString) & "'"
                    Reporte.DataDefinition.FormulaFields("DoctoOrigen").Text = "'" & Trim(Lector1("DoctoOrigen")) & "'"
                    Reporte.DataDefinition.FormulaFields("FolioDoctoOrigen").Text = "'" & Trim(Lector1("FolioDoctoOrigen")) & "'"
                    ' This date is trimmed rather than formatted, so its text follows the current
                    ' culture's date conversion instead of dd/MM/yyyy.
                    Reporte.DataDefinition.FormulaFields("FechaDoctoOrigen").Text = "'" & Trim(Lector1("FechaDoctoOrigen")) & "'"
                    Reporte.DataDefinition.FormulaFields("Proveedor").Text = "'" & Trim(Lector1("Proveedor")) & "'"
                    Reporte.DataDefinition.FormulaFields("NombreProveedor").Text = "'" & Trim(Lector1("NombreProveedor")) & "'"
                    Reporte.DataDefinition.FormulaFields("DireccionProveedor").Text = "'" & Trim(Lector1("DireccionProveedor")) & "'"
                    Reporte.DataDefinition.FormulaFields("ColoniaProveedor").Text = "'" & Trim(Lector1("ColoniaProveedor")) & "'"
                    Reporte.DataDefinition.FormulaFields("MunicipioProveedor").Text = "'" & Trim(Lector1("CiudadProveedor")) & "'"
                    Reporte.DataDefinition.FormulaFields("EstadoProveedor").Text = "'" & Trim(Lector1("EstadoProveedor")) & "'"
                    Reporte.DataDefinition.FormulaFields("PaisProveedor").Text = "'" & Trim(Lector1("PaisProveedor")) & "'"
                    Reporte.DataDefinition.FormulaFields("ReferenciaMovto").Text = "'" & Trim(Lector1("Referencia")) & "'"
                    Reporte.DataDefinition.FormulaFields("ConceptoMovto").Text = "'" & Trim(Lector1("Coment1")) & "'"
                    Reporte.DataDefinition.FormulaFields("id_Usuario").Text = "'" & Trim(Lector1("id_Usuario")) & "'"
                End While
            End If
        Finally
            ' Closing in Finally frees the shared connection for the detail query even if setting
            ' a formula fails.
            Lector1.Close()
        End Try
        Lector1 = Nothing

        ' DETALLE
        dt = GeneraReporteMovtoAlmacen(NetVariables.Glb_Id_Empresa, Trim(sMovto))

        ' The detail table returned replaces the empty one created at the top and becomes the
        ' report's data source.
        Reporte.SetDataSource(dt)
        ' The viewer is shown modeless, so this method returns as soon as the form opens.
        FORMA.Visor.ReportSource = Reporte
        FORMA.WindowState = FormWindowState.Maximized
        FORMA.Show()
    End Sub
    ''' <summary>
    ''' Builds the detail SQL through EstableceSqlReporteMovtosAlmacenDetalle, then copies each
    ''' reader row into a report data table, turning money and quantity columns into two-decimal
    ''' text.
    ''' </summary>
    Public Function GeneraReporteMovtoAlmacen(ByVal Id_Empresa As String, ByVal sMovimiento As String) As DataTable
        ' Any error jumps to L0, which shows the message and returns an empty table, so the caller
        ' never receives the exception.
        On Error GoTo L0
        Dim SqlStr As String
        Dim dt As DataTable

        SqlStr = EstableceSqlReporteMovtosAlmacenDetalle(Trim(sMovimiento))

        dt = New dsReportest.RptMovtosAlmacenDataTable

        Dim cmdDatos As New SqlCommand(SqlStr, Glb_cnnServer)
        Dim Lector As SqlDataReader = cmdDatos.ExecuteReader()

        With dt
            dt.Rows.Clear()
            If Lector.HasRows() Then
                Do While Lector.Read
                    Dim dr As DataRow
                    dr = dt.NewRow
                    dr("TipoMovto") = Trim(Lector("Tipo"))
                    dr("Movimiento") = Trim(Lector("Movimiento"))
                    dr("Articulo") = Trim(Lector("Articulo"))
                    dr("Division") = Trim(Lector("Division"))
                    dr("Depto") = Trim(Lector("Depto"))
                    dr("Familia") = Trim(Lector("Familia"))
                    dr("Descripcion") = Trim(Lector("nombre"))
                    ' Quantity goes into the Pedida column; FormatNumber with 2 decimals and the
                    ' culture's grouping turns 1234.5 into text such as 1,234.50.
                    dr("Pedida") = FormatNumber(Lector("Cantidad"), 2)
                    dr("Costo") = FormatNumber(Lector("Costo"), 2)
                    dr("SubTotal") = FormatNumber(Lector("SubTotal"), 2)
                    dr("Descuento") = FormatNumber(Lector("Descuento"), 2)
                    dr("ImpIva") = FormatNumber(Lector("Impuesto"), 2)
                    dr("Importe") = FormatNumber(Lector("Importe"), 2)
                    ' The VAT and discount-percent columns are copied as trimmed text, not
                    ' formatted.
                    dr("Iva") = Trim(Lector("Iva"))
                    dr("PorcDescuento") = Trim(Lector("PorcDscto"))
                    dt.Rows.Add(dr)
                Loop
            End If
        End With
        ' On the normal path the reader is closed and the Return keeps execution from falling into
        ' the handler below.
        Lector.Close()
        Lector = Nothing
        Return dt
L0:
        ' The handler closes the reader if one was opened and clears any rows already added before
        ' reporting the error.
        If Lector IsNot Nothing Then Lector.Close()
        Lector = Nothing
        dt.Rows.Clear()
        MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error ( GeneraReporteMovtoAlmacen ) ")
        Return dt
    End Function

End Class
