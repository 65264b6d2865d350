' Handles the user events of the intercompany purchase-order form. These include confirming and
' showing Crystal reports of orders, forcing expense boxes to numbers, routing clicks in the order
' grid, opening the article dialog to remove or look up a line, picking a client filter, switching
' tabs and VAT fields, and recording supplier invoices. Most handlers read the controls, store the
' result in shared variables such as NumPedido, AccionArticulosPedidoSDet or Glb_IdCliente, and
' then pass control to a dialog or helper routine. A report is loaded only after its Genera...
' routine returns True. The invoice button rebuilds dtRelacionPedidoFacturas from the rows its
' insert call returns, then recomputes the totals.
Imports System.Data.SqlClient

Partial Public Class FrmPedComp_InterCias
    Inherits System.Windows.Forms.Form

    Private Sub CmdReporteResumido_Click(sender As Object, e As EventArgs) Handles CmdReporteResumido.Click
        ' Nothing happens unless the user answers Yes and GeneraReportePedidosResumido reports
        ' success. A False result leaves the shared Reporte object and the viewer untouched.
        If MsgBox("Deseas Generar El Reporte Resumido de los Pedidos de Compras Con los Parametros Seleccionados : " & Pedido, vbQuestion + vbYesNo, "Generar Reporte de Pedidos De Compras") = vbYes Then
            If GeneraReportePedidosResumido() Then
                Dim FrmVer As FrmReporte
                FrmVer = New FrmReporte
                ' The .rpt file name is built from Glb_Prefijo_Reporte, so each prefix needs its
                ' own file under GlbRutaAccesoReportes. Load raises an error if that file is
                ' missing.
                NombreReporteCrystal = "rpt_RepPedidos_" & Glb_Prefijo_Reporte & ".rpt"
                FrmVer.Text = "Reporte de Pedidos Con Inventario Resumido"
                Reporte.Load(GlbRutaAccesoReportes & NombreReporteCrystal)
                ' Each formula value is wrapped in single quotes so Crystal reads it as a string
                ' literal and not as formula code.
                Reporte.DataDefinition.FormulaFields("Titulo").Text = "'Sistema NetVOficina ( Reporte Resumido de Pedidos de Compras )'"
                ' The dates are fixed to dd/MM/yyyy whatever the machine culture is. For example,
                ' 1 Mar 2024 to 31 Mar 2024 prints as Periodo Del : 01/03/2024 Al 31/03/2024.
                Reporte.DataDefinition.FormulaFields("Periodo").Text = "'Periodo Del : " & Format(DpFechaIni.Value, "dd/MM/yyyy") & " Al " & Format(DpFechaFin.Value, "dd/MM/yyyy") & "'"
                Reporte.DataDefinition.FormulaFields("Estatus").Text = "'" & Trim(CboEstatusConsulta.Text) & "'"

                Reporte.DataDefinition.FormulaFields("Empresa").Text = "'" & Trim(Glb_Id_Empresa) & "'"
                Reporte.DataDefinition.FormulaFields("Sucursal").Text = "'" & Trim(CboSucursalConsulta.Text) & "'"

                Reporte.DataDefinition.FormulaFields("LimiteCompra").Text = "'" & Trim(CboLimiteComprasConsulta.Text) & "'"

                ' Refresh comes after every formula field is set, so the viewer shows the
                ' parameters of this click.
                Reporte.Refresh()
                FrmVer.Visor.ReportSource = Reporte
                FrmVer.WindowState = FormWindowState.Maximized
                FrmVer.Show()
            End If
        End If
    End Sub

    Private Sub CmdReporteDetallado_Click(sender As Object, e As EventArgs) Handles CmdReporteDetallado.Click
        If MsgBox("Deseas Generar El Reporte Detallado de los Pedidos de Compras Con los Parametros Seleccionados : " & Pedido, vbQuestion + vbYesNo, "Generar Reporte de Pedidos De Compras") = vbYes Then
            If GeneraReportePedidosDetallado() Then
                Dim FrmVer As FrmReporte
                FrmVer = New FrmReporte
                ' The detailed variant loads a different .rpt and sets only the title, period and
                ' status formulas. It does not set the company, branch or purchase-limit fields.
                NombreReporteCrystal = "rpt_RepPedidosConInv_" & Glb_Prefijo_Reporte & ".rpt"
                FrmVer.Text = "Reporte de Pedidos Con Inventario Detallado"
                Reporte.Load(GlbRutaAccesoReportes & NombreReporteCrystal)
                Reporte.DataDefinition.FormulaFields("Titulo").Text = "'Sistema NetVOficina ( Reporte Detallado de Pedidos de Compras )'"
                Reporte.DataDefinition.FormulaFields("Periodo").Text = "'Periodo Del : " & Format(DpFechaIni.Value, "dd/MM/yyyy") & " Al " & Format(DpFechaFin.Value, "dd/MM/yyyy") & "'"
                Reporte.DataDefinition.FormulaFields("Estatus").Text = "'" & Trim(CboEstatusConsulta.Text) & "'"

                Reporte.Refresh()
                FrmVer.Visor.ReportSource = Reporte
                FrmVer.WindowState = FormWindowState.Maximized
                ' Blocks the UI thread for half a second after the viewer gets its source and
                ' before the window is shown.
                Threading.Thread.Sleep(500)
                FrmVer.Show()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any non-numeric entry, including an empty box because IsNumeric("") is False, is replaced by
    ''' "0" before CalculaTotalGastos runs, so the total is always computed from numeric text. The
    ''' nine handlers below repeat this pattern for their own expense boxes.
    ''' </summary>
    Private Sub txtDTA_LostFocus(sender As Object, e As EventArgs) Handles txtDTA.LostFocus
        If IsNumeric(txtDTA.Text) = False Then
            txtDTA.Text = "0"
        End If
        CalculaTotalGastos()
    End Sub

    Private Sub txtPREV_LostFocus(sender As Object, e As EventArgs) Handles txtPREV.LostFocus
        If IsNumeric(txtPREV.Text) = False Then
            txtPREV.Text = "0"
        End If
        CalculaTotalGastos()
    End Sub

    Private Sub txtHONS_LostFocus(sender As Object, e As EventArgs) Handles txtHONS.LostFocus
        If IsNumeric(txtHONS.Text) = False Then
            txtHONS.Text = "0"
        End If
        CalculaTotalGastos()
    End Sub

    Private Sub txtFLETE_LostFocus(sender As Object, e As EventArgs) Handles txtFLETE.LostFocus
        If IsNumeric(txtFLETE.Text) = False Then
            txtFLETE.Text = "0"
        End If
        CalculaTotalGastos()
    End Sub

    Private Sub txtCTAA_LostFocus(sender As Object, e As EventArgs) Handles txtCTAA.LostFocus
        If IsNumeric(txtCTAA.Text) = False Then
            txtCTAA.Text = "0"
        End If
        CalculaTotalGastos()
    End Sub

    Private Sub txtDSCN_LostFocus(sender As Object, e As EventArgs) Handles txtDSCN.LostFocus
        If IsNumeric(txtDSCN.Text) = False Then
            txtDSCN.Text = "0"
        End If
        CalculaTotalGastos()
    End Sub

    Private Sub txtMAOB_LostFocus(sender As Object, e As EventArgs) Handles txtMAOB.LostFocus
        If IsNumeric(txtMAOB.Text) = False Then
            txtMAOB.Text = "0"
        End If
        CalculaTotalGastos()
    End Sub

    Private Sub txtIGI_LostFocus(sender As Object, e As EventArgs) Handles txtIGI.LostFocus
        If IsNumeric(txtIGI.Text) = False Then
            txtIGI.Text = "0"
        End If
        CalculaTotalGastos()
    End Sub

    Private Sub txtSEG_LostFocus(sender As Object, e As EventArgs) Handles txtSEG.LostFocus
        If IsNumeric(txtSEG.Text) = False Then
            txtSEG.Text = "0"
        End If
        CalculaTotalGastos()
    End Sub

    Private Sub txtOTGA_LostFocus(sender As Object, e As EventArgs) Handles txtOTGA.LostFocus
        If IsNumeric(txtOTGA.Text) = False Then
            txtOTGA.Text = "0"
        End If
        CalculaTotalGastos()
    End Sub

    Private Sub Grid_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles Grid.CellContentClick
        Dim Renglon As Integer

        Renglon = e.RowIndex
        ' And binds tighter than Or, so this exits when the column is none of the three action
        ' columns or when the row index is negative. A negative index means a header click, which
        ' reports RowIndex -1.
        If UCase(Trim(Grid.Columns(e.ColumnIndex).Name)) <> "COLESTATUSIMP" And UCase(Trim(Grid.Columns(e.ColumnIndex).Name)) <> "COLAUTORIZADO" And UCase(Trim(Grid.Columns(e.ColumnIndex).Name)) <> "COLACCION" And UCase(Trim(Grid.Columns(e.ColumnIndex).Name)) <> "COLESTATUSIMP" Or Renglon < 0 Then
            Exit Sub
        End If
        ' The order and branch are read from the row of the grid's current cell, not from
        ' e.RowIndex. They are stored in shared variables before any branch so that later actions
        ' see this order.
        NumPedido = UCase(Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColPedido").Value.ToString))
        sSucursal = UCase(Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColSucursal").Value.ToString))
        ' The authorization and status values are fetched again by order number through
        ' DameValorPedido, not taken from the grid cells.
        ConfirmoPedidoSolicitud = DameValorPedido(NumPedido, "AUTORIZADO")

        EstatusPedidoSolicitud = DameValorPedido(NumPedido, "ESTATUS")
        GlbTipoPedido = "INVENTARIO"

        If UCase(Trim(Grid.Columns(e.ColumnIndex).Name)) = "COLAUTORIZADO" And Renglon >= 0 Then
            ' An authorization request can only be started while the order's AUTORIZADO value is
            ' PENDIENTE. Any other value falls through to the Exit Sub below without a message.
            If UCase(Trim(ConfirmoPedidoSolicitud)) = "PENDIENTE" Then
                ' If a request of type AUTORIZACION already exists for this order in the Pedidos
                ' table, the user must confirm before a second one is prepared. Answering No ends
                ' the handler.
                If ExisteComSolicitudAutorizacion(NumPedido, "Pedidos", "AUTORIZACION") = True Then
                    If MsgBox("Ya existe una Solicitud de Autorizacion previa pendiente de revisar. ¿Deseeas enviar otra nuevamente? ", vbQuestion + vbYesNo, "Solicitud de Autorizacion ") = vbNo Then
                        Exit Sub
                    End If
                End If
                If MsgBox("Deseas enviar la solicitud de este pedido de compra : " & Trim(NumPedido), vbQuestion + vbYesNo, "Enviar solicitud de compra") = vbYes Then
                    FrmComSolicitaAutorizacion.txtTipoAutorizacion.Text = "AUTORIZACION"
                    ' The request dialog is filled from the clicked row (e.RowIndex) and fixed
                    ' values: table Pedidos, department CONTROL and the current timestamp. The
                    ' dialog then opens modally.
                    FrmComSolicitaAutorizacion.txtDocumento.Text = Grid.Rows.Item(Renglon).Cells("ColTipo").Value
                    FrmComSolicitaAutorizacion.txtId_Proveedor.Text = Grid.Rows.Item(Renglon).Cells("ColProveedor").Value
                    FrmComSolicitaAutorizacion.TxtProveedor.Text = Grid.Rows.Item(Renglon).Cells("ColNombreProveedor").Value
                    FrmComSolicitaAutorizacion.txt_Id_Sucursal.Text = Grid.Rows.Item(Renglon).Cells("ColSucursal").Value
                    FrmComSolicitaAutorizacion.txtTotal.Text = Grid.Rows.Item(Renglon).Cells("ColTotal").Value
                    FrmComSolicitaAutorizacion.txtTabla.Text = "Pedidos"
                    FrmComSolicitaAutorizacion.txtDeptoAutoriza.Text = "CONTROL"
                    FrmComSolicitaAutorizacion.txtMovimiento.Text = NumPedido
                    FrmComSolicitaAutorizacion.txtConcepto.Text = Grid.Rows.Item(Renglon).Cells("ColObserv1").Value
                    FrmComSolicitaAutorizacion.txtFechaSolicitud.Text = Format$(System.DateTime.Now, "dd/MM/yyyy HH:mm:ss")
                    FrmComSolicitaAutorizacion.Opacity = 0.9
                    FrmComSolicitaAutorizacion.ShowDialog()
                End If
            End If
            Exit Sub
        ElseIf UCase(Trim(Grid.Columns(e.ColumnIndex).Name)) = "COLACCION" And Renglon >= 0 Then
            ' The action column and the print-status column each delegate to a single routine and
            ' do no other work here.
            Actualiza()
        ElseIf UCase(Trim(Grid.Columns(e.ColumnIndex).Name)) = "COLESTATUSIMP" And Renglon >= 0 Then
            GenerarReporte()
        End If
    End Sub

    Private Sub CmdQuitaArticulos_Click(sender As Object, e As EventArgs) Handles CmdQuitaArticulos.Click

        ' OrElse short-circuits, so CurrentCell is tested before its row is used. Convert.ToString
        ' turns a Nothing cell value into "", which then fails the length check and shows the
        ' invalid-cell message.
        If GridArti.Rows.Count < 1 OrElse GridArti.CurrentCell Is Nothing OrElse Len(Trim(Convert.ToString(GridArti.Rows(GridArti.CurrentCell.RowIndex).Cells("ColArticulo").Value))) = 0 Then
            MsgBox("Selecciona Una Celda Valida e Intenta de Nuevo La Funcion", vbInformation, "Celda Invalida")
            Exit Sub
        End If
        ' Mode 4 is stored before the dialog opens so FrmPedArticulos can read which operation to
        ' run. The consulta handler uses 3.
        AccionArticulosPedidoSDet = 4
        ' The article dialog is given this order's header context: branch, expense concept, order
        ' number, supplier id and name, branch number, document type, department and concept. It
        ' is also marked as intercompany and pointed at the PedidosDet table.
        FrmPedArticulos.TxtArticulo.Text = Trim(GridArti.Rows(GridArti.CurrentCell.RowIndex).Cells("ColArticulo").Value.ToString)
        FrmPedArticulos.TxtSucursal.Text = Trim(CmbSucursal.Text)
        FrmPedArticulos.TxtLimite.Text = Trim(CmbConceptoGastos.Text)
        FrmPedArticulos.TxtPedido.Text = Trim(TxtPedido.Text)
        FrmPedArticulos.TxtProveedor.Text = cboProveedor.SelectedValue
        FrmPedArticulos.TxtNomProveedor.Text = Trim(cboProveedor.Text)
        FrmPedArticulos.TxtAutoNumSuc.Text = Trim(TxtAutoNumSuc.Text)
        FrmPedArticulos.TxtFormato.Text = Trim(CmbTipoDocto.Text)
        FrmPedArticulos.TxtDepartamento.Text = Trim(CmbDepartamento.Text)
        FrmPedArticulos.chkInterCias.Checked = True
        FrmPedArticulos.TxtObservacion1.Text = Trim(TxtConcepto.Text)
        FrmPedArticulos.CmbTablaPedido.Text = "PedidosDet"

        FrmPedArticulos.TxtTitulo.Text = "Quitar Articulos Pedido de Compra (" & Trim(TxtPedido.Text) & ")"
        FrmPedArticulos.ShowDialog()
        FrmPedArticulos = Nothing
        ' The article grid is reloaded after the modal dialog closes so that removed lines
        ' disappear. The consulta path below does not reload it.
        RellenaGridArti()

    End Sub

    Private Sub CmdConsultaArticulos_Click(sender As Object, e As EventArgs) Handles CmdConsultaArticulos.Click

        If GridArti.Rows.Count < 1 OrElse GridArti.CurrentCell Is Nothing OrElse Len(Trim(Convert.ToString(GridArti.Rows(GridArti.CurrentCell.RowIndex).Cells("ColArticulo").Value))) = 0 Then
            MsgBox("Selecciona Una Celda Valida e Intenta de Nuevo La Funcion", vbInformation, "Celda Invalida")
            Exit Sub
        End If
        ' Besides a valid article cell, a lookup also needs a supplier selected in cboProveedor,
        ' because its SelectedValue is passed to the dialog as the supplier id.
        If cboProveedor.SelectedValue = Nothing Then
            MsgBox("El Proveedor del Pedido no esta especificado correctamente", vbOKOnly, "Atencion")
            Exit Sub
        End If
        AccionArticulosPedidoSDet = 3
        FrmPedArticulos.TxtArticulo.Text = Trim(GridArti.Rows(GridArti.CurrentCell.RowIndex).Cells("ColArticulo").Value.ToString)
        FrmPedArticulos.TxtSucursal.Text = Trim(CmbSucursal.Text)
        FrmPedArticulos.TxtLimite.Text = Trim(CmbConceptoGastos.Text)
        FrmPedArticulos.TxtPedido.Text = Trim(TxtPedido.Text)
        FrmPedArticulos.TxtProveedor.Text = cboProveedor.SelectedValue
        FrmPedArticulos.TxtNomProveedor.Text = Trim(cboProveedor.Text)
        FrmPedArticulos.TxtAutoNumSuc.Text = Trim(TxtAutoNumSuc.Text)
        FrmPedArticulos.TxtFormato.Text = Trim(CmbTipoDocto.Text)
        FrmPedArticulos.TxtDepartamento.Text = Trim(CmbDepartamento.Text)
        FrmPedArticulos.chkInterCias.Checked = True
        FrmPedArticulos.TxtObservacion1.Text = Trim(TxtConcepto.Text)
        FrmPedArticulos.CmbTablaPedido.Text = "PedidosDet"

        FrmPedArticulos.TxtTitulo.Text = "Consultar Articulos Pedido de Compras (" & Trim(TxtPedido.Text) & ")"
        FrmPedArticulos.ShowDialog()
        FrmPedArticulos = Nothing

    End Sub

    Private Sub cmdBuscaClienteConsulta_Click(sender As Object, e As EventArgs) Handles cmdBuscaClienteConsulta.Click
        ' With On Error Resume Next, an error inside the selector does not stop the handler. The
        ' text boxes then show whatever values Glb_IdCliente and Glb_NombreCliente hold at that
        ' moment.
        On Error Resume Next
        frmSelCliente.ShowDialog()
        txt_Id_ClienteConsulta.Text = Glb_IdCliente
        txtNomClienteConsulta.Text = Glb_NombreCliente

        CmdRefrescar.Focus()
    End Sub

    Private Sub txt_Id_ClienteConsulta_LostFocus(sender As Object, e As EventArgs) Handles txt_Id_ClienteConsulta.LostFocus
        On Error Resume Next
        ' CLI_SP_TraerDatosxCliente is expected to fill Glb_NombreCliente for the typed id. The
        ' name is shown with a leading space, and any error is skipped.
        CLI_SP_TraerDatosxCliente(Trim(txt_Id_ClienteConsulta.Text))
        txtNomClienteConsulta.Text = " " & Glb_NombreCliente
    End Sub

    Private Sub cmdGenOC_Click(sender As Object, e As EventArgs) Handles cmdGenOC.Click

    End Sub

    ''' <summary>
    ''' Tabs are shown or hidden by setting Parent: Nothing removes a tab page from SSTab, and SSTab
    ''' adds it back at the end of the strip. Mode Ninguno shows only TabIndice. Mode 1 adds
    ''' TabArticulos when TabPedidos is selected, otherwise it leaves only TabPedidos. Modes 7 and 8
    ''' show TabPedidos or TabArticulos alone but leave TabComprobacion as it was. Any other mode
    ''' shows the five editing tabs and hides TabIndice.
    ''' </summary>
    Sub ResetTABS()
        If AccionPedidos = Accion.Ninguno Then
            TabPedidos.Parent = Nothing
            TabArticulos.Parent = Nothing
            TabReferencias.Parent = Nothing
            TabGastos.Parent = Nothing
            TabComprobacion.Parent = Nothing
            TabIndice.Parent = SSTab
        End If
        If AccionPedidos = 1 Then
            ' SelectedTab is read while TabPedidos may be the only page present, so in mode 1 a
            ' second call made from the Pedidos tab adds the Articulos tab.
            If SSTab.SelectedTab.Name.Trim.ToUpper = "TABPEDIDOS" Then
                TabArticulos.Parent = SSTab
            Else
                TabPedidos.Parent = SSTab
                TabArticulos.Parent = Nothing
                TabReferencias.Parent = Nothing
                TabGastos.Parent = Nothing
                TabIndice.Parent = Nothing
                TabComprobacion.Parent = Nothing
            End If
        End If
        If AccionPedidos = 7 Then
            TabPedidos.Parent = SSTab
            TabArticulos.Parent = Nothing
            TabReferencias.Parent = Nothing
            TabGastos.Parent = Nothing
            TabIndice.Parent = Nothing
        End If
        If AccionPedidos = 8 Then
            TabPedidos.Parent = Nothing
            TabArticulos.Parent = SSTab
            TabReferencias.Parent = Nothing
            TabGastos.Parent = Nothing
            TabIndice.Parent = Nothing
        End If
        If AccionPedidos <> Accion.Ninguno And AccionPedidos <> 1 And AccionPedidos <> 7 And AccionPedidos <> 8 Then
            TabPedidos.Parent = SSTab
            TabArticulos.Parent = SSTab
            TabReferencias.Parent = SSTab
            TabGastos.Parent = SSTab
            TabComprobacion.Parent = SSTab
            TabIndice.Parent = Nothing
        End If
    End Sub

    Private Sub cboTipoRelCli_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTipoRelCli.SelectedIndexChanged
        ' The match ignores case and surrounding spaces. COTIZACION shows the quotation picker,
        ' and any other value shows the workshop-service, article-type and create-article controls
        ' instead.
        If cboTipoRelCli.Text.Trim.ToUpper() = "COTIZACION" Then
            lblT.Text = "Cotizacion del Cliente"
            cboCotizacion.Visible = True
            CboServicioTaller.Visible = False
            CboTIpoArticulo.Visible = False
            ChkCreaArt.Visible = False
        Else
            lblT.Text = "Servicio Taller"
            cboCotizacion.Visible = False
            CboServicioTaller.Visible = True
            CboTIpoArticulo.Visible = True
            CboTIpoArticulo.Visible = True
            ChkCreaArt.Visible = True
        End If
    End Sub

    Private Sub ChkCreaArt_CheckedChanged(sender As Object, e As EventArgs) Handles ChkCreaArt.CheckedChanged
        ' The article-type combo can only be changed while the create-article box is ticked.
        If ChkCreaArt.Checked = True Then
            CboTIpoArticulo.Enabled = True
        Else
            CboTIpoArticulo.Enabled = False
        End If
    End Sub


    Private Sub txtDTA_TextChanged(sender As Object, e As EventArgs) Handles txtDTA.TextChanged

    End Sub

    Private Sub txtProveedorConsulta_TextChanged(sender As Object, e As EventArgs) Handles txtProveedorConsulta.TextChanged

    End Sub

    ''' <summary>
    ''' The DHL and non-deductible VAT boxes are edited only while chkEsT1 is ticked. The customs
    ''' and pedimento VAT boxes are edited only while it is clear. Each switch writes 0 into the
    ''' boxes it disables, and unticking also resets the customs box to 0. The number 0 is converted
    ''' to the text "0".
    ''' </summary>
    Private Sub chkEsT1_CheckedChanged(sender As Object, e As EventArgs) Handles chkEsT1.CheckedChanged
        If chkEsT1.Checked Then
            txtIvaDHL.Enabled = True
            txtIvaNoDeducible.Enabled = True
            txtIvaAduanal.Enabled = False
            txtIvaPedimento.Enabled = False
            txtIvaAduanal.Text = 0
            txtIvaPedimento.Text = 0
        Else
            txtIvaDHL.Text = 0
            txtIvaNoDeducible.Text = 0
            txtIvaAduanal.Text = 0
            txtIvaAduanal.Enabled = True
            txtIvaPedimento.Enabled = True
            txtIvaDHL.Enabled = False
            txtIvaNoDeducible.Enabled = False
        End If
    End Sub

    Private Sub btnAgregaFact_Click(sender As Object, e As EventArgs) Handles btnAgregaFact.Click
        ' The table is cleared first, so after the call it holds only the rows the insert
        ' procedure returns.
        dtRelacionPedidoFacturas.Rows.Clear()

        ' Every numeric box is converted with CDbl before the call, so non-numeric text raises an
        ' error and nothing is inserted. The peso amounts are the invoice amounts times the
        ' exchange rate: a subtotal of 100 with TC 20 is sent as 2000.
        Dim readerO As SqlDataReader = COM_SP_InsertaRelacionPedidoFactura(Glb_Id_Empresa, CmbSucursal.Text, TxtPedido.Text, txt_Factura.Text, Pub_FechayHora_Str(dpFechaFactura.Value, Union.EnteroHora), CDbl(CmbIvaFact.Text), CDbl(txtSubtotalFact.Text), CDbl(txtImpuestosFact.Text), CDbl(txtTotalFactura.Text), CDbl(txtSubtotalFact.Text) * CDbl(txt_TC.Text), CDbl(txtImpuestosFact.Text) * CDbl(txt_TC.Text), CDbl(txtTotalFactura.Text) * CDbl(txt_TC.Text), CDbl(txt_TC.Text))
        If (readerO.HasRows) Then
            While (readerO.Read())

                RowTemFact = dtRelacionPedidoFacturas.NewRow

                RowTemFact("Pedido") = readerO.Item("Pedido")
                ' The date column is formatted for display with Pub_Muestra_Fecha. The other
                ' columns are copied exactly as the reader returns them.
                RowTemFact("Fecha") = Pub_Muestra_Fecha(readerO.Item("Fecha"), 0)
                RowTemFact("Factura") = readerO.Item("Factura")
                RowTemFact("SubTotal_Factura") = readerO.Item("SubTotal_Factura")
                RowTemFact("Impuestos_Factura") = readerO.Item("Impuestos_Factura")
                RowTemFact("Total_Factura") = readerO.Item("Total_Factura")
                RowTemFact("SubTotal_Pedido") = readerO.Item("SubTotal_Pedido")
                RowTemFact("Impuestos_Pedido") = readerO.Item("Impuestos_Pedido")
                RowTemFact("Total_Pedido") = readerO.Item("Total_Pedido")
                RowTemFact("TC") = readerO.Item("TC")

                dtRelacionPedidoFacturas.Rows.Add(RowTemFact)

            End While
        End If
        ' The reader is closed before the grid is rebound and the totals are recomputed.
        readerO.Close()
        GridFacturas.DataSource = dtRelacionPedidoFacturas
        TotalesFacturas()
        resetReferencias()
        TotalComprobacion()
        txt_Factura.Focus()

        TotalComprobacion()

    End Sub

    ''' <summary>
    ''' Fills in the invoice tax and total from the subtotal and the VAT rate. A blank rate is first
    ''' set to 16. For example, subtotal 1000 at 16 gives tax 160 and total 1160. A rate of 0 or
    ''' below gives no tax, so the total equals the subtotal.
    ''' </summary>
    Public Sub TotalesFactura()
        Dim Subtotal As Double
        Dim Impuesto As Double
        Dim TotalMN As Double
        Dim Iva As Double


        If Len(Trim(CmbIvaFact.Text)) <= 0 Then
            CmbIvaFact.Text = 16
        End If
        ' The text boxes are converted implicitly to Double, so a non-numeric rate or subtotal
        ' raises an error before any box is updated.
        Iva = CmbIvaFact.Text
        Subtotal = txtSubtotalFact.Text
        Impuesto = Subtotal * IIf(Iva > 0, Iva / 100, 0)

        txtImpuestosFact.Text = Impuesto

        TotalMN = Subtotal + Impuesto

        txtTotalFactura.Text = TotalMN
    End Sub

End Class
