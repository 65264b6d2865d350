' Handles the list-side actions of the purchase order form: consulting, cancelling and updating
' the order in the current row of Grid, reacting to clicks on its action columns, and filling the
' report table for one order. The consult, cancel and update actions each copy the order number
' and type from the current row into form-level fields, set AccionPedidosSinInv to an action code
' (3, 5 or 6), and then load the order or check its status before switching the form into that
' mode. Cell clicks reuse Actualiza and GenerarReporte or open the authorization-request and
' accounting-voucher dialogs. GeneraReportePedidoSinInv runs the query built by EstableceSqlPedido
' and writes one row into dtTempPedidosSinInv per service line of the order.
Partial Public Class frmPedidosSinInv
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the selected order read-only: it needs more than one grid row, loads the order through
    ''' TraerDatosPedido, and only on success moves to the order tab and locks the editing panels.
    ''' </summary>
    Private Sub CmdConsultar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdConsultar.Click

        If Grid.Rows.Count > 1 Then

            AccionPedidosSinInv = 3

            Pedido = Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColPedido").Value.ToString)
            TipoPedido = Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColTipo").Value.ToString)

            ' The grid position is kept in form-level fields together with Pedido and TipoPedido;
            ' these are assigned before the lookup, so they change even when the order is not
            ' found.
            Fila = Grid.CurrentCell.RowIndex
            Columna = Grid.CurrentCell.ColumnIndex

            If TraerDatosPedido(Pedido, TipoPedido) = True Then

                Call DesActivaControles()

                SSTab.SelectedTab = TabPedidos

                Call ActivaOpciones()
                Call DesActivaAcciones()

                ' Disabling the concepts panel, the payment group and the tax controls leaves the
                ' loaded order visible but not editable in consult mode.
                pnl_conceptos_general.Enabled = False
                gpb_pago.Enabled = False
                gpImpuestos(False)
                Call OcultaColumnas()
                Text = My.Application.Info.ProductName & "( Consultando Pedido " & Trim(Pedido) & " )"

            Else

                MsgBox("El Pedido : " & Trim(Pedido) & " No Ha Sido Localizado, Refresca Los Datos", vbCritical, "Pedido no Localizado")

            End If

        Else

            MsgBox("Selecciona Una Celda Valida e Intenta de Nuevo La Funcion", vbInformation, "Celda Invalida")

        End If

    End Sub
    ''' <summary>
    ''' Cancels the order in the current row, choosing the path from the status stored for the order
    ''' rather than from the grid text.
    ''' </summary>
    Private Sub CmdCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdCancelar.Click


        If Grid.Rows.Count >= 1 Then

            AccionPedidosSinInv = 5
            Pedido = Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColPedido").Value.ToString)
            TipoPedido = Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColTipo").Value.ToString)
            Sucursal = Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColSucursal").Value.ToString)
            ' The status is read by order number alone, and every comparison below is made on the
            ' trimmed, upper-cased value, so "Captura" and "CAPTURA" count as the same status.
            EstatusPedido = DameValorPedido(Pedido, "ESTATUS")

            Fila = Grid.CurrentCell.RowIndex
            Columna = Grid.CurrentCell.ColumnIndex

            ' Three outcomes: an already cancelled order only gets a message, an order in capture
            ' is deleted through the stored procedure once confirmed, and an order with any other
            ' status is handed to the accept handler after a second warning.
            If EstatusPedido.Trim.ToUpper = "CANCELADO" Then

                MsgBox("El Pedido  : " & Pedido & " ya ha sido cancelado anteriormente", vbInformation, "Cancelacion de Pedido")

            ElseIf EstatusPedido.Trim.ToUpper = "CAPTURA" Then

                ' With a Yes/No box, "not No" means the user answered Yes.
                If MsgBox("Deseas Cancelar  el Pedido : " & Trim(Pedido) & " ?", vbQuestion + vbYesNo, "Confirmar") <> vbNo Then

                    Dim regresar(4) As String
                    ' The declared array is replaced by the one the procedure returns; the first
                    ' element is read as the result code.
                    regresar = PRO_SP_EliminaPedidosCompras(Trim(NetVariables.Glb_Id_Empresa), Trim(Sucursal), Trim(Pedido))

                    ' A result of 0 counts as success; Val also yields 0 for empty or non-numeric
                    ' text. On any other code no message is shown and the grid is not reloaded.
                    If Val(regresar(0)) = 0 Then
                        MsgBox("El Pedido de Compra : " & Trim(Pedido) & " Ha Sido Eliminado ", vbInformation, "Pedido Cancelado")
                        RellenaGrid()
                    End If

                End If
            Else
                If MsgBox("El Pedido  : " & Pedido & " Presenta un Estatus de : " & Trim(EstatusPedido) & " , Estas Seguro de Querer Cancelarlo?", vbCritical + vbYesNo, "Cancelacion de Pedido") = vbYes Then

                    Text = My.Application.Info.ProductName & " ( Cancelar Pedido : " & Trim(Pedido) & " )"

                    ' The accept handler runs with AccionPedidosSinInv already 5 and the caption
                    ' set, so it performs the cancel for an order that is not in capture.
                    Call CmdAceptar_Click(sender, e)
                End If
            End If
        Else

            MsgBox("Selecciona Una Celda Valida e Intenta de Nuevo La Funcion", vbInformation, "Celda Invalida")
        End If


        Exit Sub

    End Sub

    ''' <summary>
    ''' Shared by the Actualizar button and the ColAccion cell. Checks run in this order, and each
    ''' failure exits: a permission for the order type, the order lookup, capture status, and the
    ''' authorized flag; only then is the form put into update mode.
    ''' </summary>
    Private Sub Actualiza()
        If Grid.Rows.Count >= 1 Then

            AccionPedidosSinInv = 6
            Pedido = Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColPedido").Value.ToString)
            TipoPedido = Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColTipo").Value.ToString)
            EstatusConfirmoPedido = Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColAutorizado").Value.ToString)

            Fila = Grid.CurrentCell.RowIndex
            Columna = Grid.CurrentCell.ColumnIndex

            ' The order type is matched exactly; a type other than these three passes with no
            ' permission check.
            If Grid.Rows(Fila).Cells("ColTipo").Value.ToString = "SININVENT" Then
                If ChecaPermisoDeUsuario(Glb_Usuario, "ACTUALIZAR_SININVENT") = False Then
                    MsgBox("El usuario no tiene permitido Actualizar este tipo de OC ," & vbCr & "verifique su informacion", vbCritical, "ACTUALIZAR_SININVENT")
                    Exit Sub
                End If
            End If

            If Grid.Rows(Fila).Cells("ColTipo").Value.ToString = "BDP" Then
                If ChecaPermisoDeUsuario(Glb_Usuario, "ACTUALIZAR_BDP") = False Then
                    MsgBox("El usuario no tiene permitido Actualizar este tipo de OC ," & vbCr & "verifique su informacion", vbCritical, "ACTUALIZAR_BDP")
                    Exit Sub
                End If
            End If

            If Grid.Rows(Fila).Cells("ColTipo").Value.ToString = "ACT. FIJOS" Then
                ' The permission key is passed exactly as written here and is looked up for the
                ' user by ChecaPermisoDeUsuario.
                If ChecaPermisoDeUsuario(Glb_Usuario, "ACTUALIZAR_ACF. FIJOS") = False Then
                    MsgBox("El usuario no tiene permitido Actualizar este tipo de OC ," & vbCr & "verifique su informacion", vbCritical, "ACTUALIZAR_ACF. FIJOS")
                    Exit Sub
                End If
            End If

            If TraerDatosPedido(Pedido, TipoPedido) = True Then
                ' EstatusPedido is not assigned in this method, so this test uses the value the
                ' field holds after TraerDatosPedido, compared exactly and case-sensitively with
                ' "Captura".
                If Trim(EstatusPedido) <> "Captura" Then
                    Call Reset()
                    MsgBox("El pedido seleccionado : " & Pedido & " no presenta un estatus de captura" & Chr(13) & "no es posible actualizar el pedido de compra en este momento", vbCritical, "Estatus Incorrecto")
                    Exit Sub
                End If

                ' The authorized flag comes from the ColAutorizado grid cell, not the database,
                ' and must be exactly "SI" after trimming.
                If Trim(EstatusConfirmoPedido) <> "SI" Then
                    Call Reset()
                    MsgBox("El pedido seleccionado : " & Pedido & " no ha sido correctamente autorizado " & Chr(13) & "no es posible actualizar el pedido de compra en este momento", vbCritical, "Estatus Incorrecto")
                    Exit Sub
                End If

                Call DesActivaControles()
                ' The caption uses the order number now shown in TxtPedido and omits the product
                ' name, unlike the consult and cancel captions.
                Text = " ( Actualizar Pedido : " & Trim(TxtPedido.Text) & " ) "


                Call BtnActualiza()

            Else

                MsgBox("El pedido : " & Trim(Pedido) & " no ha sido localizado, Refresca Los Datos", vbCritical, "Pedido no Localizado")

            End If

        Else

            MsgBox("Selecciona Una Celda Valida e Intenta de Nuevo La Funcion", vbInformation, "Celda Invalida")

        End If

    End Sub
    Private Sub CmdActualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdActualizar.Click

        Call Actualiza()

    End Sub
    ''' <summary>
    ''' Dispatches clicks on the status-print, authorized, action and voucher columns; clicks on any
    ''' other column or on the header row do nothing.
    ''' </summary>
    Private Sub Grid_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid.CellContentClick

        Dim fila_select As Integer
        fila_select = e.RowIndex

        ' Because And binds tighter than Or, this reads Not(name outside the set Or row < 0).
        ' Example: a click on ColAccion in row 2 makes the And chain False and row < 0 False, so
        ' Not gives True; a click on ColPedido or on a header (row -1) gives False. The later
        ' fila_select >= 0 tests therefore always hold inside this block.
        If Not (UCase(Trim(Grid.Columns(e.ColumnIndex).Name)) <> "COLESTATUSIMP" And UCase(Trim(Grid.Columns(e.ColumnIndex).Name)) <> "COLAUTORIZADO" And UCase(Trim(Grid.Columns(e.ColumnIndex).Name)) <> "COLACCION" And UCase(Trim(Grid.Columns(e.ColumnIndex).Name)) <> "COLCPOLIZA" And UCase(Trim(Grid.Columns(e.ColumnIndex).Name)) <> "COLPOLIZA" And UCase(Trim(Grid.Columns(e.ColumnIndex).Name)) <> "COLESTATUSIMP" Or (fila_select < 0)) Then
            'MUESTRA LOS DATOS CORRECTOS DE PEDIDO
            NetVariables.NumPedido = UCase(Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColPedido").Value.ToString))
            Sucursal = UCase(Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColSucursal").Value.ToString))


            ' Both stored values are fetched for every handled column, before the clicked column
            ' is known.
            ConfirmoPedidoSolicitud = DameValorPedido(NetVariables.NumPedido, "AUTORIZADO")
            EstatusPedido = DameValorPedido(NetVariables.NumPedido, "ESTATUS")

            NetVariables.GlbTipoPedido = "SIN INVENTARIO"
            ' An authorization request can be sent only when the order is in capture and its
            ' AUTORIZADO value is PENDIENTE; any other value ends the click silently.
            If UCase(Trim(Grid.Columns(e.ColumnIndex).Name)) = "COLAUTORIZADO" And fila_select >= 0 Then

                If Trim(UCase(EstatusPedido)) <> "CAPTURA" Then
                    MsgBox("La Solicitud no tiene estatus de captura, no es posible enviarla", vbCritical, "Estatus Incorrecto de Solicitud")
                    Exit Sub

                End If


                If UCase(Trim(ConfirmoPedidoSolicitud)) = "PENDIENTE" Then

                    ' If an earlier request for this order is still pending, the user must confirm
                    ' before a new one is prepared.
                    If ExisteComSolicitudAutorizacion(NetVariables.NumPedido, "Pedidos", "AUTORIZACION") = True Then
                        If MsgBox("Ya existe una Solicitud de Autorizacion previa pendiente de revisar. ¿Deseeas enviar otra nuevamente? ", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Solicitud de Autorizacion ") = MsgBoxResult.No Then
                            Exit Sub
                        End If
                    End If


                    If MsgBox("Deseas enviar la solicitud de este pedido de compra : " & Trim(NetVariables.NumPedido), vbYesNo + vbQuestion, "Enviar solicitud de compra") = vbYes Then

                        ' The request form's default instance is filled from the clicked row
                        ' (fila_select, not the current cell) with fixed table "Pedidos",
                        ' department "CONTROL" and the order number as movement, then shown
                        ' modally.
                        FrmComSolicitaAutorizacion.txtTipoAutorizacion.Text = "AUTORIZACION"
                        FrmComSolicitaAutorizacion.txtDocumento.Text = Grid.Rows(fila_select).Cells("ColTipo").Value
                        FrmComSolicitaAutorizacion.txtId_Proveedor.Text = Grid.Rows(fila_select).Cells("ColProveedor").Value
                        FrmComSolicitaAutorizacion.TxtProveedor.Text = Grid.Rows(fila_select).Cells("ColNombreProveedor").Value
                        FrmComSolicitaAutorizacion.txt_Id_Sucursal.Text = Grid.Rows(fila_select).Cells("ColSucursal").Value
                        FrmComSolicitaAutorizacion.txtTotal.Text = Grid.Rows(fila_select).Cells("ColTotal").Value
                        FrmComSolicitaAutorizacion.txtTabla.Text = "Pedidos"

                        FrmComSolicitaAutorizacion.txtDeptoAutoriza.Text = "CONTROL"

                        FrmComSolicitaAutorizacion.txtMovimiento.Text = NetVariables.NumPedido
                        FrmComSolicitaAutorizacion.txtConcepto.Text = Grid.Rows(fila_select).Cells("Comentarios").Value
                        FrmComSolicitaAutorizacion.txtFechaSolicitud.Text = Format(Date.Now, "dd/MM/yyyy HH:mm:ss")
                        FrmComSolicitaAutorizacion.Opacity = 0.9
                        FrmComSolicitaAutorizacion.ShowDialog()


                    End If
                End If

            End If

            If UCase(Trim(Grid.Columns(e.ColumnIndex).Name)) = "COLACCION" And fila_select >= 0 Then
                Call Actualiza()
            End If


            If UCase(Trim(Grid.Columns(e.ColumnIndex).Name)) = "COLESTATUSIMP" And fila_select >= 0 Then
                Call GenerarReporte()
            End If

            ' Both voucher columns share one path; the only difference is which cell supplies the
            ' voucher number.
            If Grid.Columns(e.ColumnIndex).Name.ToUpper.Trim = "COLPOLIZA" Or Grid.Columns(e.ColumnIndex).Name.ToUpper.Trim = "COLCPOLIZA" Then
                Dim NoPoliza As String
                If Grid.Columns(e.ColumnIndex).Name.ToUpper.Trim = "COLPOLIZA" Then
                    NoPoliza = Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColPoliza").Value.ToString)
                Else
                    NoPoliza = Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColCPoliza").Value.ToString)
                End If

                ' An empty voucher number means no accounting voucher exists, so the click only
                ' restores the default cursor.
                If Trim(NoPoliza) = "" Then
                    Cursor = Cursors.Default
                    Exit Sub
                End If

                frmVerCtbPoliza.CmbEmpresa.Text = NetVariables.Glb_Id_Empresa
                frmVerCtbPoliza.TxtPoliza.Text = NoPoliza
                frmVerCtbPoliza.TxtAccion.Text = "CONSULTA"

                ' After the modal viewer returns it is closed and its default instance set to
                ' Nothing, so the next click works with a new form.
                frmVerCtbPoliza.ShowDialog()
                frmVerCtbPoliza.Close()
                frmVerCtbPoliza = Nothing
            End If

        End If
    End Sub
    ''' <summary>
    ''' A double click generates the report only from column 0 and not from the last grid row. And
    ''' evaluates every operand, and the test uses the current cell rather than the event arguments.
    ''' </summary>
    Private Sub Grid_CellContentDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid.CellContentDoubleClick


        If Grid.CurrentCell.ColumnIndex = 0 And Grid.CurrentCell.RowIndex < Grid.Rows.Count - 1 And Grid.Rows.Count >= 1 Then
            Call GenerarReporte()
        End If

    End Sub

    ''' <summary>
    ''' Builds the report query: header fields of Pedidos joined with its supplier and with each
    ''' PedidoServicios line, so header totals repeat on every line row. Buyer and approver names
    ''' come from subqueries that Coalesce to an empty string when nothing matches. Single quotes in
    ''' the company, order and type values are doubled before they are embedded.
    ''' </summary>
    Private Function EstableceSqlPedido(Pedido1 As String, Tipo As String) As String
        Dim sSql As String
        sSql = ""
        sSql = sSql & "  Select         P.id_empresa,  P.id_sucursal, P.Pedido,      P.Tipo,        P.Fecha,"

        sSql = sSql & " P.Proveedor,   PR.Nombre As NomProveedor,         p.depto,  "

        sSql = sSql & " P.Estatus,     P.id_comprador, Coalesce((select Nombre from Gob_Usuarios N where N.id=P.id_comprador),'') as Comprador,"
        sSql = sSql & "  observ1 Concepto,       P.formato, P.moneda, P.tcambio1 AS tc,"

        sSql = sSql & " PS.Id_Sucursal as DetSucursal, PS.ctactb_concepto , "


        sSql = sSql & " P.id_usuario,  P.EstatusImp,     PS.Concepto DetConcepto,  PS.Nombre_Sublibro DetNomSublibro,"

        sSql = sSql & " PS.Costo as DetImporte, PS.impuestos as DetImpuestos ,PS.Retenciones as DetRetenciones,   PS.costoneto  As DetSubTotal,"

        sSql = sSql & " P.Subtotal As TotSubTotal,"
        sSql = sSql & " P.Impuestos As TotImpuestos,"
        sSql = sSql & " P.impuestos_ret  As TotRetenciones,"
        sSql = sSql & " P.Total  as TotTotal,"
        sSql = sSql & " p.Id_Autorizacion , "

        sSql = sSql & " Coalesce((select Autoriza from ComHistorialAutorizaciones c where c.Id_Autorizacion =P.Id_Autorizacion ),'') " & "  Autorizo"
        sSql = sSql & " From Pedidos P "
        sSql = sSql & " Inner join Proveedores PR on P.Proveedor=PR.Proveedor and P.Id_Empresa=PR.Id_Empresa"
        sSql = sSql & " Inner join PedidoServicios PS on PS.Id_Empresa=P.Id_Empresa and PS.Pedido=P.Pedido "
        sSql = sSql & " Where P.Id_Empresa='" & Replace(Glb_Id_Empresa, "'", "''") & "' "
        sSql = sSql & " And P.Pedido = '" & Replace(Trim(Pedido1), "'", "''") & "'"
        sSql = sSql & " And P.Tipo   = '" & Replace(Trim(Tipo), "'", "''") & "'   "

        Return sSql
    End Function

    ''' <summary>
    ''' Returns True only when the query returns at least one line; any runtime error jumps to
    ''' NoFue, which closes the reader, shows the error text and returns False.
    ''' </summary>
    Private Function GeneraReportePedidoSinInv(Pedido1 As String, Tipo As String) As Boolean
        On Error GoTo NoFue

        Dim sSql As String
        Dim cmdTemp As SqlClient.SqlCommand
        Dim drTemp As SqlClient.SqlDataReader

        sSql = EstableceSqlPedido(Trim(Pedido1), Trim(Tipo))

        GeneraReportePedidoSinInv = False

        cmdTemp = New SqlClient.SqlCommand(sSql, Glb_cnnServer)
        drTemp = cmdTemp.ExecuteReader

        ' The wait cursor is set only after the query has run, and it is reset on both the normal
        ' and the error exit.
        Cursor = Cursors.WaitCursor

        ' The company name, city, address, tax id and phone globals copied into each row below are
        ' read after DatosEmpresa is called with the trimmed company id.
        DatosEmpresa(Trim(Glb_Id_Empresa))

        ' The table is cleared on every run, so an order without lines leaves it empty rather than
        ' holding the previous order's rows.
        dtTempPedidosSinInv.Rows.Clear()

        If drTemp.HasRows = True Then

            While drTemp.Read()
                rowTemp = dtTempPedidosSinInv.NewRow


                rowTemp.Item("Id_Empresa") = Trim(drTemp.Item("id_Empresa"))
                rowTemp.Item("id_sucursal") = Trim(drTemp.Item("id_sucursal"))
                rowTemp.Item("Pedido") = Trim(drTemp.Item("Pedido"))
                rowTemp.Item("Tipo") = Trim(drTemp.Item("Tipo"))
                ' Dates are stored as text in year/month/day order, and amounts as text with four
                ' decimals; for example, 1234.5 becomes "1,234.5000" under a culture that groups
                ' with commas.
                rowTemp.Item("Fecha") = Format(drTemp.Item("Fecha"), "yyyy/MM/dd")
                rowTemp.Item("Proveedor") = Trim(drTemp.Item("Proveedor"))
                rowTemp.Item("NomProveedor") = Trim(drTemp.Item("NomProveedor"))
                rowTemp.Item("Depto") = Trim(drTemp.Item("Depto"))
                rowTemp.Item("Comprador") = Trim(drTemp.Item("Comprador"))
                rowTemp.Item("Concepto") = Trim(drTemp.Item("Concepto"))
                rowTemp.Item("DetCtaConcepto") = Trim(drTemp.Item("ctactb_concepto"))
                rowTemp.Item("DetSucursal") = Trim(drTemp.Item("DetSucursal"))
                rowTemp.Item("DetConcepto") = Trim(drTemp.Item("DetConcepto"))
                rowTemp.Item("DetNomSublibro") = Trim(drTemp.Item("DetNomSublibro"))
                rowTemp.Item("DetImporte") = FormatNumber(drTemp.Item("DetImporte"), 4)
                rowTemp.Item("DetImpuestos") = FormatNumber(drTemp.Item("DetImpuestos"), 4)
                rowTemp.Item("DetRetenciones") = FormatNumber(drTemp.Item("DetRetenciones"), 4)
                rowTemp.Item("DetSubtotal") = FormatNumber(drTemp.Item("DetSubtotal"), 4)
                rowTemp.Item("TotSubtotal") = FormatNumber(drTemp.Item("TotSubtotal"), 4)
                rowTemp.Item("TotImpuestos") = FormatNumber(drTemp.Item("TotImpuestos"), 4)
                rowTemp.Item("TotRetenciones") = FormatNumber(drTemp.Item("TotRetenciones"), 4)
                rowTemp.Item("TotTotal") = FormatNumber(drTemp.Item("TotTotal"), 4)
                rowTemp.Item("NombreEmpresa") = Trim(GLb_NombreEmpresa)
                rowTemp.Item("CiudadEmpresa") = Trim(Glb_CiudadEdoPaisEmpresa)
                rowTemp.Item("DireccionEmpresa") = Trim(Glb_DomicilioEmpresa)
                rowTemp.Item("RFCEmpresa") = Trim(Glb_Rfc_Empresa)
                rowTemp.Item("TelefonoEmpresa") = Trim(Glb_TelefonoEmpresa)

                ' The authorization text keeps its surrounding single quotes. With id 0 it pairs 0
                ' with the buyer's name, and otherwise it pairs the id with the approver, e.g. id
                ' 17 gives 'Autorizacion = 17-' followed by the approver name.
                If drTemp.Item("Id_Autorizacion") = 0 Then
                    rowTemp.Item("Autorizacion") = "'Autorizacion = 0-" & Trim(drTemp.Item("Comprador")) & "'"
                Else
                    rowTemp.Item("Autorizacion") = "'Autorizacion = " & drTemp.Item("Id_Autorizacion").ToString & "-" & Trim(drTemp.Item("Autorizo")) & "'"

                End If


                dtTempPedidosSinInv.Rows.Add(rowTemp)

            End While

            GeneraReportePedidoSinInv = True

        End If

        Cursor = Cursors.Default

        drTemp.Close()
        drTemp = Nothing

        Exit Function

NoFue:
        Cursor = Cursors.Default
        ' The reader is still Nothing if the error happened before ExecuteReader returned, hence
        ' the check before closing.
        If drTemp IsNot Nothing Then drTemp.Close()
        drTemp = Nothing

        GeneraReportePedidoSinInv = False

        MsgBox(Err.Description, vbOKOnly, "Error ( GeneraReportePedidosSinInv )")
    End Function


End Class
