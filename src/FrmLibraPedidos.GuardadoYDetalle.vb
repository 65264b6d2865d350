' Saves vehicle orders, loads existing ones for editing or viewing, and manages their detail
' lines, which are kept in the in-memory table dtDetallePedido. Editar and Consultar read the
' order key from the current row of dgvGeneral, load its header and lines, and refresh the header
' totals through TotalesDetalle. cmdAgregarDet_Click and EliminarRenglonDetalle add and remove
' lines in that table and recompute the totals each time. Guardar checks the form and sends the
' data through Conexiones; the mode held in ABC decides which branch runs. Editar sets ABC to "3",
' so a later Guardar follows the path that takes its key from the grid.
Imports System.IO.File
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports System.Drawing


Partial Public Class FrmLibraPedidos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every failed check or failed store call sets the result to False and restores the cursor
    ''' before leaving. After a successful call, or when ABC matches no case, it reloads the order
    ''' list and shows the query panel again.
    ''' </summary>
    Function Guardar() As Boolean
        Me.Cursor = Cursors.WaitCursor

        ' The responsible check is skipped in mode "3", which Editar sets.
        If ABC <> "3" AndAlso (cmbFiltroVehiculo.Text = "SELECCIONAR" Or cmbFiltroVehiculo.Text = "NO AUTORIZADO") Then
            MsgBox("Debe Seleccionar un responsable para el pedido ", MsgBoxStyle.Critical, "Responsable no Valido")
            Guardar = False
            Me.Cursor = Cursors.Default
            Exit Function
        End If
        ' Only empty text is rejected here; the odometer is read as a number only in mode "4".
        If txtVehiculoOdometro.Text.Length = 0 Or txtVehiculoOdometro.Text = "" Then
            MsgBox("Debe Ingresar un valor correcto para el odometro  ", MsgBoxStyle.Critical, "Odometro no Valido")
            Guardar = False
            Me.Cursor = Cursors.Default
            Exit Function
        End If
        If TxtConcepto.Text.Length = 0 Or TxtConcepto.Text = "" Then
            MsgBox("Debe especificar algun concepto ", MsgBoxStyle.Critical, "Concepto no Valido")
            Guardar = False
            Me.Cursor = Cursors.Default
            Exit Function
        End If
        ' Empty text or exactly "0" is rejected, so text such as "0.0" passes this check.
        If txtCantSolicitada.Text.Length = 0 Or txtCantSolicitada.Text = "0" Then
            MsgBox("Debe especificar la cantidad solicitada ", MsgBoxStyle.Critical, "Cantidad no Valida")
            Guardar = False
            Me.Cursor = Cursors.Default
            Exit Function
        End If
        If cmbCombustibleProveedor.Text = "SELECCIONAR" Then
            MsgBox("Debe Seleccionar un Proveedor para el pedido ", MsgBoxStyle.Critical, "Proveedor no Valido")
            Guardar = False
            Me.Cursor = Cursors.Default
            Exit Function
        End If
        ' Stays 0 unless the loan box is checked, and that 0 is passed to the store call as the
        ' employee key.
        Dim ClaveEmpleado As Integer = 0
        If chkPrestamo.Checked = True Then
            If cmbPrestamo.Text = "SELECCIONAR" Then
                MsgBox("Debe Seleccionar un Empleado para el prestamo", MsgBoxStyle.Critical, "Emprelado no Valido")
                Guardar = False
                Me.Cursor = Cursors.Default
                Exit Function
            Else
                ' SelectedValue is converted implicitly to Integer.
                ClaveEmpleado = cmbPrestamo.SelectedValue
            End If
        End If

        Select Case ABC
            Case "1"

                ' Mode "1" sends the full header together with the detail table and passes 0 as
                ' the real quantity.
                If Not Conexiones.PRO_SP_ABC_Pedidos(sucursal_vehiculo, cmbFiltroVehiculo.SelectedValue.ToString, Pedido, cmbTipoPedido.Text, DpFecha.Value.ToString("yyyy-MM-dd"), cmbCombustibleProveedor.SelectedValue, TxtConcepto.Text, TxtSubtotal.Text, txtImpuestos.Text, txtRetenciones.Text, TxtTotal.Text, txtVehiculoOdometro.Text, NetVariables.Glb_Usuario, dtDetallePedido, ABC, txtCantSolicitada.Text, 0, ClaveEmpleado) Then
                    Guardar = False
                    Me.Cursor = Cursors.Default
                    Exit Function
                End If

            Case "3"

                ' Mode "3" overwrites Pedido with the key of the grid's current row and passes
                ' empty branch and vehicle values.
                Pedido = Trim(dgvGeneral.Rows(dgvGeneral.CurrentCell.RowIndex).Cells("ColPedido").Value.ToString)
                If Not Conexiones.PRO_SP_ABC_Pedidos("", "", Pedido, cmbTipoPedido.Text, DpFecha.Value.ToString("yyyy-MM-dd"), cmbCombustibleProveedor.SelectedValue, TxtConcepto.Text, TxtSubtotal.Text, txtImpuestos.Text, txtRetenciones.Text, TxtTotal.Text, txtVehiculoOdometro.Text, NetVariables.Glb_Usuario, dtDetallePedido, ABC, txtCantSolicitada.Text, txtCantReal.Text, ClaveEmpleado) Then
                    Guardar = False
                    Me.Cursor = Cursors.Default
                    Exit Function
                End If

            Case "4"
                Pedido = ""
                ' The odometer must strictly increase: with a previous reading of 1500, a current
                ' reading of 1500 is rejected and 1501 is accepted.
                If CDbl(txtOdometroAnterior.Text) >= CDbl(txtVehiculoOdometro.Text) Then
                    MsgBox("El odómetro actual no puede ser menor o igual al odómetro anterior", MsgBoxStyle.Critical, "Odómetro no Valido")
                    txtVehiculoOdometro.Focus()
                    Guardar = False
                    Me.Cursor = Cursors.Default
                    Exit Function
                End If

                ' Reads the same loan combo as ClaveEmpleado above, so the value is 0 when the box
                ' is unchecked.
                Dim EmpleadoSolicitud As Integer = 0
                If chkPrestamo.Checked = True Then
                    EmpleadoSolicitud = cmbPrestamo.SelectedValue
                End If

                ' Mode "4" uses a separate procedure that takes no detail table and no totals.
                If Not Conexiones.PRO_SP_Pedidos_Solicitud("", cmbFiltroVehiculo.SelectedValue.ToString, cmbTipoPedido.Text, DpFecha.Value.ToString("yyyy-MM-dd"), cmbCombustibleProveedor.SelectedValue, TxtConcepto.Text, txtVehiculoOdometro.Text, NetVariables.Glb_Usuario, txtCantSolicitada.Text, EmpleadoSolicitud) Then
                    Guardar = False
                    Me.Cursor = Cursors.Default
                    Exit Function
                End If

        End Select

        ' The list is reloaded and formatted before the panels switch, so the query view shows the
        ' saved state.
        CargaPedido()
        FormatearGrid()

        Guardar = True

        PanelConsulta.Visible = True
        PanelFiltro.Enabled = True


        PanelDetalle.Visible = False

        Me.Cursor = Cursors.Default

    End Function

    ''' <summary>
    ''' Checks the ticket inputs, appends one line to dtDetallePedido, rebinds the grid, recomputes
    ''' the totals, clears the inputs and locks the header group. Runtime errors, including failed
    ''' conversions, go to the Errores label.
    ''' </summary>
    Private Sub cmdAgregarDet_Click(sender As System.Object, e As System.EventArgs) Handles cmdAgregarDet.Click
        On Error GoTo Errores
        Concepto = TxtNombreArticulo.Text
        EsXml = False

        ' Only blank text is rejected here; the numeric value is not compared at this step.
        If Len(Trim(txtImporte.Text)) <= 0 Then
            MsgBox("El Importe no puede ser menor o igual a cero ", MsgBoxStyle.Exclamation, "Importe incorrecto")
            txtImporte.Focus()
            Exit Sub
        End If

        ' Comparing the text with 0 forces a numeric conversion, so non-numeric text raises an
        ' error that is handled at Errores.
        If txtTotalTicket.Text <= 0 Then
            MsgBox("El precio del articulo no puede ser menor o igual a cero ", MsgBoxStyle.Exclamation, "Precio Venta incorrecto")
            txtImporte.Focus()
            Exit Sub
        End If

        If Len(TxtFolioTicket.Text) <= 0 Then
            MsgBox("El Folio del ticket no puede estar Vacío", MsgBoxStyle.Exclamation, "Folio ticket incorrecto")
            TxtFolioTicket.Focus()
            Exit Sub
        End If

        ' The order date comes from the grid's current row; a ticket image is required only for
        ' orders dated after the fixed control date.
        Dim FechaTabla As Date = dgvGeneral.Rows(dgvGeneral.CurrentCell.RowIndex).Cells("ColFecha").Value.ToString
        Dim FechaControl As Date = CDate("2021-04-15")
        If IsNothing(imgTicket.Image) And FechaTabla > FechaControl Then
            MsgBox("Debe importar un Ticket con formato JPG", MsgBoxStyle.Exclamation, "Imagen Incorrecta")
            Exit Sub
        End If


        Dim Impuestos As Double = 0
        Dim Retenciones As Double = 0
        Dim Total As Double = 0

        ' For COMBUSTIBLE, taxes, retentions and total come straight from the ticket fields, and
        ' both rate combos are set to "0" so the stored rates are 0.
        If (cmbTipoPedido.Text = "COMBUSTIBLE") Then
            Retenciones = CDbl(TxtRetencion.Text)
            Impuestos = CDbl(TxtIva.Text)
            Total = CDbl(txtTotalTicket.Text)
            CboTasaImpArt.Text = "0"
            CboTasaImpArtR.Text = "0"
        Else
            ' Example: an amount of 100 with a retention rate of 4 gives retentions of 4. The
            ' rate-based tax value is replaced by TxtIva on the next lines, so only the retention
            ' uses its rate.
            Impuestos = CDbl(txtImporte.Text) * (CDbl(CboTasaImpArt.Text) / 100)
            Retenciones = CDbl(txtImporte.Text) * (CDbl(CboTasaImpArtR.Text) / 100)
            Impuestos = CDbl(TxtIva.Text)
            Total = CDbl(txtTotalTicket.Text)
        End If


        ' Lines are numbered from the table's row count plus one; after two lines, the next one
        ' gets 3.
        RowTemDetalle = dtDetallePedido.NewRow
        RowTemDetalle.Item("renglon") = dtDetallePedido.Rows.Count + 1
        RowTemDetalle.Item("articulo") = TxtCodigoArticulo.Text

        RowTemDetalle.Item("Fecha") = Pub_FechayHora_Str(dtFechaCarga.Value, 2)

        RowTemDetalle.Item("concepto") = Concepto
        RowTemDetalle.Item("cantidad") = txtCantidad.Text
        RowTemDetalle.Item("Subtotal") = CDbl(txtImporte.Text)
        RowTemDetalle.Item("iva") = CDbl(CboTasaImpArt.Text)
        RowTemDetalle.Item("ret") = CDbl(CboTasaImpArtR.Text)
        RowTemDetalle.Item("impuestos") = Impuestos
        RowTemDetalle.Item("retenciones") = Retenciones
        RowTemDetalle.Item("Total") = Total
        RowTemDetalle.Item("Xml") = Nothing
        RowTemDetalle.Item("Ticket") = DameFoto(imgTicket)
        ' CInt raises an error for non-integer folio text, which sends control to Errores.
        RowTemDetalle.Item("FolioTicket") = CInt(TxtFolioTicket.Text)
        dtDetallePedido.Rows.Add(RowTemDetalle)

        GridArti.DataSource = dtDetallePedido

        Formatearboton()
        TotalesDetalle()

        limpiarcomprobacion()

        ' The header is locked while lines exist; EliminarRenglonDetalle unlocks it when the grid
        ' becomes empty.
        gbdatosPedido.Enabled = False

        Exit Sub

Errores:
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Error al intentar agregar articulo")

    End Sub

    ''' <summary>
    ''' Resets the ticket inputs to "0" or blank so the next line starts fresh; the article code and
    ''' name are left as they are.
    ''' </summary>
    Private Sub limpiarcomprobacion()
        txtCantidad.Text = "0"
        TxtFolioTicket.Text = "0"
        txtTotalTicket.Text = "0"
        TxtComprobanteTicket.Text = ""
        txtImporte.Text = "0"
        TxtRetencion.Text = "0"
        TxtIva.Text = "0"
        imgTicket.Image = Nothing
    End Sub

    Private Sub cmdQuitarDet_Click(sender As System.Object, e As System.EventArgs) Handles cmdQuitarDet.Click
        EliminarRenglonDetalle()
    End Sub

    ''' <summary>
    ''' The grid's current row index is used as the table index, so grid rows must stay in the same
    ''' order as the table rows.
    ''' </summary>
    Private Function EliminarRenglonDetalle()
        On Error GoTo Errores

        If GridArti.Rows.Count < 1 Then
            MsgBox("Selecciona Una Celda Valida e Intenta de Nuevamente", MsgBoxStyle.Information, "No ahi Registro seleccinado")
            Exit Function
        End If


        ' Delete removes rows added since the last AcceptChanges outright and only marks other
        ' rows as Deleted.
        dtDetallePedido.Rows(GridArti.CurrentRow.Index).Delete()

        GridArti.DataSource = dtDetallePedido
        GridArti.DataSource = dtDetallePedido

        TotalesDetalle()

        ' Re-enables the header group once no lines remain, undoing the lock set when a line was
        ' added.
        If GridArti.Rows.Count = 0 Then
            gbdatosPedido.Enabled = True
        End If

        Exit Function

Errores:
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Error al intentar Remover articulo")

    End Function

    ''' <summary>
    ''' Fills the header fields from DataTable.Compute aggregates over the detail table. For
    ''' example, lines with subtotals of 100 and 50 give "150.00". The summed cantidad becomes the
    ''' real quantity that Guardar sends in mode "3".
    ''' </summary>
    Sub TotalesDetalle()

        If dtDetallePedido.Rows.Count > 0 Then
            TxtRenglones.Text = FormatNumber(dtDetallePedido.Compute("count(renglon)", ""), 0)
            TxtSubtotal.Text = FormatNumber(dtDetallePedido.Compute("sum(subtotal)", ""), 2)
            txtImpuestos.Text = FormatNumber(dtDetallePedido.Compute("sum(impuestos)", ""), 2)
            txtRetenciones.Text = FormatNumber(dtDetallePedido.Compute("sum(retenciones)", ""), 2)
            TxtTotal.Text = FormatNumber(dtDetallePedido.Compute("sum(Total)", ""), 2)
            txtCantReal.Text = FormatNumber(dtDetallePedido.Compute("sum(cantidad)", ""), 2)

        Else
            ' With no rows, each field is set to plain 0 rather than formatted text.
            TxtRenglones.Text = 0
            TxtSubtotal.Text = 0
            txtImpuestos.Text = 0
            txtRetenciones.Text = 0
            TxtTotal.Text = 0
            txtCantReal.Text = 0

        End If

    End Sub

    ''' <summary>
    ''' Opens the selector dialog, reads the chosen code from Glb_Articulo, then runs the Leave
    ''' handler to load prices and stock. On Error Resume Next lets any failing step be skipped
    ''' without a message.
    ''' </summary>
    Private Sub BtnBuscarArticulo_Click(sender As System.Object, e As System.EventArgs) Handles BtnBuscarArticulo.Click
        On Error Resume Next

        frmSelArticulo.ShowDialog()

        TxtCodigoArticulo.Text = Glb_Articulo
        TxtNombreArticulo.Text = Conexiones.TraeArticulo(TxtCodigoArticulo.Text, "")

        TxtCodigoArticulo_Leave(sender, e)

        Exit Sub

    End Sub

    ''' <summary>
    ''' Loads the article's sale data as a string array. Index 0 equal to "0" means the article was
    ''' not found; otherwise indexes 1, 8, 10, 11, 19 and 20 fill the name, stock, ordered quantity,
    ''' cost and cost limits.
    ''' </summary>
    Private Sub TxtCodigoArticulo_Leave(sender As Object, e As System.EventArgs) Handles TxtCodigoArticulo.Leave
        On Error GoTo Errores

        If TxtCodigoArticulo.Text.Trim.Length > 0 Then
            Dim pClaveSucursal As String
            pClaveSucursal = Conexiones.pubTraerClaveSucursal(sucursal_vehiculo)
            Dim Art() As String = Conexiones.TraeDatosArticuloVta("", Trim(TxtCodigoArticulo.Text), pClaveSucursal, Trim(sucursal_vehiculo), Trim(Glb_Id_Empresa), "", 0, "MXN")

            If Art(0).Trim = "0" Then
                MsgBox("El Articulo no ha sido localizado")
            Else

                TxtNombreArticulo.Text = Art(1)

                txtImporte.Text = CDbl(Art(11))
                txtCostoMin.Text = CDbl(Art(19))
                txtCostoMax.Text = CDbl(Art(20))
                TxtExistencia.Text = Art(8)
                txtPedida.Text = Art(10)
                ' Available is stock minus ordered quantity; for example, 10 in stock with 4
                ' ordered gives 6.
                txtDisponible.Text = CDbl(Art(8)) - CDbl(Art(10))
                txtCantidad.Text = 1

                ' Cost checks run only when stock is positive. Each one warns and exits but leaves
                ' the filled fields in place.
                If CDec(TxtExistencia.Text) > 0 Then
                    If txtImporte.Text.Trim.Length <= 0 Or CDbl(txtImporte.Text) = 0 Then
                        MsgBox("El Articulo no tiene un Costo asignado verifiquelo antes de continuar")
                        Exit Sub
                    End If

                    If txtCostoMin.Text.Trim.Length <= 0 Or CDbl(txtCostoMin.Text) = 0 Then
                        MsgBox("El Articulo no tiene un Costo Minimo como parametro de validacion verifiquelo antes de continuar")
                        Exit Sub
                    End If

                    If txtCostoMax.Text.Trim.Length <= 0 Or CDbl(txtCostoMax.Text) = 0 Then
                        MsgBox("El Articulo no tiene un Costo Maximo como parametro de validacion verifiquelo antes de continuar")
                        Exit Sub
                    End If

                    If CDbl(txtImporte.Text) < CDbl(txtCostoMin.Text) Then
                        MsgBox("El Articulo tiene un Costo Menor al Costo Minimo Permitido, verifiquelo antes de continuar")
                        Exit Sub
                    End If

                    If CDbl(txtImporte.Text) > CDbl(txtCostoMax.Text) Then
                        MsgBox("El Articulo tiene un Costo Mayor al Costo Maximo Permitido, verifiquelo antes de continuar")
                        Exit Sub
                    End If


                End If

            End If

        End If

        Exit Sub

Errores:
        ' On error the code is cleared and focus returns to it, so the next Leave starts a new
        ' lookup.
        MsgBox(Err.Description, vbCritical, Str(Err.Number) & "Al traer articulo")
        TxtCodigoArticulo.Text = ""
        TxtCodigoArticulo.Focus()
    End Sub

    Private Sub cmbVehiculosPedido_Leave(sender As Object, e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Changing the order type reloads the provider filter for that type and formats the grid
    ''' again.
    ''' </summary>
    Private Sub cmbTipoPedido_SelectedValueChanged(sender As Object, e As System.EventArgs) Handles cmbTipoPedido.SelectedValueChanged
        CargaProveedorcombustible(cmbFiltroProveedor, cmbTipoPedido.Text, True)
        FormatearGrid()
    End Sub

    Private Sub HabilitarComponentes()
        gbdatosPedido.Enabled = True
        gpConceptos.Enabled = True
    End Sub

    ''' <summary>
    ''' Loads the selected order read-only, with the tabs and header disabled. The result is
    ''' assigned only on the empty-grid path, where Cancelar runs before the message.
    ''' </summary>
    Function Consultar() As Boolean

        ValidarTipoPedido()

        Label4.Visible = True
        txtCantReal.Visible = True

        ' The detail table's columns are created only when it has none yet.
        If dtDetallePedido.Columns.Count = 0 Then
            CrearDtDetalleArticulos()
        End If

        If dgvGeneral.Rows.Count = 0 Then
            Consultar = False
            Cancelar()

            MsgBox("No existen registros para Consultar", MsgBoxStyle.Information, "Error")

            Exit Function
        End If

        Pedido = Trim(dgvGeneral.Rows(dgvGeneral.CurrentCell.RowIndex).Cells("ColPedido").Value.ToString)

        CargaProveedorcombustible(cmbCombustibleProveedor, cmbTipoPedido.Text, True)       'cargamos proveedores
        CargaModificacionPedido()
        CargaModificacionPedidoDet()
        TotalesDetalle()

        SSTAB.Enabled = False
        gbdatosPedido.Enabled = False
        gpConceptos.Visible = True
        Panelgrid.Visible = True

    End Function

    ''' <summary>
    ''' Refuses orders whose status is ACTUALIZAD, then sets mode "3" and loads the current row's
    ''' order. The provider name decides which tab opens.
    ''' </summary>
    Function Editar() As Boolean

        txtComprobante.Text = ""
        TxtComprobanteTicket.Text = ""

        Label4.Visible = True
        txtCantReal.Visible = True

        If dgvGeneral.Rows.Count = 0 Then
            MsgBox("No existen registros para Editar", MsgBoxStyle.Information, "Error")
            Editar = False
            Exit Function
        End If

        If Trim(dgvGeneral.Rows(dgvGeneral.CurrentCell.RowIndex).Cells("ColEstatus").Value.ToString) = "ACTUALIZAD" Then
            MsgBox("El pedido se encuentra con estatus ACTUALIZAD imposible editarlo. ", MsgBoxStyle.Information, "Error ( EnviaCorreo )")
            Editar = False
            Exit Function
        End If


        iniciar()
        HabilitarComponentes()

        ABC = "3"
        Pedido = Trim(dgvGeneral.Rows(dgvGeneral.CurrentCell.RowIndex).Cells("ColPedido").Value.ToString)
        Estatus = Trim(dgvGeneral.Rows(dgvGeneral.CurrentCell.RowIndex).Cells("ColEstatus").Value.ToString)
        ' iSelectTab is 1 only while the tab is switched here and is reset to 0 right after.
        iSelectTab = 1

        If Trim(dgvGeneral.Rows(dgvGeneral.CurrentCell.RowIndex).Cells("ColProveedor").Value.ToString) = "SI VALE" Then
            SSTAB.SelectTab(TabXML)
        Else
            SSTAB.SelectTab(TabTicket)
        End If

        iSelectTab = 0

        CargaProveedorcombustible(cmbCombustibleProveedor, cmbTipoPedido.Text, True)       'cargamos proveedores
        CargaModificacionPedido()
        CargaModificacionPedidoDet()

        TotalesDetalle()

        gbdatosPedido.Enabled = False
        gpConceptos.Visible = True
        Panelgrid.Visible = True


        Dim id_vehiculo As String = ""
        Dim Odometro As Integer = 0

        id_vehiculo = Trim(dgvGeneral.Rows(dgvGeneral.CurrentCell.RowIndex).Cells("Colid_vehiculo").Value.ToString)
        Odometro = Trim(dgvGeneral.Rows(dgvGeneral.CurrentCell.RowIndex).Cells("ColKM").Value.ToString)

        ' Fills the previous-odometer field that Guardar compares against in mode "4".
        txtOdometroAnterior.Text = Conexiones.pubRegresaOdometro_vehiculo(id_vehiculo)

        Editar = True

    End Function


End Class
