' Handles the detail lines of an order form: users add or remove expense lines and tax rows, or
' import all lines from the first worksheet of an Excel file, into the form's dtDetallePedido
' table, which is bound to GridArti. The tax rows in dtImpuestos give the rates: rows of Tipo 'A'
' are summed as the tax percentage and rows of Tipo 'R' as the retention percentage. Every change
' to lines or tax rows ends in TotalesDetalle, which first has CalculaImpuestosPorConcepto rewrite
' each line's Impuestos, Retenciones and Subtotal from its Importe and its Aplica_Imp/Aplica_Ret
' flags, and then fills the summary text boxes. Values stored when a line is added or imported are
' therefore provisional until that recalculation runs.
Imports System.Data.Common
Imports System.Data
Imports System.Math
Imports System.Net.Mail
Imports System.Security.Cryptography.X509Certificates
Imports Excel = Microsoft.Office.Interop.Excel


Partial Public Class frmPedidosSinInv
    Inherits System.Windows.Forms.Form

    Private Sub cmdAgregarDet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAgregarDet.Click

        ' Any runtime error jumps to error_handler and is shown as a message box, including a
        ' non-numeric amount that fails the numeric comparison below.
        On Error GoTo error_handler

        If TxtCtactb_Concepto.Text.Trim.Length <= 0 Then
            MsgBox("Debes especificar el Concepto del Gasto", MsgBoxStyle.Exclamation, "Agregando Conceptos")
            Exit Sub
        End If

        If Len(Trim(txtImporte.Text)) <= 0 Then
            MsgBox("El Importe no puede ser menor o igual a cero ", MsgBoxStyle.Exclamation, "Importe incorrecto")
            txtImporte.Focus()
            Exit Sub
        End If
        ' The text is converted to a number for this comparison, so "0" and negative amounts are
        ' rejected here, while blank text was already caught above.
        If txtImporte.Text <= 0 Then
            MsgBox("El precio del articulo no puede ser menor o igual a cero ", MsgBoxStyle.Exclamation, "Precio Venta incorrecto")
            txtImporte.Focus()
            Exit Sub
        End If

        'Revisamos que no falte la sucursal
        If Len(Trim(cboSucDet.Text)) <= 0 Then
            MsgBox("Debes especificar la sucursal para el asiento ", MsgBoxStyle.Exclamation, "Sucursal Incorrecta")
            cboSucDet.Focus()
            Exit Sub
        End If

        If Len(Trim(CmbDepartamento.Text)) <= 0 Then
            MsgBox("Debes especificar el departamento para el asiento ", MsgBoxStyle.Exclamation, "Departamento Incorrecta")
            cboSucDet.Focus()
            Exit Sub
        End If

        Dim imp As Double = 0
        Dim RET As Double = 0
        Dim PorImpuesto As Decimal = 0
        Dim PorRetencion As Decimal = 0
        Dim SubTotalDeta As Double = 0
        Dim strAplicaCalculoImp As String = ""
        Dim strAplicaCalculoRet As String = ""

        'Cargamos los impuestos
        If chk_Apl_Imp.Checked = True Then
            strAplicaCalculoImp = "S"
        Else
            strAplicaCalculoImp = "N"
        End If

        If chk_Apl_Ret.Checked = True Then
            strAplicaCalculoRet = "S"
        Else
            strAplicaCalculoRet = "N"
        End If

        If dtImpuestos.Rows.Count > 0 Then
            ' Compute returns DBNull when no tax row has that Tipo, so the sum falls back to 0;
            ' each Compute is run twice, once for the null test and once for the value.
            PorImpuesto = IIf(IsDBNull(dtImpuestos.Compute("sum(Porc_Impuesto)", "Tipo='A'")), 0, dtImpuestos.Compute("sum(Porc_Impuesto)", "Tipo='A'"))
            PorRetencion = IIf(IsDBNull(dtImpuestos.Compute("sum(Porc_Impuesto)", "Tipo='R'")), 0, dtImpuestos.Compute("sum(Porc_Impuesto)", "Tipo='R'"))
        Else
            PorImpuesto = 0
            PorRetencion = 0
        End If

        ' For example, an Importe of 1000 with Tipo 'A' rates summing to 16 gives imp = 160. These
        ' per-line figures are replaced when TotalesDetalle recalculates every line.
        If UCase(Trim(strAplicaCalculoImp)) = "S" Then imp = txtImporte.Text * Convert.ToDouble(PorImpuesto / 100) Else imp = 0
        If UCase(Trim(strAplicaCalculoRet)) = "S" Then RET = txtImporte.Text * Convert.ToDouble(PorImpuesto / 100) Else RET = 0

        SubTotalDeta = txtImporte.Text + imp - RET

        'Creamos el nuevo registro
        RowTemDetalle = dtDetallePedido.NewRow
        RowTemDetalle("Pedido") = TxtPedido.Text
        ' Renglon is 1-based and follows the highest line number, so it never repeats one.
        RowTemDetalle("Renglon") = Val(dtDetallePedido.Compute("max(Renglon)", "").ToString) + 1
        RowTemDetalle("ctactb_Concepto") = TxtCtactb_Concepto.Text
        RowTemDetalle("Sucursal") = cboSucDet.Text
        RowTemDetalle("Departamento") = Trim(CmbDepartamento.Text)
        RowTemDetalle("Concepto") = txtConceptoDetalle.Text
        RowTemDetalle("ctactb_Sublibro") = txtCtaCtbEmpleado.Text
        RowTemDetalle("Sublibro") = txt_Id_Empleado.Text
        RowTemDetalle("Nombre_Sublibro") = txtNomEmpleado.Text
        RowTemDetalle("Importe") = txtImporte.Text
        RowTemDetalle("Impuestos") = imp
        RowTemDetalle("Retenciones") = RET
        RowTemDetalle("Subtotal") = SubTotalDeta
        RowTemDetalle("Aplica_Imp") = strAplicaCalculoImp
        RowTemDetalle("Aplica_Ret") = strAplicaCalculoRet
        'Agregamos el renglon a la tabla temporal de articulos
        dtDetallePedido.Rows.Add(RowTemDetalle)
        'Recargamos los articulos
        GridArti.DataSource = dtDetallePedido
        ' TotalesDetalle recalculates every line's tax figures before summing, so the new line's
        ' stored amounts end up consistent with the current tax rows.
        TotalesDetalle()
        ' Clears the entry fields for the next line. It leaves the branch, department and check
        ' boxes as they are, so consecutive lines can share them.
        resetArticulo()
        TxtCtactb_Concepto.Focus()
        Exit Sub

error_handler:
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Error al intentar agregar articulo")
        Exit Sub
    End Sub

    ''' <summary>
    ''' Both the counts and the sums read the whole table after the recalculation; with no lines,
    ''' every total box is set to 0 instead of calling Compute.
    ''' </summary>
    Public Sub TotalesDetalle()
        'Calculamos los totales
        CalculaImpuestosPorConcepto()
        If dtDetallePedido.Rows.Count > 0 Then
            TxtRenglones.Text = FormatNumber(dtDetallePedido.Compute("count(renglon)", ""), 0)
            TxtSubtotal.Text = FormatNumber(dtDetallePedido.Compute("sum(Importe)", ""), 2)
            txtImpuestos.Text = FormatNumber(dtDetallePedido.Compute("sum(Impuestos)", ""), 2)
            txtRetenciones.Text = FormatNumber(dtDetallePedido.Compute("sum(Retenciones)", ""), 2)
            TxtTotal.Text = FormatNumber(dtDetallePedido.Compute("sum(Subtotal)", ""), 2)
        Else
            TxtRenglones.Text = 0
            TxtSubtotal.Text = 0
            txtImpuestos.Text = 0
            txtRetenciones.Text = 0
            TxtTotal.Text = 0
        End If
    End Sub

    ''' <summary>
    ''' Unlike TotalesDetalle, this does not recalculate the lines, so it totals whatever amounts
    ''' the rows already hold.
    ''' </summary>
    Public Sub TotalesDetalleGasolina()
        'Calculamos los totales
        If dtDetallePedido.Rows.Count > 0 Then
            TxtRenglones.Text = FormatNumber(dtDetallePedido.Compute("count(renglon)", ""), 0)
            ' Because each Subtotal is Importe + Impuestos - Retenciones, this shows Importe minus
            ' Retenciones; for example 1000 + 160 - 100 = 1060, less 160, gives 900.
            TxtSubtotal.Text = FormatNumber(dtDetallePedido.Compute("sum(Subtotal) - sum(Impuestos)", ""), 2)
            txtImpuestos.Text = FormatNumber(dtDetallePedido.Compute("sum(Impuestos)", ""), 2)
            txtRetenciones.Text = FormatNumber(dtDetallePedido.Compute("sum(Retenciones)", ""), 2)
            TxtTotal.Text = FormatNumber(dtDetallePedido.Compute("sum(Subtotal)", ""), 2)
        Else
            TxtRenglones.Text = 0
            TxtSubtotal.Text = 0
            txtImpuestos.Text = 0
            txtRetenciones.Text = 0
            TxtTotal.Text = 0
        End If
    End Sub

    Public Sub resetArticulo()
        TxtCtactb_Concepto.Text = ""
        ' The amount box goes back to 0, not blank, so the blank-amount check in cmdAgregarDet
        ' does not fire; the <= 0 check does.
        txtImporte.Text = 0
        txtNomEmpleado.Text = ""
        txtCtaCtbEmpleado.Text = ""
        txtConceptoDetalle.Text = ""
        txt_Id_Empleado.Text = ""
    End Sub

    ''' <summary>
    ''' The percentages are read once from dtImpuestos and then applied to every line, so changing a
    ''' tax row changes every line that has its flag set.
    ''' </summary>
    Public Sub CalculaImpuestosPorConcepto()
        Dim imp As Double = 0
        Dim RET As Double = 0
        Dim PorImpuesto As Decimal = 0
        Dim PorRetencion As Decimal = 0
        Dim SubTotalDeta As Double = 0

        If dtImpuestos.Rows.Count > 0 Then
            PorImpuesto = IIf(IsDBNull(dtImpuestos.Compute("sum(Porc_Impuesto)", "Tipo='A'")), 0, dtImpuestos.Compute("sum(Porc_Impuesto)", "Tipo='A'"))
            PorRetencion = IIf(IsDBNull(dtImpuestos.Compute("sum(Porc_Impuesto)", "Tipo='R'")), 0, dtImpuestos.Compute("sum(Porc_Impuesto)", "Tipo='R'"))
        Else
            PorImpuesto = 0
            PorRetencion = 0
        End If

        'Recalculamos los impuestos y retenciones
        For Each rowTemp In dtDetallePedido.Rows
            ' For example, with Importe 1000, a tax rate of 16 and a retention rate of 10, with
            ' both flags "S": Impuestos 160, Retenciones 100, Subtotal 1060.
            If UCase(Trim(rowTemp("Aplica_Imp").ToString)) = "S" Then imp = rowTemp("Importe") * (PorImpuesto / 100) Else imp = 0
            If UCase(Trim(rowTemp("Aplica_Ret").ToString)) = "S" Then RET = rowTemp("Importe") * (PorRetencion / 100) Else RET = 0

            ' imp and RET are reassigned on every pass, so one line's values never carry over to
            ' the next.
            SubTotalDeta = rowTemp("Importe") + imp - RET

            rowTemp("Impuestos") = imp
            rowTemp("Retenciones") = RET
            rowTemp("Subtotal") = SubTotalDeta
        Next

        'Volvemos a cargar el detalle de los articulo
        GridArti.DataSource = dtDetallePedido
    End Sub

    ''' <summary>
    ''' Choosing a department clears the account and concept already entered.
    ''' </summary>
    Private Sub CmbDepartamento_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbDepartamento.SelectedIndexChanged
        'Si se esta seleccionando un gasto desactivamos el sublibro
        If Len(Trim(CmbDepartamento.Text)) > 0 Then
            chkSublibro.Checked = False
        End If

        TxtCtactb_Concepto.Text = ""
        txtConceptoDetalle.Text = ""

        ' UsarSublibroEmpleado decides the final state of chkSublibro. Setting Checked fires
        ' chkSublibro_CheckedChanged only when the value actually changes, and that handler clears
        ' the employee fields.
        If UsarSublibroEmpleado(CmbDepartamento.Text) Then
            chkSublibro.Checked = True
        Else
            chkSublibro.Checked = False
        End If

    End Sub

    Private Sub cmdQuitarDet_Click(sender As Object, e As EventArgs) Handles cmdQuitarDet.Click

        On Error GoTo error_handler

        ' The grid's row count is the only guard; the current row position is then used as the
        ' index into dtDetallePedido.Rows.
        If GridArti.Rows.Count < 1 Then
            MsgBox("Selecciona Una Celda Valida e Intenta de Nuevamente", MsgBoxStyle.Information, "No ahi Registro seleccinado")
            Exit Sub
        End If

        dtDetallePedido.Rows.Item(GridArti.CurrentRow.Index).Delete()
        GridArti.DataSource = dtDetallePedido
        'Reupdate to avoid columns adjust bug
        GridArti.DataSource = dtDetallePedido
        ' Recounts the lines and totals after the deletion.
        TotalesDetalle()
        Exit Sub

error_handler:
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Error al intentar agregar articulo")
        Exit Sub
    End Sub

    Private Sub btnDel_Click(sender As Object, e As EventArgs) Handles btnDel.Click
        On Error GoTo error_handler

        If gridImpuestos.Rows.Count < 1 Then
            MsgBox("Selecciona Una Celda Valida e Intenta de Nuevamente", MsgBoxStyle.Information, "No ahi Registro seleccinado")
            Exit Sub
        End If

        ' Removing a tax row changes the summed rates, so TotalesDetalle below recalculates every
        ' detail line with the remaining rates.
        dtImpuestos.Rows.Item(gridImpuestos.CurrentRow.Index).Delete()
        'Reupdate to avoid columns adjust bug
        gridImpuestos.DataSource = dtImpuestos
        gridImpuestos.DataSource = dtImpuestos
        TotalesDetalle()
        Exit Sub

error_handler:
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Error al intentar eliminar impuesto")
        Exit Sub
    End Sub

    Private Sub btnBuscarImpuesto_Click(sender As Object, e As EventArgs) Handles btnBuscarImpuesto.Click

        ' Errors are ignored here, so a failure in the dialog or in the assignments leaves the
        ' fields partly filled.
        On Error Resume Next
        'Desplegamos la forma de impuestos
        frmSelTipoImpuestos.ShowDialog()
        'Checamos si se selecciono un concepto
        If Trim(Glb_CtaCtbImpuesto) <> "" Then
            txt_CtactbImpuesto.Text = Trim(Glb_CtaCtbImpuesto)
            txtConceptoImpuesto.Text = Trim(Glb_ConceptoImpuesto)
            ' Only a type of "R" selects retention; any other type, blank included, selects tax.
            If Trim(UCase(Glb_TipoImpuesto)) = "R" Then
                rbtnImpuestos.Checked = False
                rbtnRetenciones.Checked = True
            Else
                rbtnImpuestos.Checked = True
                rbtnRetenciones.Checked = False
            End If
            txt_PorcImp.Text = Glb_Porc_Impuesto
            txt_PorcImp.Focus()
        End If
    End Sub

    Private Sub chkSublibro_CheckedChanged(sender As Object, e As EventArgs) Handles chkSublibro.CheckedChanged
        'Si Sublibro marcado
        If chkSublibro.Checked Then
            txt_Id_Empleado.Enabled = True
            BtnBuscarEmpleado.Enabled = True

            txt_Id_Empleado.Text = ""
            txtNomEmpleado.Text = ""
            txtCtaCtbEmpleado.Text = ""
        Else
            txt_Id_Empleado.Enabled = False
            BtnBuscarEmpleado.Enabled = False
            txtCtaCtbEmpleado.Enabled = False

            txt_Id_Empleado.Text = ""
            txtNomEmpleado.Text = ""
            txtCtaCtbEmpleado.Text = ""
        End If
    End Sub

    Private Sub BtnExportarAExcel_Click(sender As Object, e As EventArgs) Handles BtnExportarAExcel.Click
        ' Importing is allowed only while AccionPedidosSinInv is 2; otherwise the user is told to
        ' register the order first.
        If AccionPedidosSinInv = 2 Then
            Dim fd As OpenFileDialog = New OpenFileDialog()

            fd.Title = "Seleccionar archivos"
            fd.Filter = "Archivos Excel(*.xls;*.xlsx)|*.xls;*xlsx|Todos los archivos(*.*)|*.*"
            fd.Multiselect = False
            fd.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.Desktop

            If fd.ShowDialog() = DialogResult.OK Then
                'Sacamos los articulos de un excel
                ImportExcellToDataGridView(fd.FileName)
                Me.Cursor = Cursors.Default
            End If

            fd = Nothing
        Else
            MsgBox("Favor de dar de alta un pedido, antes de importar su información.", MsgBoxStyle.Critical, "Error")
        End If
    End Sub

    Private Sub ImportExcellToDataGridView(ByVal nombre As String)
        Me.Cursor = Cursors.WaitCursor

        Dim appExcel As Excel.Application = Nothing
        Dim book As Excel.Workbook = Nothing
        Dim sheet As Excel.Worksheet = Nothing

        Try
            Dim lecturasVacias As Integer = 0
            Dim fila As Integer = 2

            appExcel = New Excel.Application()
            ' The grid is unbound while rows are loaded and rebound to dtDetallePedido after the
            ' loop.
            GridArti.DataSource = Nothing

            'abrimos el libro
            book = appExcel.Workbooks.Open(Trim(nombre))
            appExcel.ScreenUpdating = False
            ' Only the first worksheet is read, and reading starts at row 2.
            sheet = CType(book.Worksheets(1), Excel.Worksheet)
            sheet.Select()

            ' Any lines already on the order are discarded before the import, so the sheet
            ' replaces the detail rather than adding to it.
            dtDetallePedido.Rows.Clear()
            While (lecturasVacias <= 3)
                ' A row is taken only when its column 2 (Renglon) is non-blank after trimming.
                If (Len(Trim(sheet.Cells(fila, 2).Value)) = 0) Then
                    lecturasVacias = lecturasVacias + 1
                Else
                    Dim newR As DataRow = dtDetallePedido.NewRow
                    newR("Pedido") = Trim(sheet.Cells(fila, 1).Value)
                    newR("Renglon") = Trim(sheet.Cells(fila, 2).Value)
                    newR("ctactb_Concepto") = Trim(sheet.Cells(fila, 3).Value)
                    newR("Sucursal") = Trim(sheet.Cells(fila, 4).Value)
                    newR("Departamento") = Trim(sheet.Cells(fila, 5).Value)
                    newR("Concepto") = Trim(sheet.Cells(fila, 6).Value)
                    ' Sheet columns map to fields out of order: 11 is Sublibro, 12 ctactb_Sublibro
                    ' and 13 Nombre_Sublibro, while 7 to 10 hold the amounts and 14 and 15 the
                    ' flags.
                    newR("ctactb_Sublibro") = Trim(sheet.Cells(fila, 12).Value)
                    newR("Sublibro") = Trim(sheet.Cells(fila, 11).Value)
                    newR("Nombre_Sublibro") = Trim(sheet.Cells(fila, 13).Value)
                    newR("Importe") = Trim(sheet.Cells(fila, 7).Value)
                    ' The imported Impuestos, Retenciones and Subtotal are overwritten when
                    ' TotalesDetalle recalculates the lines from Importe and the flags.
                    newR("Impuestos") = Trim(sheet.Cells(fila, 8).Value)
                    newR("Retenciones") = Trim(sheet.Cells(fila, 9).Value)
                    newR("Subtotal") = Trim(sheet.Cells(fila, 10).Value)
                    newR("Aplica_Imp") = Trim(sheet.Cells(fila, 14).Value)
                    newR("Aplica_Ret") = Trim(sheet.Cells(fila, 15).Value)
                    dtDetallePedido.Rows.Add(newR)
                    fila = fila + 1
                End If
            End While
            'Recargamos los articulos
            GridArti.DataSource = dtDetallePedido
            TotalesDetalle()
            resetArticulo()
            TxtCtactb_Concepto.Focus()

        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message, "Error al importar Excel", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' COM objects are released from sheet to workbook to application; the workbook is
            ' closed without saving and Excel is quit, so no Excel process is left open.
            If Not sheet Is Nothing Then
                If System.Runtime.InteropServices.Marshal.IsComObject(sheet) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(sheet)
                sheet = Nothing
            End If
            If Not book Is Nothing Then
                book.Close(False)
                If System.Runtime.InteropServices.Marshal.IsComObject(book) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(book)
                book = Nothing
            End If

            If Not appExcel Is Nothing Then
                appExcel.Quit()
                If System.Runtime.InteropServices.Marshal.IsComObject(appExcel) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(appExcel)
                appExcel = Nothing
            End If

            ' Collecting and waiting for finalizers frees any remaining COM wrappers.
            GC.Collect()
            GC.WaitForPendingFinalizers()

            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class
