' Supports a Windows Forms screen for purchase orders that bypass inventory. It covers Excel COM
' cleanup, grid column hiding, department and employee sub-ledger toggling, tax and retention
' rows, and linking an XML invoice file to an order. It also exports selected orders in bulk to
' PDF through Crystal Reports. Database work goes through _consultasGenerales.GetConsultaSP, which
' takes a dictionary with a "nameProcedure" entry plus parameters and returns a tuple of result
' table, error code and message. State is shared through form fields such as dtImpuestos and
' RowTemDetalle and through globals such as Glb_Id_Empresa, Glb_Proveedor and Supervisor.
Imports System.Reflection
Imports Microsoft.Office.Interop
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class frmPedidosSinInv
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Closes the workbook and quits Excel, then releases the COM references from worksheet to
    ''' workbook to application so the Excel process can end. If Close or Quit throws (for example
    ''' when no workbook is open), the Catch only clears the fields without releasing them. The
    ''' Finally forces a collection in both cases.
    ''' </summary>
    Private Sub releaseObject()
        Try
            xlWorkBook.Close(Missing.Value, Missing.Value, Missing.Value)
            XlApp.Quit()
            If xlWorkSheet IsNot Nothing Then Runtime.InteropServices.Marshal.ReleaseComObject(xlWorkSheet)
            If xlWorkBook IsNot Nothing Then Runtime.InteropServices.Marshal.ReleaseComObject(xlWorkBook)
            If XlApp IsNot Nothing Then Runtime.InteropServices.Marshal.ReleaseComObject(XlApp)
            xlWorkBook = Nothing
            XlApp = Nothing
            xlWorkSheet = Nothing
        Catch ex As Exception
            xlWorkBook = Nothing
            XlApp = Nothing
            xlWorkSheet = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' Hides the order, concept account and sub-ledger columns. Each column is looked up first by
    ''' its "Col"-prefixed designer name and otherwise by its data field name, so this works with
    ''' either column naming of the grid.
    ''' </summary>
    Private Sub OcultaColumnas()

        If GridArti.Columns.Contains("ColPedidoDet") Then
            GridArti.Columns("ColPedidoDet").Visible = False
        Else
            GridArti.Columns("Pedido").Visible = False
        End If

        If GridArti.Columns.Contains("ColCtaCtb_Concepto") Then
            GridArti.Columns("ColCtaCtb_Concepto").Visible = False
        Else
            GridArti.Columns("CtaCtb_Concepto").Visible = False
        End If

        If GridArti.Columns.Contains("Colctactb_Sublibro") Then
            GridArti.Columns("Colctactb_Sublibro").Visible = False
        Else
            GridArti.Columns("ctactb_Sublibro").Visible = False
        End If

    End Sub

    ''' <summary>
    ''' A non-empty department first clears the sub-ledger check and the concept fields. The
    ''' department lookup then sets the check's final state. Glb_Ctactb_Gastos is cleared only when
    ''' the department does not use an employee sub-ledger.
    ''' </summary>
    Private Sub CmbDepartamento_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbDepartamento.LostFocus

        If Len(Trim(CmbDepartamento.Text)) > 0 Then
            chkSublibro.Checked = False
        End If

        TxtCtactb_Concepto.Text = ""
        txtConceptoDetalle.Text = ""


        If Conexiones.UsarSublibroEmpleado(CmbDepartamento.Text) = True Then
            chkSublibro.Checked = True
        Else
            Glb_Ctactb_Gastos = ""
            chkSublibro.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Enables or disables all the tax-entry controls together, so the search, account, percentage
    ''' and add/remove buttons stay in the same state.
    ''' </summary>
    Sub gpImpuestos(ByVal bOpc As Boolean)
        btnBuscarImpuesto.Enabled = bOpc
        txt_CtactbImpuesto.Enabled = bOpc
        txt_PorcImp.Enabled = bOpc
        btnAdd.Enabled = bOpc
        btnDel.Enabled = bOpc
    End Sub

    ''' <summary>
    ''' Presets the provider type in the selection dialog and reads the chosen code from
    ''' Glb_Proveedor after it closes. Because of On Error Resume Next, a failure in any step still
    ''' lets the following lines run. Setting TxtCodProveedor.Text also fires its TextChanged
    ''' handler.
    ''' </summary>
    Private Sub BtnBuscaProv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscaProv.Click

        On Error Resume Next
        frmSelProveedor.CboTipo.Text = CboTipoProvAcr.Text
        frmSelProveedor.ShowDialog()
        TxtCodProveedor.Text = Glb_Proveedor
        TxtNomProveedor.Text = TraeProveedor(Trim(TxtCodProveedor.Text), "", Trim(CboTipoProvAcr.Text))
        TxtCodProveedor.Focus()
    End Sub

    ''' <summary>
    ''' Validates the tax account and percentage before adding a row to dtImpuestos. A non-numeric
    ''' percentage makes CDbl throw, and the L0 handler reports it.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        On Error GoTo L0

        If txt_CtactbImpuesto.Text.Trim.Length <= 0 Then
            MsgBox("Debes especificar el Impuesto a agregar", MsgBoxStyle.Exclamation, "Agregando Impuestos")
            Exit Sub
        End If
        If Len(Trim(txt_PorcImp.Text)) <= 0 Then
            Call MsgBox("El Importe no puede ser menor o igual a cero ", MsgBoxStyle.Exclamation, "Importe incorrecto")
            txtImporte.Focus()
            Exit Sub
        End If
        ' Rejects zero and negative values. For example, "0" or "-5" stops here, while "16"
        ' passes.
        If CDbl(txt_PorcImp.Text) <= 0 Then
            Call MsgBox("El precio del articulo no puede ser menor o igual a cero ", MsgBoxStyle.Exclamation, "Precio Venta incorrecto")
            txtImporte.Focus()
            Exit Sub
        End If

        ' Rows marked "R" are retentions and any other selection is stored as "A".
        Dim pTipo As String
        If rbtnRetenciones.Checked Then
            pTipo = "R"
        Else
            pTipo = "A"
        End If
        ' RowTemDetalle is a form-level row reused for each addition. The row is tied to the
        ' current order number from TxtPedido.
        RowTemDetalle = dtImpuestos.NewRow
        RowTemDetalle("Pedido") = TxtPedido.Text
        RowTemDetalle("ctactb_Imp") = txt_CtactbImpuesto.Text
        RowTemDetalle("Tipo") = pTipo
        RowTemDetalle("Concepto") = txtConceptoImpuesto.Text
        RowTemDetalle("Porc_Impuesto") = txt_PorcImp.Text
        dtImpuestos.Rows.Add(RowTemDetalle)

        'Se asigna al grid la informacion
        gridImpuestos.DataSource = dtImpuestos
        ' Totals are recalculated after every tax row added, so the order amounts include the new
        ' tax.
        Call TotalesDetalle()

        ' Resets the entry fields so the next tax can be searched right away.
        txt_PorcImp.Text = 0
        txt_CtactbImpuesto.Text = ""
        txtConceptoImpuesto.Text = ""
        txt_PorcImp.Text = 0
        btnBuscarImpuesto.Focus()
        Exit Sub
L0:
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Error al intentar agregar impuesto")
    End Sub

    ''' <summary>
    ''' Only the "SININVENT" order type shows the employee and sub-ledger controls. Any other type
    ''' hides them and presets the department to "ACT. FIJOS".
    ''' </summary>
    Private Sub cmbTipoPedido_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoPedido.SelectedIndexChanged

        If cmbTipoPedido.Text = "SININVENT" Then
            chkSublibro.Visible = True
            txtCtaCtbEmpleado.Visible = True
            txt_Id_Empleado.Visible = True
            BtnBuscarEmpleado.Visible = True
            Label23.Visible = True
            txtNomEmpleado.Visible = True
        Else
            chkSublibro.Visible = False
            txtCtaCtbEmpleado.Visible = False
            txt_Id_Empleado.Visible = False
            BtnBuscarEmpleado.Visible = False
            Label23.Visible = False
            txtNomEmpleado.Visible = False
            CmbDepartamento.Text = "ACT. FIJOS"
        End If

        ' The department list is reloaded for the selected order type after the visibility change.
        Conexiones.CargaDeptosPedidos_SinInventariar(CmbDepartamento, False, cmbTipoPedido.Text)

    End Sub

    ' Funcion para verificar si se permite habilitar la ruta/archivo para el XML 
    ' de acuerdo si el proveedor seleccionado incluye pagos de acuerdo a archivo XML/factura.
    ' Si el proveedor incluye pago con archivo XML, entonces SI se puede ingresar la ruta/archivo XML.
    Private Sub EnableDiseableXMLPanel()

        ' Any provider code that is not an integer, including an empty box, disables the payment
        ' panel without calling the database.
        Try
            Dim numProv As Integer

            If Not Integer.TryParse(TxtCodProveedor.Text, numProv) Then
                numProv = -1
                gpb_pago.Enabled = False
                Return
            End If

            ' Asks Prov.esPrePago whether this provider, for the current company, is paid against
            ' an XML invoice.
            Dim paramsPrePago As New Dictionary(Of String, Object) From {
                {"nameProcedure", "Prov.esPrePago"},
                {"@proveedor", numProv},
                {"@idEmpresa", Glb_Id_Empresa},
                {"@consulta", 1},
                {"@iError", 0},
                {"@msg", ""}}

            Dim resultado = _consultasGenerales.GetConsultaSP(paramsPrePago)
            Dim dt As DataTable = resultado.Item1
            Dim iError As Integer = resultado.Item2
            Dim spError As String = resultado.Item3

            Dim ProvIncluyePagoXMLFactura As Boolean = False

            Dim stateOk As Boolean
            ' The flag is read from the first cell of the first row and must parse as Boolean
            ' text. "True" enables the panel, while a value such as "1" fails TryParse and leaves
            ' the flag False.
            If dt IsNot Nothing AndAlso dt.Rows.Count > 0 AndAlso dt.Columns.Count > 0 AndAlso Boolean.TryParse(dt.Rows(0)(0).ToString(), stateOk) Then
                ProvIncluyePagoXMLFactura = stateOk
            End If

            ' A procedure error takes precedence and disables the panel even when a flag was read.
            If iError <> 0 Then
                MsgBox("Error: " & spError, MsgBoxStyle.Critical)
                gpb_pago.Enabled = False
                Return
            Else
                gpb_pago.Enabled = ProvIncluyePagoXMLFactura
            End If

        Catch ex As Exception
            gpb_pago.Enabled = False
            MsgBox("Error: " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Runs on every change to the provider code, including each keystroke and the value set after
    ''' the provider search, so the database is queried each time.
    ''' </summary>
    Private Sub TxtCodProveedor_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtCodProveedor.TextChanged
        EnableDiseableXMLPanel()
    End Sub

    ''' <summary>
    ''' Starts in the user's Documents folder. The "All Files" filter lets any file be chosen, but
    ''' only a ".xml" extension (compared case-insensitively) is passed to CargarXML with its full
    ''' path and its name only. Other files are ignored without a message.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Dim userDocumentsPath As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)

        Dim openFileDialog As New OpenFileDialog()
        openFileDialog.InitialDirectory = userDocumentsPath
        openFileDialog.Title = "Abrir XML desde..."
        openFileDialog.Filter = "Archivo XML (*.xml)|*.xml|All Files (*.*)|*.*"

        If openFileDialog.ShowDialog() = DialogResult.OK Then
            If System.IO.Path.GetExtension(openFileDialog.FileName).ToLower() = ".xml" Then
                CargarXML(openFileDialog.FileName, openFileDialog.SafeFileName, "XML")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Two-step removal through dbo.sp_rel_pedidos_xml: option 1 reads the XML linked to the order
    ''' so its UUID can be shown for confirmation, and option 3 deletes it. Nothing happens if no
    ''' XML is linked or the user answers No.
    ''' </summary>
    Private Sub btnEliminarXML_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEliminarXML.Click

        Try

            If String.IsNullOrEmpty(TxtPedido.Text) Then
                MsgBox("No se encontró el pedido, favor de salir y entrar nuevamente al pedido actual.", MsgBoxStyle.Information, "Pedido Incorrecta")
                Exit Sub
            End If

            Dim numPedido As String = TxtPedido.Text.Trim

            Dim paramsEliminarXML As New Dictionary(Of String, Object) From {
                {"nameProcedure", "dbo.sp_rel_pedidos_xml"},
                {"@opc", 1},
                {"@Id", 0},
                {"@Pedido", numPedido},
                {"@Ruta", ""},
                {"@NombreArchivo", ""},
                {"@TipoArchivo", ""},
                {"@UUID", ""},
                {"@iError", 0},
                {"@msg", ""}}

            Dim resultado = _consultasGenerales.GetConsultaSP(paramsEliminarXML)
            Dim dt As DataTable = resultado.Item1
            Dim iError As Integer = resultado.Item2
            Dim spError As String = resultado.Item3

            If iError <> 0 Then
                MsgBox("Error: " & spError, MsgBoxStyle.Critical, Application.ProductName)
                Exit Sub

            Else

                If dt.Rows.Count > 0 Then
                    If MessageBox.Show("¿Realmente desea eliminar el XML con el UUID: " & dt.Rows(0)("UUID").ToString & "?", "Confirmar", MessageBoxButtons.YesNo) = DialogResult.Yes Then

                        Dim paramsConfirmar As New Dictionary(Of String, Object) From {
                            {"nameProcedure", "dbo.sp_rel_pedidos_xml"},
                            {"@opc", 3},
                            {"@Id", 0},
                            {"@Pedido", numPedido},
                            {"@Ruta", ""},
                            {"@NombreArchivo", ""},
                            {"@TipoArchivo", ""},
                            {"@UUID", ""},
                            {"@iError", 0},
                            {"@msg", ""}}

                        Dim resultadoConfirmar = _consultasGenerales.GetConsultaSP(paramsConfirmar)
                        Dim iErrorConfirmar As Integer = resultadoConfirmar.Item2
                        Dim spErrorConfirmar As String = resultadoConfirmar.Item3

                        If iErrorConfirmar <> 0 Then
                            MsgBox("Error: " & spErrorConfirmar, MsgBoxStyle.Critical, Application.ProductName)
                            Exit Sub
                        Else
                            ' The file name box is cleared only after the delete call reports no
                            ' error.
                            txt_XML_Filename.Clear()
                        End If

                    End If
                End If

            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same option 1 query as the delete routine and shows the linked file name. The box
    ''' is left unchanged when the order has no XML.
    ''' </summary>
    Private Sub ConsultarXMLPedido()

        Try

            If String.IsNullOrEmpty(TxtPedido.Text) Then
                MsgBox("No se encontró el pedido, favor de salir y entrar nuevamente al pedido actual.", MsgBoxStyle.Information, "Pedido Incorrecta")
                Exit Sub
            End If

            Dim numPedido As String = TxtPedido.Text.Trim

            Dim paramsConsultarXML As New Dictionary(Of String, Object) From {
                {"nameProcedure", "dbo.sp_rel_pedidos_xml"},
                {"@opc", 1},
                {"@Id", 0},
                {"@Pedido", numPedido},
                {"@Ruta", ""},
                {"@NombreArchivo", ""},
                {"@TipoArchivo", ""},
                {"@UUID", ""},
                {"@iError", 0},
                {"@msg", ""}}

            Dim resultado = _consultasGenerales.GetConsultaSP(paramsConsultarXML)
            Dim dt As DataTable = resultado.Item1
            Dim iError As Integer = resultado.Item2
            Dim spError As String = resultado.Item3

            If iError <> 0 Then
                MsgBox("Error: " & spError, MsgBoxStyle.Critical, Application.ProductName)
                Exit Sub
            Else
                If dt.Rows.Count > 0 Then
                    txt_XML_Filename.Text = dt.Rows(0)("NombreArchivo").ToString
                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Collects distinct grid rows from the selected cells, so selecting three cells in one row
    ''' yields a single order.
    ''' </summary>
    Private Sub BtnGenerarOCMasivo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnGenerarOCMasivo.Click
        Dim filasSeleccionadas As New List(Of DataGridViewRow)

        If Grid.SelectedCells.Count > 0 Then
            filasSeleccionadas = Grid.SelectedCells.Cast(Of DataGridViewCell)().Select(Function(c) c.OwningRow).Distinct().ToList()
        End If

        If filasSeleccionadas.Count = 0 Then
            MessageBox.Show("Por favor, selecciona al menos un pedido para exportar.", "Sin Selección", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim rutaDestino As String = ""
        ' Cancelling the folder dialog ends the process before any order is checked.
        Using dlgCarpeta As New FolderBrowserDialog()
            dlgCarpeta.Description = "Selecciona la carpeta donde se guardarán los PDFs de los pedidos"
            If dlgCarpeta.ShowDialog() = DialogResult.OK Then
                rutaDestino = dlgCarpeta.SelectedPath
            Else
                Exit Sub
            End If
        End Using

        Dim requierePermiso As Boolean = False
        Dim permisoOtorgado As Boolean = False

        ' One pre-pass finds whether any selected order was already printed (ESTATUSIMP other than
        ' "NO"). If so, supervisor permission is requested a single time for the whole batch.
        For Each fila As DataGridViewRow In filasSeleccionadas
            If Conexiones.DameValorPedido(Trim(fila.Cells("ColPedido").Value.ToString()), "ESTATUSIMP") <> "NO" Then
                requierePermiso = True
                Exit For
            End If
        Next

        If requierePermiso Then
            frmSupervisor.txtPermisoAutorizacion.Text = "REIMP_PEDSININV"
            frmSupervisor.ShowDialog()
            ' Supervisor is reset to "NO" after being used, so a later reprint needs a new
            ' authorization. A denial does not stop the batch: only the orders that need the
            ' permission are skipped later.
            If Supervisor = "SI" Then
                permisoOtorgado = True
                Supervisor = "NO"
            Else
                MsgBox("No se otorgó el permiso para reimprimir pedidos. El proceso se cancelará para los pedidos que lo requieran.", MsgBoxStyle.Exclamation, "Permiso Denegado")
            End If
        End If

        Dim exportados As Integer = 0
        Dim omitidos As Integer = 0
        Dim detalle As New System.Text.StringBuilder()

        Me.Cursor = Cursors.WaitCursor
        BtnGenerarOCMasivo.Enabled = False

        ' Each order gets its own report document. Continue For inside the Try still runs the
        ' Finally, so the report is closed and disposed on skipped orders as well as on errors.
        For Each fila As DataGridViewRow In filasSeleccionadas
            Dim numPedido As String = ""
            Dim tipoPedido As String = ""
            Dim reporte As New ReportDocument()
            Try
                numPedido = Trim(fila.Cells("ColPedido").Value.ToString())
                tipoPedido = Trim(fila.Cells("ColTipo").Value.ToString())
                Dim departamento As String = Trim(fila.Cells("ColDepartamento").Value.ToString())
                Dim idAutorizacion As String = Trim(fila.Cells("ColId_Autorizacion").Value.ToString())

                ' Orders dated after today are skipped. The comparison uses today's date with no
                ' time part, so an order dated today passes and one dated tomorrow is counted as
                ' omitted.
                If Conexiones.DameFechaPedido(numPedido) > CDate(Format(Date.Today, "yyyy/MM/dd")) Then
                    detalle.AppendLine(String.Format("Pedido {0}: OMITIDO (Revisión de presupuesto).", numPedido))
                    omitidos += 1
                    Continue For
                End If

                ' The status comparison is case-insensitive and must equal "ACTUALIZAD" exactly.
                If UCase(Conexiones.DameValorPedido(numPedido, "ESTATUS")) <> "ACTUALIZAD" Then
                    detalle.AppendLine(String.Format("Pedido {0}: OMITIDO (Estatus no es 'Actualizad').", numPedido))
                    omitidos += 1
                    Continue For
                End If

                ' Already printed orders are exported only when the batch permission was granted.
                If Conexiones.DameValorPedido(numPedido, "ESTATUSIMP") <> "NO" AndAlso Not permisoOtorgado Then
                    detalle.AppendLine(String.Format("Pedido {0}: OMITIDO (Requiere permiso de reimpresión y no fue otorgado).", numPedido))
                    omitidos += 1
                    Continue For
                End If

                ' The report is built only when GeneraReportePedidoSinInv returns True. Otherwise
                ' the order is counted as omitted.
                If GeneraReportePedidoSinInv(numPedido, tipoPedido) Then
                    ' The template path is the reports root, then the module folder, then
                    ' "rptPedidosSinInv_" plus the report prefix, for example
                    ' "rptPedidosSinInv_A.rpt" when the prefix is "A".
                    NombreReporteCrystal = "rptPedidosSinInv_" & Glb_Prefijo_Reporte & ".rpt"
                    reporte.Load(GlbRutaAccesoReportes & "\" & Glb_Modulo & "\" & NombreReporteCrystal)
                    reporte.SetDataSource(dtTempPedidosSinInv)

                    ' Company data is loaded before the company globals are copied into the
                    ' formula fields.
                    Conexiones.DatosEmpresa(Glb_Id_Empresa)
                    ' Each value is wrapped in single quotes so the formula field receives it as a
                    ' string literal.
                    reporte.DataDefinition.FormulaFields("NombreEmpresa").Text = "'" & Trim(GLb_NombreEmpresa) & "'"
                    reporte.DataDefinition.FormulaFields("CiudadEmpresa").Text = "'" & Trim(Glb_CiudadEdoPaisEmpresa) & "'"
                    reporte.DataDefinition.FormulaFields("DireccionEmpresa").Text = "'" & Trim(Glb_DomicilioEmpresa) & "'"
                    reporte.DataDefinition.FormulaFields("RFCEmpresa").Text = "'" & Trim(Glb_Rfc_Empresa) & "'"
                    reporte.DataDefinition.FormulaFields("TelefonoEmpresa").Text = "'" & Trim(Glb_TelefonoEmpresa) & "'"

                    ' Each PDF is named after its order number, for example "Pedido_1234.pdf" in
                    ' the chosen folder.
                    Dim nombreArchivo As String = String.Format("Pedido_{0}.pdf", numPedido)
                    Dim rutaArchivo As String = System.IO.Path.Combine(rutaDestino, nombreArchivo)
                    reporte.ExportToDisk(ExportFormatType.PortableDocFormat, rutaArchivo)

                    ' The grid cell is marked "SI" only when the database update succeeds. An
                    ' order whose PDF was written but whose status update failed is counted as
                    ' omitted.
                    If Conexiones.ActualizaEstatusImpresionPedido(numPedido) Then
                        fila.Cells("ColEstatusImp").Value = "SI"
                        detalle.AppendLine(String.Format("Pedido {0}: Exportado exitosamente.", numPedido))
                        exportados += 1
                    Else
                        detalle.AppendLine(String.Format("Pedido {0}: EXPORTADO pero FALLÓ al actualizar estatus en BD.", numPedido))
                        omitidos += 1
                    End If
                Else
                    detalle.AppendLine(String.Format("Pedido {0}: OMITIDO (Error al generar datos para el reporte).", numPedido))
                    omitidos += 1
                End If
            Catch ex As Exception
                detalle.AppendLine(String.Format("Pedido {0}: OMITIDO por error inesperado: {1}", numPedido, ex.Message))
                omitidos += 1
            Finally
                If reporte IsNot Nothing Then
                    reporte.Close()
                    reporte.Dispose()
                End If
            End Try
        Next

        ' Cursor and button are restored after the loop. Exceptions are caught per order, so the
        ' loop reaches this point even when some orders fail.
        Me.Cursor = Cursors.Default
        BtnGenerarOCMasivo.Enabled = True

        ' The summary shows the exported and omitted counts and asks whether to show the per-order
        ' log built during the loop.
        If MsgBox("Proceso de exportación masiva finalizado." & vbCrLf & "-------------------------------------------------" & vbCrLf &
                  String.Format("Pedidos exportados exitosamente: {0}", exportados) & vbCrLf &
                  String.Format("Pedidos omitidos o con error: {0}", omitidos) & vbCrLf & vbCrLf &
                  "Desea ver el detalle del proceso?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "Proceso Finalizado") = MsgBoxResult.Yes Then
            MessageBox.Show(detalle.ToString(), "Detalle de la Exportación Masiva", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
End Class
