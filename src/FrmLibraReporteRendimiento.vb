''' <summary>
''' Shows a mileage and fuel report in a grid for a chosen date range. On load, both combo boxes are
''' filled. Once the user has clicked the employee list, choosing an employee copies its value into
''' the vehicle list. The Show button then queries by dates and the selected vehicle. The vehicle
''' and employee columns are hidden when the matching list holds a choice other than SELECCIONAR.
''' ClicEnEmpleado is the only state shared between handlers.
''' </summary>
Public Class FrmLibraReporteRendimiento
    ''' <summary>
    ''' Never reset once set, so after the first click it stays True for the life of the form.
    ''' </summary>
    Dim ClicEnEmpleado As Boolean = False
    Private Sub FrmLibraReporteRendimiento_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargaVehiculos(cmbVehiculo)
        CargaEmpleadosConIdVehiculo(cmbEmpleado)
    End Sub

    Private Sub btnMostrar_Click(sender As Object, e As EventArgs) Handles btnMostrar.Click


        Cursor = Cursors.WaitCursor
        ' Rows are appended below existing ones, so clearing first keeps a previous run's rows out
        ' of the new report.
        dgvReporte.Rows.Clear()

        Dim dr As SqlClient.SqlDataReader
        ' Only the two dates and the selected vehicle id reach the query; the employee choice
        ' affects the result only through the vehicle value it copied.
        dr = ACT_SP_Rpt_Rendimiento(Pub_FechayHora_Str(dtFechaInicio.Value, 1), Pub_FechayHora_Str(dtFechaFin.Value, 2), cmbVehiculo.SelectedValue.ToString)


        If cmbVehiculo.Text <> "SELECCIONAR" Then
            dgvReporte.Columns("CoVehiculo").Visible = False
        Else
            dgvReporte.Columns("CoVehiculo").Visible = True
        End If

        If cmbEmpleado.Text <> "SELECCIONAR" Then
            dgvReporte.Columns("ColResponsable").Visible = False
        Else
            dgvReporte.Columns("ColResponsable").Visible = True
        End If

        Try
            If dr.HasRows Then
                While dr.Read
                    dgvReporte.Rows.Add()
                    ' Each read appends a row and then fills the last row, RowCount - 1, cell by
                    ' cell by column name.
                    dgvReporte.Rows(dgvReporte.RowCount - 1).Cells("CoIdVehiculo").Value = Trim(dr.Item("Id_Vehiculo"))
                    dgvReporte.Rows(dgvReporte.RowCount - 1).Cells("CoVehiculo").Value = Trim(dr.Item("Vehiculo"))
                    dgvReporte.Rows(dgvReporte.RowCount - 1).Cells("ColResponsable").Value = Trim(dr.Item("Responsable"))
                    dgvReporte.Rows(dgvReporte.RowCount - 1).Cells("ColPedido").Value = Trim(dr.Item("Pedido"))
                    dgvReporte.Rows(dgvReporte.RowCount - 1).Cells("ColFecha").Value = Pub_Muestra_Fecha(Trim(dr.Item("Fecha")), 0)
                    dgvReporte.Rows(dgvReporte.RowCount - 1).Cells("ColConcepto").Value = Trim(dr.Item("Concepto"))
                    ' Kilometre fields are parsed as Double and shown with two decimals, so 1234.5
                    ' becomes 1,234.50 Km in a culture with comma group separators; consumption
                    ' and yield are only trimmed.
                    dgvReporte.Rows(dgvReporte.RowCount - 1).Cells("ColKm").Value = CDbl(Trim(dr.Item("Kilometraje"))).ToString("N2") & " Km"
                    dgvReporte.Rows(dgvReporte.RowCount - 1).Cells("ColkmAnterior").Value = CDbl(Trim(dr.Item("KmAnterior"))).ToString("N2") & " Km"
                    dgvReporte.Rows(dgvReporte.RowCount - 1).Cells("ColDistancia").Value = CDbl(Trim(dr.Item("Distancia"))).ToString("N2") & " Km"
                    dgvReporte.Rows(dgvReporte.RowCount - 1).Cells("ColConsumo").Value = Trim(dr.Item("Consumo")) & " Lts"
                    dgvReporte.Rows(dgvReporte.RowCount - 1).Cells("ColRendimiento").Value = Trim(dr.Item("Rendimiento")) & " Km/Lts"

                End While

            Else
                MsgBox("No se encontraron Registros para mostrar", MsgBoxStyle.Information, "Mensaje")
            End If
        Finally
            ' The reader is closed and the cursor restored even if filling a row throws.
            dr.Close()
            Cursor = Cursors.Default
        End Try
        dr = Nothing

    End Sub

    Private Sub cmbEmpleado_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbEmpleado.SelectedValueChanged
        ' ClicEnEmpleado stays False until the first mouse click on this list, so value changes raised
        ' while the list is filled on load never overwrite the vehicle choice. The employee's
        ' value is used as a vehicle id.
        If cmbEmpleado.Text <> "SELECCIONAR" And ClicEnEmpleado = True Then
            cmbVehiculo.SelectedValue = cmbEmpleado.SelectedValue
        End If
    End Sub

    ''' <summary>
    ''' MouseDown also sets the flag, so it is already True when a mouse selection changes the
    ''' value.
    ''' </summary>
    Private Sub cmbEmpleado_MouseClick(sender As Object, e As MouseEventArgs) Handles cmbEmpleado.MouseClick, cmbEmpleado.MouseDown
        ClicEnEmpleado = True
    End Sub

    Private Sub btnSalir_Click(sender As Object, e As EventArgs) Handles btnSalir.Click

        Me.Close()

    End Sub
End Class
