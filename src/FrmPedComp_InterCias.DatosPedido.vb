' Loads one purchase order into the form, checks whether inventory movements reference an order,
' and reconciles the order's expense figures. TraerDatosPedido reads the Pedidos row that matches
' an order number and type and copies its fields into the controls. For each row it also reloads
' the concept, service and quote combos and calls RellenaGridReferencias, TraeGastos and
' RellenaGridArti. After the loop it calls TotalComprobacion, which copies each expense box into
' its matching "C_" box, computes three differences and colors the frames from the invoice-total
' difference. All queries run on the shared Glb_cnnServer connection, which must already be open
' for ExecuteReader to work.
Partial Public Class FrmPedComp_InterCias
    Inherits System.Windows.Forms.Form

#Region "Funciones /Procedimientos"
    ''' <summary>
    ''' Returns True when at least one row matches the trimmed order number and type. With no match
    ''' it returns False and leaves every control unchanged.
    ''' </summary>
    Private Function TraerDatosPedido(ByVal Pedido1 As String, ByVal Tipo As String) As Boolean
        Dim SqlComandox As SqlClient.SqlCommand
        Dim drRowsx As SqlClient.SqlDataReader
        Dim Cadenax As String

        Dim NoSucurs As Integer

        ' The left join means Id_Suc is null when there is no branch relation. The Coalesce calls
        ' turn missing optional texts into '' and missing amounts into 0, so Trim and FormatNumber
        ' below receive values for those columns.
        Cadenax = ""
        Cadenax = Cadenax & " Select        "
        Cadenax = Cadenax & " P.id_empresa,   "
        Cadenax = Cadenax & " P.id_sucursal, S.Id_Sucursal as Id_Suc, "
        Cadenax = Cadenax & " Coalesce(P.concepto_gasto,'') concepto_gasto,"
        Cadenax = Cadenax & " Pedido,       "
        Cadenax = Cadenax & " Tipo,         "
        Cadenax = Cadenax & " Fecha,        "
        Cadenax = Cadenax & " proveedor,    "
        Cadenax = Cadenax & " solicita,     "
        Cadenax = Cadenax & " depto,        "
        Cadenax = Cadenax & " P.Estatus,      "
        Cadenax = Cadenax & " Id_Cliente,   "
        ' The correlated subqueries yield '' when no client or employee matches the stored id.
        Cadenax = Cadenax & " Coalesce(( Select Nombre From Clientes C where C.Id_Cliente=P.id_Cliente ),'') as NomCliente,   "
        Cadenax = Cadenax & " P.Id_comprador, "
        Cadenax = Cadenax & " Coalesce((Select Nombre From Nom_Empleados E Where E.Id_Empleado = P.Id_Comprador),'')Comprador ,"
        Cadenax = Cadenax & " observ1,      "
        Cadenax = Cadenax & " observ2,      "
        Cadenax = Cadenax & " Coalesce(P.Pedimento,'') as Pedimento,       "
        Cadenax = Cadenax & " Coalesce(P.GUIA,'') as GUIA,       "
        Cadenax = Cadenax & " Coalesce(P.Referencia,'') as Referencia,       "
        Cadenax = Cadenax & " formato,      "
        Cadenax = Cadenax & " moneda, tcambio1 tcambio, "
        Cadenax = Cadenax & " coalesce(moneda_factura,'Pesos') moneda_factura ,       "
        Cadenax = Cadenax & " autonumsuc,   "
        Cadenax = Cadenax & " P.fum,          "
        Cadenax = Cadenax & " P.id_usuario,   "
        Cadenax = Cadenax & " EstatusImp,   "
        Cadenax = Cadenax & " centrogastos, "
        Cadenax = Cadenax & " Articulos,    "
        Cadenax = Cadenax & " RecArticulos, "
        Cadenax = Cadenax & " Cantidad,     "
        Cadenax = Cadenax & " RecCantidad,  "
        Cadenax = Cadenax & " Coalesce(P.Subtotal,0) as Subtotal,      "
        Cadenax = Cadenax & " Coalesce(P.Impuestos,0) as Impuestos,      "
        Cadenax = Cadenax & " Coalesce(P.Total,0) as Total, "
        Cadenax = Cadenax & " Coalesce(P.Gastos,0) as Gastos ,        "
        Cadenax = Cadenax & " Coalesce(P.VOR,0) as VOR,        "
        Cadenax = Cadenax & " RecNeto,      "
        Cadenax = Cadenax & " RecCosto,     "
        Cadenax = Cadenax & " Es_Articulo,  "
        Cadenax = Cadenax & " ServicioTaller,coalesce(proveedor_aa,'') proveedor_aa,coalesce(proveedor_dd,'')proveedor_dd, "
        Cadenax = Cadenax & " Cotizacion,"
        Cadenax = Cadenax & " Coalesce(P.Es_T1,0) as Es_T1,        "
        Cadenax = Cadenax & " Coalesce(P.IVA_Pedimento,0) as IVA_Pedimento,"
        Cadenax = Cadenax & " Coalesce(P.IVA_Aduanal,0) as IVA_Aduanal,"
        Cadenax = Cadenax & " Coalesce(P.IVA_DHL,0) as IVA_DHL,"
        Cadenax = Cadenax & " Coalesce(P.IVA_NoDeducible,0) as IVA_NoDeducible, "
        Cadenax = Cadenax & " Coalesce(P.IVA_Compras,0) as IVA_Compras, "
        Cadenax = Cadenax & " Coalesce(P.IVA_Retenido,0) as IVA_Retenido, "
        Cadenax = Cadenax & " Coalesce(P.IVA_Fletes,0) as IVA_Fletes"
        Cadenax = Cadenax & " From Pedidos P Left join Gob_Rel_DirEmpSuc S on P.Id_Sucursal= S.id_sucursal and P.Id_Empresa=S.Id_Empresa "
        Cadenax = Cadenax & " Where P.Pedido = @Pedido"
        Cadenax = Cadenax & " And P.Tipo     = @Tipo"

        ' Both parameters are trimmed, so surrounding spaces in the caller's values do not prevent
        ' a match.
        SqlComandox = New SqlClient.SqlCommand(Cadenax, Glb_cnnServer)
        SqlComandox.Parameters.AddWithValue("@Pedido", Trim(Pedido1))
        SqlComandox.Parameters.AddWithValue("@Tipo", Trim(Tipo))
        drRowsx = SqlComandox.ExecuteReader()

        NoSucurs = 0

        If drRowsx.HasRows = True Then
            ' If several rows come back, each pass overwrites the same controls and reloads the
            ' grids, so the last row's values are the ones left on screen.
            While drRowsx.Read()
                NoSucurs = NoSucurs + 1
                DpFecha.Value = CDate(drRowsx.Item("Fecha")).Date
                CmbTipoPedido.Text = drRowsx.Item("TIPO").ToString.ToUpper
                CmbSucursal.Text = drRowsx.Item("Id_Suc").ToString

                ' The concepts combo is refilled for the order's department before its Text is
                ' set, so the saved concept can match an item in the new list.
                Conexiones.pubRellenarCboConceptosGastos(CmbConceptoGastos, Trim(Glb_Id_Empresa), Trim(drRowsx.Item("depto")))
                CmbConceptoGastos.Text = Trim(drRowsx.Item("concepto_gasto"))
                DpFecha.Value = DpFecha.Value.Date
                TxtIdCliente.Text = Trim(drRowsx.Item("Id_Cliente"))
                ' The client name is shown only when the id is neither blank nor "0"; otherwise
                ' the name box is cleared.
                If Trim(TxtIdCliente.Text) <> "" And Trim(TxtIdCliente.Text) <> "0" And Len(TxtIdCliente.Text.Trim) > 0 Then
                    TxtNomCliente.Text = Trim(drRowsx.Item("NomCliente"))
                Else
                    TxtNomCliente.Text = ""
                End If
                ' Only UNICO orders show gpbUnico and load the workshop services and quotes for
                ' the client.
                If CmbTipoPedido.Text.Trim.ToUpper = "UNICO" Then
                    ' PadLeft(1) leaves any non-empty string unchanged, so this compares the
                    ' trimmed value with a ten-X marker. A match loads the services with nothing
                    ' preselected.
                    If Trim(drRowsx.Item("ServicioTaller")).PadLeft(1) = "XXXXXXXXXX" Then
                        Conexiones.CargaServiciosTallerxCliente(CboServicioTaller, Trim(TxtIdCliente.Text), "")
                    Else
                        Conexiones.CargaServiciosTallerxCliente(CboServicioTaller, Trim(TxtIdCliente.Text), drRowsx.Item("ServicioTaller"))
                        cboTipoRelCli.Text = "Servicio Taller"
                        ' The item checkbox is checked only when Es_Articulo equals 1.
                        ChkCreaArt.Checked = IIf(drRowsx.Item("Es_Articulo") = 1, True, False)
                    End If
                    ' A value of twelve zeros is treated as having no quote. When both a service
                    ' and a quote are set, cboTipoRelCli ends as "Cotizacion" because that
                    ' assignment runs last.
                    If Trim(drRowsx.Item("Cotizacion")) = "000000000000" Then
                        Conexiones.CargaCotizacionrxClienteSPedido(cboCotizacion, Trim(TxtIdCliente.Text), "")
                    Else
                        Conexiones.CargaCotizacionrxClienteSPedido(cboCotizacion, Trim(TxtIdCliente.Text), drRowsx.Item("Cotizacion"))
                        cboTipoRelCli.Text = "Cotizacion"
                    End If
                    gpbUnico.Visible = True
                Else
                    gpbUnico.Visible = False
                End If

                CmbMoneda.Text = Trim(drRowsx.Item("Moneda"))
                txt_MonedaFactura.Text = Trim(drRowsx.Item("Moneda_Factura"))
                ' tcambio is the aliased tcambio1 column. Val takes the leading numeric part, and
                ' the same rate goes to both txtTC and txt_TC.
                txtTC.Text = Val(drRowsx.Item("tcambio"))

                CmbMonedaFact.Text = Trim(drRowsx.Item("Moneda_Factura"))
                txt_TC.Text = Val(drRowsx.Item("tcambio"))
                ' The folio is six characters starting at position 5 of the order number; for
                ' example, "ABCD000123" gives "000123".
                TxtFolio.Text = Trim(Mid(drRowsx.Item("Pedido"), 5, 6))
                CmbTipoDocto.Text = Trim(drRowsx.Item("Formato"))
                txtUsuario.Text = Trim(drRowsx.Item("Id_Usuario"))
                TxtEstatus.Text = Trim(drRowsx.Item("Estatus"))
                ' The last-modified stamp is shown as day/month/year with a 24-hour time.
                txtFum.Text = Format(drRowsx.Item("Fum"), "dd/MM/yyyy HH:mm:ss")
                txtComprador.Text = Trim(drRowsx.Item("Comprador"))
                CmbSolicitaPedido.Text = Trim(drRowsx.Item("Solicita"))
                TxtConcepto.Text = Trim(drRowsx.Item("Observ1"))
                txt_Referencia.Text = Trim(drRowsx.Item("Referencia"))
                txt_Pedimento.Text = Trim(drRowsx.Item("Pedimento"))
                txt_GUIA.Text = Trim(drRowsx.Item("GUIA"))
                txt_NumProvaa.Text = drRowsx.Item("proveedor_aa")
                txt_NumProvdd.Text = drRowsx.Item("proveedor_dd")
                ' Quantities and amounts are formatted with two decimals, for example 1234.5
                ' becomes "1,234.50" under the regional separators.
                TxtArtPed.Text = FormatNumber(drRowsx.Item("articulos"), 2) & ""
                TxtArtRec.Text = FormatNumber(drRowsx.Item("recarticulos"), 2) & ""
                TxtCantPed.Text = FormatNumber(drRowsx.Item("cantidad"), 2) & ""
                TxtCantRec.Text = FormatNumber(drRowsx.Item("reccantidad"), 2) & ""
                TxtNetoPed.Text = FormatNumber(drRowsx.Item("Total"), 2) & ""
                TxtNetoRec.Text = FormatNumber(drRowsx.Item("recneto"), 2) & ""
                TxtCostoPed.Text = FormatNumber(drRowsx.Item("Subtotal"), 2) & ""
                TxtCostoRec.Text = FormatNumber(drRowsx.Item("reccosto"), 2) & ""

                ' Es_T1 is coalesced to 0 in the query, so a null value leaves the checkbox
                ' unchecked.
                chkEsT1.Checked = CBool(drRowsx.Item("Es_T1"))
                txtIvaPedimento.Text = FormatNumber(drRowsx.Item("IVA_Pedimento"), 2) & ""
                txtIvaAduanal.Text = FormatNumber(drRowsx.Item("IVA_Aduanal"), 2) & ""
                txtIvaDHL.Text = FormatNumber(drRowsx.Item("IVA_DHL"), 2) & ""
                txtIvaNoDeducible.Text = FormatNumber(drRowsx.Item("IVA_NoDeducible"), 2) & ""
                txtIvaCompras.Text = FormatNumber(drRowsx.Item("IVA_Compras"), 2) & ""
                txtIvaRetenido.Text = FormatNumber(drRowsx.Item("IVA_Retenido"), 2) & ""
                txtIvaFlete.Text = FormatNumber(drRowsx.Item("IVA_Fletes"), 2) & ""


                ' The status is also kept in EstatusPedido, outside the controls.
                EstatusPedido = Trim(drRowsx.Item("Estatus"))
                TxtPedido.Text = Trim(drRowsx.Item("Pedido"))
                TxtAutoNumSuc.Text = Trim(drRowsx.Item("AutoNumSuc"))

                RellenaGridReferencias()
                ' TraeGastos receives the caller's untrimmed order number, not the trimmed
                ' TxtPedido value.
                TraeGastos(Pedido1)
                cboProveedor.SelectedValue = Trim(drRowsx.Item("Proveedor"))
                CmbDepartamento.Text = Trim(drRowsx.Item("Depto"))

                RellenaGridArti()
            End While
            ' TotalComprobacion runs once after the loop, on whatever values the last row and its
            ' expense load left in the boxes.
            TraerDatosPedido = True
            TotalComprobacion()
        Else
            TraerDatosPedido = False
        End If
        drRowsx.Close()
        drRowsx = Nothing
    End Function

    ''' <summary>
    ''' Returns True when any movement detail referencing the order belongs to a movement of the
    ''' given company whose status is Captura or Actualizad.
    ''' </summary>
    Private Function RevizarSiHayRecPed(ByVal Empresa As String, ByVal Pedido1 As String) As Boolean
        ' Any runtime error jumps to ERR_L, shows the message and returns False. A caller
        ' therefore gets the same result for a failure as for no movements.
        On Error GoTo ERR_L
        Dim SQLComm As SqlClient.SqlCommand
        Dim DR As SqlClient.SqlDataReader
        Dim CADENA As String = ""

        CADENA = ""
        CADENA = CADENA & " Select M.Movimiento From MovtosInventDet  D inner join Movtosinvent M On D.Movimiento=M.Movimiento         "
        CADENA = CADENA & " Where D.Pedido     = @Pedido   "
        CADENA = CADENA & " And   M.id_Empresa  = @Empresa   "
        CADENA = CADENA & " And M.Estatus  In ('Captura','Actualizad')      "

        SQLComm = New SqlClient.SqlCommand(CADENA, Glb_cnnServer)
        SQLComm.Parameters.AddWithValue("@Pedido", Trim(Pedido1))
        SQLComm.Parameters.AddWithValue("@Empresa", Trim(Empresa))
        DR = SQLComm.ExecuteReader
        If DR.HasRows = True Then
            RevizarSiHayRecPed = True
        Else
            RevizarSiHayRecPed = False
        End If
        DR.Close()
        ' Exiting here keeps the normal path from falling into the error handler below.
        Exit Function ''Regresamos a la ubicación de la llamada al procedimiento
ERR_L:
        RevizarSiHayRecPed = False

        MsgBox(Err.Description, vbInformation, "Error (RevizarSiHayRecPed)")
    End Function

    ''' <summary>
    ''' Every text box read here must hold a numeric string, because FormatNumber and CDbl raise an
    ''' error on blank or non-numeric text.
    ''' </summary>
    Public Sub TotalComprobacion()
        Dim tot_egresos As Double = 0.0
        ' A digit count of -1 makes FormatNumber use the regional default number of decimals.
        txtC_HONS.Text = FormatNumber(txtHONS.Text, -1)
        txtC_DSCN.Text = FormatNumber(txtDSCN.Text, -1)

        txtC_MAOB.Text = FormatNumber(txtMAOB.Text, -1) 'Multas Accesarios Otros Gastos
        txtC_Paqueteria.Text = FormatNumber(txtPaqueteria.Text, -1)

        'Pagos IVA
        txtC_IvaPedimento.Text = FormatNumber(txtIvaPedimento.Text, -1)
        txtC_IvaDHL.Text = FormatNumber(txtIvaDHL.Text, -1)
        txtC_IvaAduanal.Text = FormatNumber(txtIvaAduanal.Text, -1)
        txtC_IvaNoDeducible.Text = FormatNumber(txtIvaNoDeducible.Text, -1)

        txtC_DTA.Text = FormatNumber(txtDTA.Text, -1)
        txtC_PREV.Text = FormatNumber(txtPREV.Text, -1)
        txtC_CTAA.Text = FormatNumber(txtCTAA.Text, -1)
        txtC_IGI.Text = FormatNumber(txtIGI.Text, -1)
        txtC_SEG.Text = FormatNumber(txtSEG.Text, -1)
        txtC_OTGA.Text = FormatNumber(txtOTGA.Text, -1)
        txtC_TotalPagoIntImp.Text = FormatNumber(txtTotalPagoIntImp.Text, -1)

        ' Sums thirteen import expense boxes, leaving out Paqueteria, and subtracts the amount
        ' paid. For example, expenses of 1000 with 990 paid leave a difference of 10.
        tot_egresos = CDbl(txtHONS.Text) + CDbl(txtDSCN.Text) + CDbl(txtMAOB.Text) + CDbl(txtIvaPedimento.Text) + CDbl(txtIvaDHL.Text) + CDbl(txtIvaNoDeducible.Text) + CDbl(txtDTA.Text) + CDbl(txtPREV.Text) + CDbl(txtCTAA.Text) + CDbl(txtIGI.Text) + CDbl(txtSEG.Text) + CDbl(txtOTGA.Text) + CDbl(txtIvaAduanal.Text)
        tot_egresos = tot_egresos - CDbl(txtTotalPagoIntImp.Text)
        txtDif_TotalPagoIntImp.Text = FormatNumber(tot_egresos, -1)

        Dim tot_egresos2 As Double = 0.0

        txtC_FLETE.Text = FormatNumber(txtFLETE.Text, -1)
        txtC_IvaFlete.Text = FormatNumber(txtIvaFlete.Text, -1)
        txtC_IvaRetenido.Text = FormatNumber(txtIvaRetenido.Text, -1)
        txtC_TotalPagoProvFletes.Text = FormatNumber(txtTotalPagoProvFletes.Text, -1)

        ' Freight plus freight IVA, minus retained IVA and the amount paid to the carrier. For
        ' example, 500 + 80 - 20 - 560 gives 0.
        tot_egresos2 = CDbl(txtFLETE.Text) + CDbl(txtIvaFlete.Text)
        tot_egresos2 = tot_egresos2 - CDbl(txtIvaRetenido.Text) - CDbl(txtTotalPagoProvFletes.Text)
        txtDif_PagoProvFletes.Text = FormatNumber(tot_egresos2, -1)

        txtC_TotalesFacturas.Text = FormatNumber(txtTotalesPedido.Text, -1)
        txtC_TotalCostoSinGastos.Text = FormatNumber(txtTotalCostoSinGastos.Text, -1)
        txtC_FleteVOR.Text = FormatNumber(txtFleteVOR.Text, -1)
        txtC_IvaCompras.Text = FormatNumber(txtIvaCompras.Text, -1)

        Dim dif_total_facxtot As Double = 0.0
        ' The order total minus cost without expenses, VOR freight, purchase IVA and parcel
        ' charges. For example, 11600 - (10000 + 0 + 1600 + 0) gives 0.
        dif_total_facxtot = CDbl(txtTotalesPedido.Text) - (CDbl(txtTotalCostoSinGastos.Text) + CDbl(txtFleteVOR.Text) + CDbl(txtIvaCompras.Text) + CDbl(txtPaqueteria.Text))
        txtDif_TotalFacturas.Text = FormatNumber(dif_total_facxtot, -1)

        ' The first branch fires only for differences below -1, and the second only for
        ' differences above 1. So any value from -1 to 1 inclusive, such as -0.5, gives the normal
        ' colors, while -2 or 1.5 turns the frames light coral. Only the invoice-total difference
        ' drives the colors; the other two differences are only displayed.
        If dif_total_facxtot < 1 And dif_total_facxtot * -1 > 1 Then ''La diferencia debe ser menor o igual a $ 1
            Fra_Pedidos.BackColor = Color.LightCoral
            FrameAccionesArticulos.BackColor = Color.LightCoral
            gbRef.BackColor = Color.LightCoral
            TabGastos.BackColor = Color.LightCoral
        ElseIf dif_total_facxtot > 1 Then ''La diferencia debe ser menor o igual a $ 1
            Fra_Pedidos.BackColor = Color.LightCoral
            FrameAccionesArticulos.BackColor = Color.LightCoral
            gbRef.BackColor = Color.LightCoral
            TabGastos.BackColor = Color.LightCoral
        Else
            Fra_Pedidos.BackColor = Color.Azure
            FrameAccionesArticulos.BackColor = Color.WhiteSmoke
            gbRef.BackColor = Color.WhiteSmoke
            TabGastos.BackColor = Color.WhiteSmoke
        End If
    End Sub

#End Region
End Class
