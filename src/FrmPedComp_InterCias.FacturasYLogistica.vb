' Handles the order's invoice list, the two supplier lookups, the expense tax fields, per-article
' logistics status editing and opening an order read-only. Deleting an invoice link calls a stored
' procedure whose result set is the remaining links; those rows refill the shared table
' dtRelacionPedidoFacturas, which is rebound to GridFacturas before both totals routines run. The
' supplier lookups exchange data through globals: the selection dialog leaves Glb_Proveedor, and
' the status is read from Glb_EstatusProveedor right after TraeProveedor runs. Logistics handlers
' pre-fill modal dialogs from the selected grid row and reload the article grid once the dialog
' closes.
Imports System.Data.SqlClient

Partial Public Class FrmPedComp_InterCias
    Inherits System.Windows.Forms.Form

#Region "FACTURAS RELACIONADO AL PEDIDO"

    ''' <summary>
    ''' Sums the Total_Factura and Total_Pedido columns over every row, because the filter is empty.
    ''' Two rows with Total_Factura 100 and 50.5 give "150.50". The row-count check matters: a sum
    ''' over an empty table comes back as DBNull, which FormatNumber cannot format, so zero is
    ''' written directly instead.
    ''' </summary>
    Public Sub TotalesFacturas()
        If dtRelacionPedidoFacturas.Rows.Count > 0 Then
            txtTotalesFacturas.Text = FormatNumber(dtRelacionPedidoFacturas.Compute("sum(Total_Factura)", ""), 2)
            txtTotalesPedido.Text = FormatNumber(dtRelacionPedidoFacturas.Compute("sum(Total_Pedido)", ""), 2)
        Else
            txtTotalesFacturas.Text = 0
            txtTotalesPedido.Text = 0
        End If
    End Sub

    ''' <summary>
    ''' Clears the invoice entry fields ready for a new invoice. The IVA combo goes back to "16"
    ''' rather than to blank.
    ''' </summary>
    Public Sub resetReferencias()
        txt_Factura.Text = ""
        txtSubtotalFact.Text = ""
        txtImpuestosFact.Text = ""
        CmbIvaFact.Text = "16"
        txtTotalFactura.Text = ""
    End Sub

    Private Sub btnElminaFact_Click(sender As Object, e As EventArgs) Handles btnElminaFact.Click
        ' Any runtime error jumps to hayerror, which closes the reader if it was opened and shows
        ' the error text.
        On Error GoTo hayerror

        If GridFacturas.Rows.Count < 1 Then
            MsgBox("Selecciona Una Celda Valida e Intenta de Nuevamente", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "No ahi Articulo seleccinado")
            Exit Sub
        End If

        ' Reads the order and invoice by column position 0 and 1, so reordering the grid's columns
        ' would send different values to the delete.
        Dim Pedido As String = GridFacturas.Rows(GridFacturas.CurrentRow.Index).Cells(0).Value
        Dim Factura As String = GridFacturas.Rows(GridFacturas.CurrentRow.Index).Cells(1).Value
        ' The procedure both removes the link and returns the links that remain, so the grid is
        ' rebuilt from its result rather than by deleting a single local row.
        Dim Reader As SqlDataReader = Conexiones.COM_SP_EliminaRelacionPedidoFactura(Glb_Id_Empresa, CmbSucursal.Text, Trim(Pedido), Trim(Factura))

        ' The table is emptied and the grid unbound before the refill. If the reader is Nothing or
        ' has no rows, the grid ends up bound to an empty table and the totals show 0.
        dtRelacionPedidoFacturas.Rows.Clear()
        GridFacturas.DataSource = Nothing

        'Recorre Facturas Actualizado en la BD
        If Not IsNothing(Reader) Then
            If Reader.HasRows Then
                While Reader.Read
                    'Agrego los registros obtenidos
                    RowTemFact = dtRelacionPedidoFacturas.NewRow
                    ' The reader's column names must match the table's columns one for one; a
                    ' missing name raises an error and sends control to hayerror.
                    RowTemFact("Pedido") = Reader("Pedido")
                    RowTemFact("Fecha") = Reader("Fecha")
                    RowTemFact("Factura") = Reader("Factura")
                    RowTemFact("Iva") = Reader("Iva")
                    RowTemFact("SubTotal_Factura") = Reader("SubTotal_Factura")
                    RowTemFact("Impuestos_Factura") = Reader("Impuestos_Factura")
                    RowTemFact("Total_Factura") = Reader("Total_Factura")
                    RowTemFact("SubTotal_Pedido") = Reader("SubTotal_Pedido")
                    RowTemFact("Impuestos_Pedido") = Reader("Impuestos_Pedido")
                    RowTemFact("Total_Pedido") = Reader("Total_Pedido")
                    RowTemFact("TC") = Reader("TC")
                    dtRelacionPedidoFacturas.Rows.Add(RowTemFact)
                End While
            End If
            Reader.Close()
        End If

        ' Rebinding after the loop shows the refreshed rows. The two totals calls then recompute
        ' the text boxes and the check grid from the new table.
        GridFacturas.DataSource = dtRelacionPedidoFacturas

        'Actualiza Totales en los txt
        TotalesFacturas()

        'Actualiza Totales en el Grid
        TotalComprobacion()
        ' Keeps the normal path from falling through into the error handler.
        Exit Sub

hayerror:
        If Reader IsNot Nothing Then Reader.Close()
        MsgBox(Err.Description, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Error al intentar eliminar factura")
        Exit Sub
    End Sub


#End Region

#Region "PESTAÑA TOTAL COMPROBACION PEDIDO"
    Private Sub btn_buscaProvaa_Click(sender As Object, e As EventArgs) Handles btn_buscaProvaa.Click
        On Error Resume Next
        ' The dialog is modal, so Glb_Proveedor has already been set by the time the next line
        ' reads it. This lookup passes "ACREEDOR" as the third argument, while the other supplier
        ' lookup passes blank.
        frmSelProveedor.CboTipo.Text = "PROVEEDOR"
        frmSelProveedor.ShowDialog()
        txt_NumProvaa.Text = Trim(Glb_Proveedor)
        txt_NomProvaa.Text = TraeProveedor(Trim(txt_NumProvaa.Text), "", "ACREEDOR") 'segundo parametro el estado que puede estar en blanco
        ' The account comes from Glb_CtaPro1; the other lookup uses Glb_CtaPro_dd.
        txt_ctactbaa.Text = Glb_CtaPro1
        txt_NumProvaa.Focus()
    End Sub

    Private Sub btn_buscaProvdd_Click(sender As Object, e As EventArgs) Handles btn_buscaProvdd.Click
        On Error Resume Next
        frmSelProveedor.CboTipo.Text = "PROVEEDOR"
        frmSelProveedor.ShowDialog()
        txt_NumProvdd.Text = Trim(Glb_Proveedor)
        txt_NomProvdd.Text = TraeProveedor(Trim(txt_NumProvdd.Text), "", "")
        txt_ctactbdd.Text = Glb_CtaPro_dd
        txt_NumProvdd.Focus()
    End Sub


    Private Sub txt_NumProvaa_LostFocus(sender As Object, e As EventArgs) Handles txt_NumProvaa.LostFocus
        On Error Resume Next
        ' A blank or non-numeric number clears the number and the name but leaves the account
        ' field as it was.
        If Not IsNumeric(txt_NumProvaa.Text) Then
            txt_NumProvaa.Text = ""
            txt_NomProvaa.Text = ""
            Exit Sub
        End If

        'busca y confirma si hay o no el proveedor
        txt_NomProvaa.Text = TraeProveedor(Trim(txt_NumProvaa.Text), "", "")

        'si el proveedor No Esta Activo ,no lo permitre
        If UCase(Trim(Glb_EstatusProveedor)) <> "NORMAL" Then
            If txt_NomProvaa.Text = "NO LOCALIZADO" Then
                MsgBox("El Proveedor : " & Trim(txt_NumProvaa.Text) & " - " & Trim(txt_NomProvaa.Text) & " No ha sido localizado", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Proveedor no Valido")
            Else
                MsgBox("El Proveedor : " & Trim(txt_NumProvaa.Text) & " - " & Trim(txt_NomProvaa.Text) & " No Presenta un Estatus NORMAL", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Proveedor no Valido")
            End If
            txt_NumProvaa.Text = ""
            txt_NomProvaa.Text = ""
            ' After a rejection the account is reset to the global default, not cleared.
            txt_ctactbaa.Text = Glb_CtaPro1
        End If
    End Sub
    ''' <summary>
    ''' Same validation as the lookup above, applied to the second supplier's fields and its
    ''' Glb_CtaPro_dd account.
    ''' </summary>
    Private Sub txt_NumProvdd_LostFocus(sender As Object, e As EventArgs) Handles txt_NumProvdd.LostFocus
        On Error Resume Next
        If Not IsNumeric(txt_NumProvdd.Text) Then
            txt_NumProvdd.Text = ""
            txt_NomProvdd.Text = ""
            Exit Sub
        End If

        'busca y confirma si hay o no el proveedor
        txt_NomProvdd.Text = TraeProveedor(Trim(txt_NumProvdd.Text), "", "")

        'si el proveedor No Esta Activo ,no lo permitre
        If UCase(Trim(Glb_EstatusProveedor)) <> "NORMAL" Then
            If txt_NomProvdd.Text = "NO LOCALIZADO" Then
                MsgBox("El Proveedor : " & Trim(txt_NumProvdd.Text) & " - " & Trim(txt_NomProvdd.Text) & " No ha sido localizado", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Proveedor no Valido")
            Else
                MsgBox("El Proveedor : " & Trim(txt_NumProvdd.Text) & " - " & Trim(txt_NomProvdd.Text) & " No Presenta un Estatus NORMAL", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Proveedor no Valido")
            End If
            txt_NumProvdd.Text = ""
            txt_NomProvdd.Text = ""
            txt_ctactbdd.Text = Glb_CtaPro_dd
        End If

    End Sub

    Private Sub txtSubtotalFact_LostFocus(sender As Object, e As EventArgs) Handles txtSubtotalFact.LostFocus
        ' Blank or non-numeric input is defaulted to 0 before it goes to CDec.
        If Len(Trim(txtSubtotalFact.Text)) <= 0 Or Not IsNumeric(txtSubtotalFact.Text) Then
            txtSubtotalFact.Text = 0
        End If
        ' The CDec round-trip normalises the text, so " 0012.5" becomes "12.5". It then calls
        ' TotalesFactura, a different routine from TotalesFacturas.
        txtSubtotalFact.Text = CDec(txtSubtotalFact.Text)
        TotalesFactura()
    End Sub

    ''' <summary>
    ''' Each tax or payment field below gets the same handling. Blank or non-numeric text becomes
    ''' "0" before CalculaTotalGastos recalculates, so that routine never sees an empty field.
    ''' </summary>
    Private Sub txtIvaPedimento_LostFocus(sender As Object, e As EventArgs) Handles txtIvaPedimento.LostFocus
        If Not IsNumeric(txtIvaPedimento.Text) Then txtIvaPedimento.Text = "0"
        CalculaTotalGastos()
    End Sub

    Private Sub txtIvaAduanal_LostFocus(sender As Object, e As EventArgs) Handles txtIvaAduanal.LostFocus
        If Not IsNumeric(txtIvaAduanal.Text) Then txtIvaAduanal.Text = "0"
        CalculaTotalGastos()
    End Sub

    Private Sub txtIvaDHL_LostFocus(sender As Object, e As EventArgs) Handles txtIvaDHL.LostFocus
        If Not IsNumeric(txtIvaDHL.Text) Then txtIvaDHL.Text = "0"
        CalculaTotalGastos()
    End Sub

    Private Sub txtIvaNoDeducible_LostFocus(sender As Object, e As EventArgs) Handles txtIvaNoDeducible.LostFocus
        If Not IsNumeric(txtIvaNoDeducible.Text) Then txtIvaNoDeducible.Text = "0"
        CalculaTotalGastos()
    End Sub

    Private Sub txtIvaFlete_LostFocus(sender As Object, e As EventArgs) Handles txtIvaFlete.LostFocus
        If Not IsNumeric(txtIvaFlete.Text) Then txtIvaFlete.Text = "0"
        CalculaTotalGastos()
    End Sub

    Private Sub txtIvaRetenido_LostFocus(sender As Object, e As EventArgs) Handles txtIvaRetenido.LostFocus
        If Not IsNumeric(txtIvaRetenido.Text) Then txtIvaRetenido.Text = "0"
        CalculaTotalGastos()
    End Sub

    Private Sub txtIvaCompras_LostFocus(sender As Object, e As EventArgs) Handles txtIvaCompras.LostFocus
        If Not IsNumeric(txtIvaCompras.Text) Then txtIvaCompras.Text = "0"
        CalculaTotalGastos()
    End Sub

    Private Sub txtTotalPagoIntImp_LostFocus(sender As Object, e As EventArgs) Handles txtTotalPagoIntImp.LostFocus
        If Not IsNumeric(txtTotalPagoIntImp.Text) Then txtTotalPagoIntImp.Text = "0"
        CalculaTotalGastos()
    End Sub

    Private Sub txtTotalPagoProvFletes_LostFocus(sender As Object, e As EventArgs) Handles txtTotalPagoProvFletes.LostFocus
        If Not IsNumeric(txtTotalPagoProvFletes.Text) Then txtTotalPagoProvFletes.Text = "0"
        CalculaTotalGastos()
    End Sub

    Private Sub txtPaqueteria_LostFocus(sender As Object, e As EventArgs) Handles txtPaqueteria.LostFocus
        If Not IsNumeric(txtPaqueteria.Text) Then txtPaqueteria.Text = "0"
        CalculaTotalGastos()
    End Sub

    Private Sub CmbDepartamento_LostFocus(sender As Object, e As EventArgs) Handles CmbDepartamento.LostFocus
        ' Refills the expense-concept combo for the chosen department, but only while BtnCancelar
        ' is False.
        If BtnCancelar = False Then
            pubRellenarCboConceptosGastos(CmbConceptoGastos, Trim(Glb_Id_Empresa), Trim(CmbDepartamento.Text))
        End If

    End Sub
#End Region

#Region "PESTAÑA INFORMACION LOGISTICA"

    Private Sub btnInfoLogistica_Click(sender As Object, e As EventArgs) Handles btnInfoLogistica.Click
        ' Runs only when the grid has more than one row; otherwise nothing happens and no message
        ' is shown.
        If Grid.Rows.Count > 1 Then
            Pedido = Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColPedido").Value.ToString)
            EstatusPedido = DameValorPedido(Pedido, "ESTATUS")
            ' Orders still in CAPTURA status are blocked; any other status may open the logistics
            ' dialog.
            If UCase(Trim(EstatusPedido)) = "CAPTURA" Then
                MsgBox("No es posible continuar ,el pedido debe estar Actualizado", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Estatus Incorrecto")
                Exit Sub
            End If

            ' The order number is handed to the dialog through its text box before the dialog is
            ' shown.
            frmInfoLogisticaPedidoPoveedor.txtPedido.Text = Pedido
            frmInfoLogisticaPedidoPoveedor.ShowDialog()
        End If
    End Sub

    Private Sub GridArti_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles GridArti.CellContentClick
        If GridArti.Rows.Count < 1 Or Len(Trim(GridArti.Rows(GridArti.CurrentCell.RowIndex).Cells("ColArticulo").Value.ToString)) <= 0 Then
            MsgBox("Selecciona Una Celda Valida e Intenta de Nuevo La Funcion", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Celda Invalida")
            Exit Sub
        End If

        ' Only clicks in the merchandise-status or tracking-id columns do anything; clicks in
        ' other columns are ignored after the row check.
        If UCase(Trim(GridArti.Columns(e.ColumnIndex).Name)) = "COLESTATUSMERCANCIA" Or UCase(Trim(GridArti.Columns(e.ColumnIndex).Name)) = "COLIDRASTREO" Then

            Dim DestinoTemp As String = Trim(GridArti.Rows(GridArti.CurrentCell.RowIndex).Cells("ColSucDes").Value.ToString)
            Dim ArticuloTemp As String = Trim(GridArti.Rows(GridArti.CurrentCell.RowIndex).Cells("ColArticulo").Value.ToString)
            Dim NombreArt = Trim(GridArti.Rows(GridArti.CurrentCell.RowIndex).Cells("ColDescripcion").Value.ToString)
            Dim CantidadPedidaArt As Double = CDbl(GridArti.Rows(GridArti.CurrentCell.RowIndex).Cells("ColPedida").Value.ToString)
            Dim RenglonArt = CInt(Trim(GridArti.Rows(GridArti.CurrentCell.RowIndex).Cells("ColRenglon").Value.ToString))
            Dim EstatusMercancia = Trim(GridArti.Rows(GridArti.CurrentCell.RowIndex).Cells("ColEstatusMercancia").Value.ToString)
            Dim PedidoArt As String = Trim(TxtPedido.Text)
            Dim RPedArt = Trim(GridArti.Rows(GridArti.CurrentCell.RowIndex).Cells("ColRecPed").Value.ToString)
            Dim IdRastreo = Trim(GridArti.Rows(GridArti.CurrentCell.RowIndex).Cells("ColIdRastreo").Value.ToString)

            EstatusPedido = DameValorPedido(PedidoArt, "ESTATUS")

            ' Every "X" is stripped from the reception mark, and anything left means the line was
            ' received. For example "X" or blank passes, while "XR" stops here.
            If Len(RPedArt.Replace("X", "")) > 0 Then
                MsgBox("No es posible continuar ,el registro ha sido Recepcionado", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Estatus Incorrecto")
                Exit Sub
            End If
            frmCambiaEstatusPedArt.txtArticulo.Text = ArticuloTemp
            frmCambiaEstatusPedArt.txtRenglon.Text = RenglonArt
            frmCambiaEstatusPedArt.txtNombre.Text = NombreArt
            frmCambiaEstatusPedArt.TxtPedido.Text = PedidoArt
            frmCambiaEstatusPedArt.txtDestino.Text = DestinoTemp

            'cambio el estatus de uno en uno
            If UCase(Trim(GridArti.Columns(e.ColumnIndex).Name)) = "COLESTATUSMERCANCIA" AndAlso (
                    UCase(Trim(EstatusPedido)) = "ACTUALIZAD" Or UCase(Trim(EstatusPedido)) = "COLOCADO") Then
                frmCambiaEstatusPedArt.txtEstatusActual.Text = EstatusMercancia
                frmCambiaEstatusPedArt.cboEstatusArticulo.Text = EstatusMercancia
                frmCambiaEstatusPedArt.txtCantidadActual.Text = CDec(CantidadPedidaArt)
                frmCambiaEstatusPedArt.TxtCantidadNueva.Text = CDec(CantidadPedidaArt)
                frmCambiaEstatusPedArt.txtOpcion.Text = 1
            End If

            If UCase(Trim(GridArti.Columns(e.ColumnIndex).Name)) = "COLIDRASTREO" Then
                If Len(RPedArt.Replace("X", "")) > 0 Then
                    MsgBox("No es posible continuar ,el registro ha sido Recepcionado", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Estatus Incorrecto")
                    Exit Sub
                End If

                ' Option 2, a tracking-id change, follows the same order-status rule. For other
                ' statuses the dialog still opens, without an option set by this handler.
                If UCase(Trim(EstatusPedido)) = "ACTUALIZAD" Or UCase(Trim(EstatusPedido)) = "COLOCADO" Then
                    frmCambiaEstatusPedArt.cboIdRastreo.Text = IdRastreo
                    frmCambiaEstatusPedArt.txtOpcion.Text = 2
                End If
            End If

            ' Waits for the modal dialog to close, then reloads the article grid so any change it
            ' saved is shown.
            frmCambiaEstatusPedArt.ShowDialog()
            RellenaGridArti()
        End If

    End Sub


#End Region

#Region "PESTAÑA VER DETALLE"
    Private Sub btnInfoLogisticaDet_Click(sender As Object, e As EventArgs) Handles btnInfoLogisticaDet.Click
        If Grid.Rows.Count > 1 Then
            ' Puts the form into mode 8 and records the selected row and column before the order
            ' is loaded.
            AccionPedidos = 8

            Pedido = Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColPedido").Value.ToString)
            TipoPedido = Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColTipo").Value.ToString)

            Fila = Grid.CurrentCell.RowIndex
            Columna = Grid.CurrentCell.ColumnIndex

            ' Tabs are reset before loading, so a failed load leaves them reset and shows the
            ' not-found message.
            ResetTABS()

            If TraerDatosPedido(Pedido, TipoPedido) = True Then
                ' On success the form switches to read-only consultation: actions and controls are
                ' disabled, only article consultation stays enabled, and the title shows the order
                ' number.
                ActivaOpciones()
                DesActivaAcciones()
                CmdConsultaArticulos.Enabled = True
                DesActivaControles()
                Me.Text = My.Application.Info.ProductName & "( Consultando Pedido " & Trim(Pedido) & " )"
            Else
                MsgBox("El Pedido : " & Trim(Pedido) & " No Ha Sido Localizado, Refresca Los Datos", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Pedido no Localizado")
            End If
        Else
            MsgBox("Selecciona Una Celda Valida e Intenta de Nuevo La Funcion", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Celda Invalida")
            Exit Sub
        End If
    End Sub

#End Region

#Region "TAB FLUJO DE FONDOS"

    Private Sub txtTC_LostFocus(sender As Object, e As EventArgs) Handles txtTC.LostFocus
        ' Copies the exchange rate into the flow-of-funds field each time the source field loses
        ' focus.
        txt_TC.Text = txtTC.Text
    End Sub

#End Region

#Region "PESTAÑA REGISTRO"

#Region "CONTROL CHECKBOX PROVEEDOR"
    Private Sub cboProveedor_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cboProveedor.KeyPress
        ' Marking every key press handled blocks typing, so a supplier can only be picked from the
        ' list.
        e.Handled = True
    End Sub

    Private Sub cboProveedor_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboProveedor.SelectedValueChanged
        ' Keeps the displayed text equal to the selected item's display text whenever a value is
        ' selected.
        If cboProveedor.SelectedValue IsNot Nothing Then
            cboProveedor.Text = cboProveedor.GetItemText(cboProveedor.SelectedItem)
        End If
    End Sub

#End Region

#End Region

End Class
