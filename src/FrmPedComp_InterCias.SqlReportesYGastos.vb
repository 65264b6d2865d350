' Builds the SQL text for the summary and detailed purchase-order reports, the SQL for one
' warehouse movement's detail lines, and the expense totals shown on the form. Both report queries
' read the same date pickers, combos and supplier box and apply the same filters, so the two
' reports cover the same orders. CalculaTotalGastos reads the expense boxes, writes the prorated,
' non-prorated and grand totals, and only then calls TotalComprobacion. limpiaGastos puts "0" back
' into the prorated expense boxes and the total.
Partial Public Class FrmPedComp_InterCias
    Inherits System.Windows.Forms.Form

#Region "ESTABLECE SQL DE LA COMPROBACION"


    ''' <summary>
    ''' Summary query with one row per order of Tipo 'UNICO' that has a CentroGastos. Pedidos is
    ''' joined to PedidosTienda and Proveedores through the comma list and the Where equalities.
    ''' Importe is costo plus impiva, so costo 100 and impiva 16 give 116.
    ''' </summary>
    Private Function EstableceSqlReporte() As String
        Dim sSQL As String

        sSQL = ""
        sSQL = sSQL + " Select P.Fecha,       "
        sSQL = sSQL + " P.id_Empresa,         "
        sSQL = sSQL + " P.id_Sucursal,        "
        sSQL = sSQL + " P.Pedido,             "
        sSQL = sSQL + " P.Centrogastos,       "
        sSQL = sSQL + " P.Proveedor,          "
        sSQL = sSQL + " PR.Nombre As NomProveedor , "
        sSQL = sSQL + " P.Depto,              "
        sSQL = sSQL + " P.LimiteCompras,      "
        sSQL = sSQL + " P.Estatus,            "
        sSQL = sSQL + " P.Cantidad,           "
        sSQL = sSQL + " P.Observ1,            "
        sSQL = sSQL + " P.Observ2,            "
        sSQL = sSQL + " P.Cantidad,           "
        sSQL = sSQL + " P.costo As SubTotal,  "
        sSQL = sSQL + " P.impiva,             "
        sSQL = sSQL + " (P.costo+P.impiva) As Importe         "
        sSQL = sSQL + " From Pedidos P,                       "
        sSQL = sSQL + " PedidosTienda PT, Proveedores PR      "
        sSQL = sSQL + " Where PT.pedido = P.pedido            "
        sSQL = sSQL + " And P.Proveedor = PR.Proveedor        "
        ' Only the date part of each picker is formatted into a quoted literal, and both bounds
        ' are inclusive.
        sSQL = sSQL + " And Fecha  >= '" & Format(DpFechaIni.Value, "yyyy/MM/dd") & "'"
        sSQL = sSQL + " And Fecha  <= '" & Format(DpFechaFin.Value, "yyyy/MM/dd") & "'"
        sSQL = sSQL + " And P.Tipo  = 'UNICO'                                         "
        sSQL = sSQL + " And CentroGastos is not null                                  "

        If Trim(UCase(CboEstatusConsulta.Text)) <> "TODAS" And Trim(UCase(CboEstatusConsulta.Text)) <> "TODOS" And Len(Trim(UCase(CboEstatusConsulta.Text))) >= 1 Then
            sSQL = sSQL + " And P.Estatus = '" & Replace(Trim(CboEstatusConsulta.Text), "'", "''") & "'"
        End If

        ' The company filter is always added and comes from the global company id rather than from
        ' a control.
        sSQL = sSQL + " And P.id_Empresa = '" & Trim(NetVariables.Glb_Id_Empresa) & "'"


        If Trim(UCase(CboSucursalConsulta.Text)) <> "TODAS" And Trim(UCase(CboSucursalConsulta.Text)) <> "TODOS" And Len(Trim(UCase(CboSucursalConsulta.Text))) >= 1 Then
            sSQL = sSQL + " And P.Id_Sucursal = '" & Replace(Trim(CboSucursalConsulta.Text), "'", "''") & "'"
        End If


        ' Any non-blank supplier text is matched exactly after trimming.
        If Len(Trim(txtProveedorConsulta.Text)) > 0 Then
            sSQL = sSQL + " And P.Proveedor = '" & Replace(Trim(txtProveedorConsulta.Text), "'", "''") & "'"
        End If


        ' The test looks at the displayed Text, but the value written into the filter is
        ' SelectedValue, so the stored comprador id is compared and not the shown name.
        If Trim(UCase(CboCompradorConsulta.Text)) <> "TODAS" And Trim(UCase(CboCompradorConsulta.Text)) <> "TODOS" And Len(Trim(UCase(CboCompradorConsulta.Text))) >= 1 Then
            sSQL = sSQL + " And Id_Comprador = '" & Replace(Trim(CboCompradorConsulta.SelectedValue), "'", "''") & "'"
        End If
        If Trim(UCase(CboLimiteComprasConsulta.Text)) <> "TODAS" And Trim(UCase(CboLimiteComprasConsulta.Text)) <> "TODOS" And Len(UCase(CboLimiteComprasConsulta.Text)) >= 1 Then
            sSQL = sSQL + " And P.LimiteCompras = '" & Replace(Trim(CboLimiteComprasConsulta.Text), "'", "''") & "'"
        End If

        ' Rows are sorted by company, branch, date and order number, which keeps all rows of one
        ' order next to each other.
        sSQL = sSQL + " Order By P.Id_empresa Asc, P.id_sucursal Asc, P.Fecha Asc, P.Pedido Asc   "

        EstableceSqlReporte = sSQL

    End Function

    'SQL DE DETALLE
    Private Function EstableceSqlReporteDetallado() As String
        ' Detail variant with one row per order line. It adds the PedidosDet and Articulos joins
        ' and keeps the summary's filters, so an order with no lines, or whose articles are
        ' missing from Articulos, drops out of this report.
        Dim sSQL As String

        sSQL = ""
        sSQL = sSQL + " Select P.Fecha,               "
        sSQL = sSQL + " P.id_Empresa,                 "
        sSQL = sSQL + " P.id_Sucursal,                "
        sSQL = sSQL + " P.Pedido,                     "
        sSQL = sSQL + " P.Centrogastos,               "
        sSQL = sSQL + " P.Proveedor,                  "
        sSQL = sSQL + " PR.Nombre As NomProveedor ,   "
        sSQL = sSQL + " P.Depto,                      "
        sSQL = sSQL + " P.LimiteCompras,              "
        sSQL = sSQL + " P.Estatus,                    "
        sSQL = sSQL + " P.Observ1, P.Observ2,         "
        sSQL = sSQL + " PD.Renglon,                   "
        sSQL = sSQL + " PD.Articulo,                  "
        sSQL = sSQL + " PD.RecPed ,                  "
        sSQL = sSQL + " A.Nombre As NomArticulo,      "
        sSQL = sSQL + " PD.Pedida,                    "
        sSQL = sSQL + " PD.CostoNeto,                 "
        sSQL = sSQL + " PD.impiva,                    "
        ' The line subtotal includes IVA and is multiplied by the ordered quantity, so CostoNeto
        ' 10, impiva 1.6 and Pedida 5 give 58.
        sSQL = sSQL + " (PD.CostoNeto + PD.impiva) * Pd.Pedida As SubTotalArt             "
        sSQL = sSQL + " From Pedidos P, PedidosDet PD,                                    "
        sSQL = sSQL + " PedidosTienda PT, Proveedores PR, Articulos A                     "
        sSQL = sSQL + " Where PT.pedido = P.Pedido                                        "
        sSQL = sSQL + " And PD.Articulo = A.Articulo                                      "
        sSQL = sSQL + " And PD.Pedido   = P.Pedido                                        "
        sSQL = sSQL + " And P.Proveedor = PR.Proveedor                                    "
        sSQL = sSQL + " And P.Fecha >= '" & Format(DpFechaIni.Value, "yyyy/MM/dd") & "'  "
        sSQL = sSQL + " And P.Fecha  <= '" & Format(DpFechaFin.Value, "yyyy/MM/dd") & "'  "
        sSQL = sSQL + " And P.Tipo  = 'UNICO'                                             "
        sSQL = sSQL + " And CentroGastos is not null                                      "

        If Trim(UCase(CboEstatusConsulta.Text)) <> "TODAS" And Trim(UCase(CboEstatusConsulta.Text)) <> "TODOS" And Len(Trim(UCase(CboEstatusConsulta.Text))) >= 1 Then
            sSQL = sSQL + " And P.Estatus = '" & Replace(Trim(CboEstatusConsulta.Text), "'", "''") & "'"
        End If

        ' As in the summary, the company filter is unconditional.
        sSQL = sSQL + " And P.id_Empresa = '" & Trim(NetVariables.Glb_Id_Empresa) & "'"


        If Trim(UCase(CboSucursalConsulta.Text)) <> "TODAS" And Trim(UCase(CboSucursalConsulta.Text)) <> "TODOS" And Len(Trim(UCase(CboSucursalConsulta.Text))) >= 1 Then
            sSQL = sSQL + " And P.Id_Sucursal = '" & Replace(Trim(CboSucursalConsulta.Text), "'", "''") & "'"
        End If


        If Len(Trim(txtProveedorConsulta.Text)) > 0 Then
            sSQL = sSQL + " And P.Proveedor = '" & Replace(Trim(txtProveedorConsulta.Text), "'", "''") & "'"
        End If


        ' The filter value comes from SelectedValue, while the decision to filter comes from Text.
        If Trim(UCase(CboCompradorConsulta.Text)) <> "TODAS" And Trim(UCase(CboCompradorConsulta.Text)) <> "TODOS" And Len(Trim(UCase(CboCompradorConsulta.Text))) >= 1 Then
            sSQL = sSQL + " And Id_Comprador = '" & Replace(Trim(CboCompradorConsulta.SelectedValue), "'", "''") & "'"
        End If
        If Trim(UCase(CboLimiteComprasConsulta.Text)) <> "TODAS" And Trim(UCase(CboLimiteComprasConsulta.Text)) <> "TODOS" And Len(UCase(CboLimiteComprasConsulta.Text)) >= 1 Then
            sSQL = sSQL + " And P.LimiteCompras = '" & Replace(Trim(CboLimiteComprasConsulta.Text), "'", "''") & "'"
        End If

        ' The sort order matches the summary, so the lines of one order stay together and in date
        ' order.
        sSQL = sSQL + " Order By P.Id_empresa Asc, P.id_sucursal Asc, P.Fecha Asc, P.Pedido Asc   "

        EstableceSqlReporteDetallado = sSQL

    End Function

#End Region
    ''' <summary>
    ''' Non-numeric text in any expense box makes CDbl throw InvalidCastException, and then none of
    ''' the totals are written and TotalComprobacion is not reached.
    ''' </summary>
    Public Sub CalculaTotalGastos()
        ' Blank total and IVA boxes become 0 so later readers get a number, and boxes that already
        ' have text keep it unchanged.
        txtTotalCostoSinGastos.Text = IIf(Len(Trim(txtTotalCostoSinGastos.Text)) <= 0, 0, txtTotalCostoSinGastos.Text)
        txtTotalCostoconGastos.Text = IIf(Len(Trim(txtTotalCostoconGastos.Text)) <= 0, 0, txtTotalCostoconGastos.Text)
        txtTotalGastosArt.Text = IIf(Len(Trim(txtTotalGastosArt.Text)) <= 0, 0, txtTotalGastosArt.Text)
        txtIvaPedimento.Text = IIf(Len(Trim(txtIvaPedimento.Text)) <= 0, 0, txtIvaPedimento.Text)
        txtIvaAduanal.Text = IIf(Len(Trim(txtIvaAduanal.Text)) <= 0, 0, txtIvaAduanal.Text)
        txtIvaDHL.Text = IIf(Len(Trim(txtIvaDHL.Text)) <= 0, 0, txtIvaDHL.Text)
        txtIvaNoDeducible.Text = IIf(Len(Trim(txtIvaNoDeducible.Text)) <= 0, 0, txtIvaNoDeducible.Text)
        txtIvaFlete.Text = IIf(Len(Trim(txtIvaFlete.Text)) <= 0, 0, txtIvaFlete.Text)
        txtIvaRetenido.Text = IIf(Len(Trim(txtIvaRetenido.Text)) <= 0, 0, txtIvaRetenido.Text)
        txtIvaCompras.Text = IIf(Len(Trim(txtIvaCompras.Text)) <= 0, 0, txtIvaCompras.Text)

        ' An empty expense box counts as 0 (If converts only the box that has text). With DTA
        ' 100, FLETE 50 and FleteVOR 30, the prorated subtotal is 150, the non-prorated subtotal
        ' is 30 and the total is 180.
        Dim Suma_Total As Double = 0
        '*****************GASTOS PRORRATEADOS
        Suma_Total += If(Len(txtDTA.Text) = 0, 0, CDbl(txtDTA.Text))
        Suma_Total += If(Len(txtPREV.Text) = 0, 0, CDbl(txtPREV.Text))
        Suma_Total += If(Len(txtHONS.Text) = 0, 0, CDbl(txtHONS.Text))
        Suma_Total += If(Len(txtFLETE.Text) = 0, 0, CDbl(txtFLETE.Text))
        Suma_Total += If(Len(txtCTAA.Text) = 0, 0, CDbl(txtCTAA.Text))
        Suma_Total += If(Len(txtDSCN.Text) = 0, 0, CDbl(txtDSCN.Text))
        Suma_Total += If(Len(txtMAOB.Text) = 0, 0, CDbl(txtMAOB.Text))
        Suma_Total += If(Len(txtPaqueteria.Text) = 0, 0, CDbl(txtPaqueteria.Text))
        Suma_Total += If(Len(txtIGI.Text) = 0, 0, CDbl(txtIGI.Text))
        Suma_Total += If(Len(txtSEG.Text) = 0, 0, CDbl(txtSEG.Text))
        Suma_Total += If(Len(txtOTGA.Text) = 0, 0, CDbl(txtOTGA.Text))

        ' Written after the eleven prorated boxes are summed and before FleteVOR is added, so this
        ' field holds only the prorated part.
        txtGtosProrrateados.Text = Suma_Total

        '*****************GASTOS NO prorratear
        Suma_Total += If(Len(txtFleteVOR.Text) = 0, 0, CDbl(txtFleteVOR.Text))
        ' FleteVOR is shown on its own as the non-prorated amount and is also already counted in
        ' Suma_Total for the grand total.
        txtGtosSinProrratar.Text = If(Len(txtFleteVOR.Text) = 0, 0, CDbl(txtFleteVOR.Text))


        '***********TOTAL GASTO
        txtTOTALGTOS.Text = Suma_Total

        ' Called last, once the prorated, non-prorated and grand totals have all been updated.
        TotalComprobacion()


    End Sub

    ''' <summary>
    ''' Resets the eleven prorated boxes and the grand total to "0". FleteVOR and the prorated and
    ''' non-prorated total fields keep their values until CalculaTotalGastos runs again.
    ''' </summary>
    Public Sub limpiaGastos()
        txtDTA.Text = "0"
        txtPREV.Text = "0"
        txtHONS.Text = "0"
        txtFLETE.Text = "0"
        txtCTAA.Text = "0"
        txtDSCN.Text = "0"
        txtMAOB.Text = "0"
        txtPaqueteria.Text = "0"
        txtIGI.Text = "0"
        txtSEG.Text = "0"
        txtOTGA.Text = "0"
        txtTOTALGTOS.Text = "0"
    End Sub

    ''' <summary>
    ''' Detail lines of one inventory movement, for the warehouse movement print (RptMovtosAlmacen).
    ''' </summary>
    Private Function EstableceSqlReporteMovtosAlmacenDetalle(ByVal Movimiento As String) As String
        ' Inner joins keep only detail lines whose movement header and article both exist, with
        ' articles taken from the alm schema. The movement id is trimmed and its quotes doubled,
        ' and rows come back in Renglon order so the print follows the movement's line order.
        Dim Sql As String = ""
        Sql += " Select M.Tipo, D.Movimiento, D.Articulo, A.Division, A.Depto, A.Familia, A.Nombre, "
        Sql += " D.Cantidad, D.Costo, D.SubTotal, D.Descuento, D.Impuesto, D.Importe, D.Iva, D.PorcDscto "
        Sql += " From MovtosInventDet D Inner Join Movtosinvent M On D.Movimiento = M.Movimiento "
        Sql += " Inner Join alm.Articulos A On D.Articulo = A.Articulo "
        Sql += " Where D.Movimiento = '" & Replace(Trim(Movimiento), "'", "''") & "' Order By D.Renglon "
        Return Sql
    End Function
End Class
