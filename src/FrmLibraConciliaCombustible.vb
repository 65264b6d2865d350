''' <summary>
''' A Windows Forms screen for reconciling fuel records. It shows fuel orders ("Pedidos") from the
''' database on the left grid and portal movements ("Portal") on the right, for a chosen supplier
''' and date range. Refresh or reconcile loads both grids through RellenaGrid into dtPedidosTemp and
''' dtPortalTemp. Double-clicking rows marks or unmarks them into the parallel dtPedidosTempC and
''' dtPortalTempC tables, and MostrarTotales recomputes the loaded and marked litres and amounts
''' after each change. Cmd_Conciliar sends the two marked tables to ACT_SP_ConciliacionCombustible
''' only when the marked litres on both sides match, then clears the selection and reloads.
''' CrearDtTemp must run, as it does in Load, before any of this, because all four tables start as
''' Nothing.
''' </summary>
Public Class FrmLibraConciliaCombustible

    ''' <summary>
    ''' Value of the CONCILIACION_FORZADA parameter for the current vehicle; "SI" lets Cmd_Conciliar
    ''' skip the checks that each side has marked rows.
    ''' </summary>
    Dim Forzada As String

    ''' <summary>
    ''' Scratch values taken from the last double-clicked row of either grid, then copied into a new
    ''' marked row.
    ''' </summary>
    Dim Importe As Decimal
    Dim Lts As Decimal
    Dim Registro As String
    Dim Id_Vehiculo As String
    Dim FolioPortal As Integer
    Dim FolioPedido As Integer
    Dim pCONC_ENTREGADO As String

    ''' <summary>
    ''' Rows loaded from the database; the grids are bound to these two tables, so clearing them
    ''' also empties the grids.
    ''' </summary>
    Dim dtPortalTemp As DataTable = Nothing
    Dim dtPedidosTemp As DataTable = Nothing

    ''' <summary>
    ''' Rows the user has marked for reconciliation; these are what MostrarTotales sums into the
    ''' Txt_ boxes and what Cmd_Conciliar sends to the stored procedure.
    ''' </summary>
    Dim dtPortalTempC As DataTable = Nothing
    Dim dtPedidosTempC As DataTable = Nothing

    Dim RowTemDetalle As DataRow

    Dim Id_Vehiculo_Portal As String
    Dim Id_Vehiculo_Pedidos As String
    Dim Lts_Pedidos As Decimal
    Dim Lts_Portal As Decimal


    Private Sub FormateaGrid()
        On Error GoTo L0

        GridPedidos.Columns("Col_ConciliarP").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        GridPedidos.Columns("Col_ProveedorP").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        GridPedidos.Columns("Col_LtsP").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridPedidos.Columns("Col_ImporteP").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridPedidos.DefaultCellStyle.Font = New Font("Arial", 8.25, System.Drawing.FontStyle.Regular)

        GridPortal.Columns("Col_ConciliarC").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        GridPortal.Columns("Col_ProveedorC").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        GridPortal.Columns("Col_LtsC").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridPortal.Columns("Col_ImporteC").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridPortal.DefaultCellStyle.Font = New Font("Arial", 8.25, System.Drawing.FontStyle.Regular)


        Exit Sub
L0:

        MsgBox(Err.Description, MsgBoxStyle.Critical, "Error ( FormateaGrid )")


    End Sub
    ''' <summary>
    ''' The column order of dtPedidosTemp and dtPortalTemp must stay as it is, because RellenaGrid
    ''' fills them with positional Rows.Add calls. Inserting or reordering a column here would shift
    ''' every value into the wrong column.
    ''' </summary>
    Public Sub CrearDtTemp()

        dtPedidosTemp = New DataTable("dtPedidosTemp")
        dtPortalTemp = New DataTable("dtPortalTemp")

        dtPedidosTempC = New DataTable("dtPedidosTempC")
        dtPortalTempC = New DataTable("dtPortalTempC")

        dtPortalTempC.Columns.Add("Folio", GetType(Integer))
        dtPortalTempC.Columns.Add("Movimiento", GetType(String))
        dtPortalTempC.Columns.Add("Lts", GetType(Double))
        dtPortalTempC.Columns.Add("Importe", GetType(Double))

        dtPedidosTempC.Columns.Add("Folio", GetType(Integer))
        dtPedidosTempC.Columns.Add("Pedido", GetType(String))
        dtPedidosTempC.Columns.Add("Lts", GetType(Double))
        dtPedidosTempC.Columns.Add("Importe", GetType(Double))

        dtPedidosTemp.Columns.Add("Conc", GetType(String))
        dtPedidosTemp.Columns.Add("Folio", GetType(Integer))
        dtPedidosTemp.Columns.Add("Pedido", GetType(String))
        dtPedidosTemp.Columns.Add("Fecha", GetType(Date))
        dtPedidosTemp.Columns.Add("id_proveedor", GetType(String))
        dtPedidosTemp.Columns.Add("NomProveedor", GetType(String))
        dtPedidosTemp.Columns.Add("Cantidad", GetType(Double))
        dtPedidosTemp.Columns.Add("Subtotal", GetType(Double))

        dtPortalTemp.Columns.Add("Conc", GetType(String))
        dtPortalTemp.Columns.Add("Folio", GetType(Integer))
        dtPortalTemp.Columns.Add("Movimiento", GetType(String))
        dtPortalTemp.Columns.Add("Fecha", GetType(Date))
        dtPortalTemp.Columns.Add("Proveedor", GetType(String))
        dtPortalTemp.Columns.Add("NomProveedor", GetType(String))
        dtPortalTemp.Columns.Add("Litros", GetType(Double))
        dtPortalTemp.Columns.Add("Total", GetType(Double))



    End Sub
    ''' <summary>
    ''' Runs one query per side. The last argument 1 returns orders and 2 returns portal movements.
    ''' The query is the conciliated variant when chkMovconciliados is checked. The start and end
    ''' dates are formatted through Pub_FechayHora_Str with flags 1 and 2.
    ''' </summary>
    Private Sub RellenaGrid()
        On Error GoTo L0

        Dim RsV As SqlClient.SqlDataReader
        Me.Cursor = Cursors.Default
        If Cbo_Id_Vehiculo.SelectedValue = "0" Or Cbo_Id_Vehiculo.SelectedValue = "TODOS" Then
        Else
            Dim IdSeleccionado As String = CStr(Cbo_Id_Vehiculo.SelectedValue)
        End If
        If chkMovconciliados.Checked = True Then
            RsV = Conexiones.ACT_SP_CombustiblePedidosPortalConc(cmbProveedor.SelectedValue, Pub_FechayHora_Str(dtFechaInicio.Value, 1), Pub_FechayHora_Str(dtFechaFin.Value, 2), 1)
        Else
            RsV = Conexiones.ACT_SP_CombustiblePedidosPortal(cmbProveedor.SelectedValue, Pub_FechayHora_Str(dtFechaInicio.Value, 1), Pub_FechayHora_Str(dtFechaFin.Value, 2), 1)

        End If
        ' Both tables are cleared before reading, so a query with no rows still empties a grid
        ' that is already bound to the same table object.
        dtPortalTemp.Rows.Clear()
        dtPedidosTemp.Rows.Clear()

        If RsV.HasRows Then
            While RsV.Read()
                ' With an empty txtFolioCon every row is loaded; otherwise only rows whose
                ' Folio_conc equals the typed folio are loaded.
                If txtFolioCon.Text = "" Then
                    dtPedidosTemp.Rows.Add("", Trim(RsV("Folio")), Trim(RsV("Pedido")), Format(RsV("fecha"), "yyyy/MM/dd"), Trim(RsV("Proveedor")), Trim(RsV("Nom Proveedor")), Trim(RsV("Cantidad")), Trim(RsV("Subtotal")))

                Else
                    If txtFolioCon.Text = RsV("Folio_conc") Then
                        dtPedidosTemp.Rows.Add("", Trim(RsV("Folio")), Trim(RsV("Pedido")), Format(RsV("fecha"), "yyyy/MM/dd"), Trim(RsV("Proveedor")), Trim(RsV("Nom Proveedor")), Trim(RsV("Cantidad")), Trim(RsV("Subtotal")))

                    End If
                End If
            End While
            GridPedidos.DataSource = dtPedidosTemp
        End If
        RsV.Close()
        RsV = Nothing


        If chkMovconciliados.Checked = True Then
            RsV = Conexiones.ACT_SP_CombustiblePedidosPortalConc(cmbProveedor.SelectedValue, Pub_FechayHora_Str(dtFechaInicio.Value, 1), Pub_FechayHora_Str(dtFechaFin.Value, 2), 2)
        Else
            RsV = Conexiones.ACT_SP_CombustiblePedidosPortal(cmbProveedor.SelectedValue, Pub_FechayHora_Str(dtFechaInicio.Value, 1), Pub_FechayHora_Str(dtFechaFin.Value, 2), 2)
        End If

        If RsV.HasRows Then
            While RsV.Read()
                If txtFolioCon.Text = "" Then
                    dtPortalTemp.Rows.Add("", Trim(RsV("Folio")), Trim(RsV("Movimiento")), Format(RsV("Fecha"), "yyyy/MM/dd"), Trim(RsV("id_Proveedor")), Trim(RsV("Nom Proveedor")), Trim(RsV("Litros")), RsV("Total"))
                Else
                    If txtFolioCon.Text = RsV("Folio_conc") Then
                        dtPortalTemp.Rows.Add("", Trim(RsV("Folio")), Trim(RsV("Movimiento")), Format(RsV("Fecha"), "yyyy/MM/dd"), Trim(RsV("id_proveedor")), Trim(RsV("Nom Proveedor")), RsV("Litros"), RsV("Total"))

                    End If

                End If
            End While
            GridPortal.DataSource = dtPortalTemp
        End If
        RsV.Close()
        RsV = Nothing

        Me.Cursor = Cursors.Default
Exit Sub
' On any error the open reader is closed before the message, so the connection is not left with a
' pending reader.
L0:
        Me.Cursor = Cursors.Default
        If RsV IsNot Nothing Then RsV.Close()
        MsgBox(Err.Description, MsgBoxStyle.Critical, "Error ( RellenaGrid )")
    End Sub
    Private Sub CalcularTotales()


    End Sub

    ''' <summary>
    ''' Recomputes the totals of both loaded tables and both marked tables. Each value is rounded to
    ''' two decimals through FormatNumber. For example, marked order rows of 40.125 and 60.5 litres
    ''' give 100.63.
    ''' </summary>
    Private Sub MostrarTotales()
        Dim TotalPortalMarcados As Double
        Dim TotalPedidosCargados As Double
        Dim TotalPortalCargados As Double
        Dim TotalPedidosMarcados As Double
        Dim LtsPedidosCargados As Double
        Dim LtsPortalMarcados As Double
        Dim LtsPortalCargados As Double
        Dim LtsPedidosMarcados As Double

        ' The row count is tested before Compute because summing an empty table returns DBNull,
        ' which FormatNumber cannot format.
        If dtPedidosTemp.Rows.Count <= 0 Then
            LtsPedidosCargados = FormatNumber(0, 2)
            TotalPedidosCargados = FormatNumber(0, 2)
        Else
            LtsPedidosCargados = FormatNumber(dtPedidosTemp.Compute("sum(Cantidad)", ""), 2)
            TotalPedidosCargados = FormatNumber(dtPedidosTemp.Compute("sum(Subtotal)", ""), 2)

        End If

        If dtPortalTemp.Rows.Count <= 0 Then
            LtsPortalCargados = FormatNumber(0, 2)
            TotalPortalCargados = FormatNumber(0, 2)
        Else
            LtsPortalCargados = FormatNumber(dtPortalTemp.Compute("sum(Litros)", ""), 2)
            TotalPortalCargados = FormatNumber(dtPortalTemp.Compute("sum(Total)", ""), 2)

        End If

        If dtPedidosTempC.Rows.Count <= 0 Then
            LtsPedidosMarcados = FormatNumber(0, 2)
            TotalPedidosMarcados = FormatNumber(0, 2)
        Else
            LtsPedidosMarcados = FormatNumber(dtPedidosTempC.Compute("sum(Lts)", ""), 2)
            TotalPedidosMarcados = FormatNumber(dtPedidosTempC.Compute("sum(Importe)", ""), 2)

        End If

        If dtPortalTempC.Rows.Count <= 0 Then
            LtsPortalMarcados = FormatNumber(0, 2)
            TotalPortalMarcados = FormatNumber(0, 2)
        Else
            LtsPortalMarcados = FormatNumber(dtPortalTempC.Compute("sum(Lts)", ""), 2)
            TotalPortalMarcados = FormatNumber(dtPortalTempC.Compute("sum(Importe)", ""), 2)

        End If

        ' The marked totals go to the Txt_ boxes, which Cmd_Conciliar and CmdRefrescar read back
        ' as numbers. The loaded totals and row counts go to the labels.
        Txt_LtsPedidos.Text = LtsPedidosMarcados
        Txt_TotalPedidos.Text = TotalPedidosMarcados
        lblTotalLtsPedidos.Text = LtsPedidosCargados
        lblTotalPedidos.Text = TotalPedidosCargados
        lblNumRegPedidos.Text = GridPedidos.Rows.Count

        Txt_LtsPortal.Text = LtsPortalMarcados
        Txt_TotalPortal.Text = TotalPortalMarcados
        lblTotalLtsPortal.Text = LtsPortalCargados
        lblTotalPortal.Text = TotalPortalCargados
        lblNumRegPortal.Text = GridPortal.Rows.Count


    End Sub

    Private Sub LimpiarTotales()
        Txt_LtsPedidos.Text = "0"
        Txt_TotalPedidos.Text = "0"
        lblTotalLtsPedidos.Text = "0"
        lblTotalPedidos.Text = "0"
        lblNumRegPedidos.Text = "0"

        Txt_LtsPortal.Text = "0"
        Txt_TotalPortal.Text = "0"
        lblTotalLtsPortal.Text = "0"
        lblTotalPortal.Text = "0"
        lblNumRegPortal.Text = "0"
    End Sub

    ''' <summary>
    ''' Removes the first ListBox item whose first 10 characters equal Registro, and returns True
    ''' only if one was removed. Any error shows a message and returns False.
    ''' </summary>
    Private Function QuitaRegistro(ByRef Lista As ListBox, ByVal Registro As String) As Boolean
        On Error GoTo L0

        Dim RegTemp As Integer
        Dim Realizo As Boolean

        Realizo = False
        With Lista
            For RegTemp = 0 To .Items.Count - 1
                If Mid(.Items(RegTemp), 1, 10) = Registro Then
                    .Items.RemoveAt(RegTemp)
                    Realizo = True
                    Exit For

                End If
            Next
        End With

        QuitaRegistro = Realizo
        Exit Function
L0:

        MsgBox(Err.Description, MsgBoxStyle.Critical, "Error (Quita Registro)")
        Realizo = False
        QuitaRegistro = Realizo
    End Function


    ''' <summary>
    ''' All four marked totals at zero means nothing is selected, so the click does nothing.
    ''' </summary>
    Private Sub Cmd_Conciliar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Conciliar.Click

        Dim Diferencia As Decimal
        If Txt_LtsPedidos.Text = 0 And Txt_TotalPedidos.Text = 0 And Txt_LtsPortal.Text = 0 And Txt_TotalPortal.Text = 0 Then

            Exit Sub
        End If

        ' Difference in marked litres, orders minus portal. For example, 120.50 and 120.50 give 0
        ' and the process continues, while 120.50 and 100.00 give 20.50 and reconciliation stops.
        Diferencia = CDbl(Txt_LtsPedidos.Text) - CDbl(Txt_LtsPortal.Text)
        ' The parameter is read again here so the decision uses the current vehicle's setting, not
        ' only the value read at Load.
        Forzada = Conexiones.PubParametro("CONCILIACION_FORZADA", Nothing, Format(Id_Vehiculo, "0000"), "", "", "")


        ' Outside forced mode both sides need marked litres, and the litres must be equal.
        If Forzada <> "SI" Then

            If Txt_LtsPedidos.Text = 0 Then
                MsgBox("No se puede conciliar, no existe ningún registro en Pedidos seleccionado.", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            If Txt_LtsPortal.Text = 0 Then
                MsgBox("No se puede conciliar, no existe ningún registro en Portal seleccionado.", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            If Diferencia <> 0 Then
                MsgBox("No se puede conciliar ésta partida, el Total entre Lts de Pedidos Combustible no coincide contra el Lts en Portal.", MsgBoxStyle.Critical, Me.Text)
                Exit Sub
            End If
        Else


            ' In forced mode the litres must still match. The dialog's answer is not read, and the
            ' click ends either way.
            If Not (Diferencia = 0) Then

                MsgBox("Advertencia!!,  el neto entre Importes y Ltss de Tesorería no coincide contra el neto en Bancos. no es posible continuar ", MsgBoxStyle.YesNo, "Conciliación con Descuadre")
                Exit Sub

            End If

        End If

        Me.Cursor = Cursors.Default
        On Error GoTo L1

        ' Both marked tables are passed together. On failure the selection and its totals are
        ' reset, but the grids keep their "SI" marks until the next reload.
        If Not ACT_SP_ConciliacionCombustible(dtPedidosTempC, dtPortalTempC) Then
            dtPedidosTempC.Rows.Clear()
            dtPortalTempC.Rows.Clear()
            Txt_LtsPedidos.Text = "0"
            Txt_TotalPedidos.Text = "0"
            Txt_LtsPortal.Text = "0"
            Txt_TotalPortal.Text = "0"
            Exit Sub
        End If

        ' On success the selection is cleared and both grids are reloaded, so the reconciled rows
        ' reappear with their new state and fresh totals.
        dtPedidosTempC.Rows.Clear()
        dtPortalTempC.Rows.Clear()
        RellenaGrid()
        MostrarTotales()
        Me.Cursor = Cursors.Default

Exit Sub
L1:
        Me.Cursor = Cursors.Default
        MsgBox(Err.Description, MsgBoxStyle.Critical, "Error al conciliar ( Roll Back Efectuado )")


    End Sub

    ''' <summary>
    ''' The order matters: the supplier and vehicle lists are filled first, then the vehicle id is
    ''' read from the first four characters of the selected text as a number. After that the
    ''' forced-mode flag is read for it and the work tables are created.
    ''' </summary>
    Private Sub FrmLibraConciliaCombustible_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Conexiones.CargaProveedorcombustible(cmbProveedor, "COMBUSTIBLE", True)
        FormateaGrid()


        Conexiones.ACT_SP_LISTAR_VEHICULOS(Cbo_Id_Vehiculo)
        If Cbo_Id_Vehiculo.Items.Count >= 1 Then Cbo_Id_Vehiculo.SelectedIndex = 0
        Id_Vehiculo = Val(Mid(Trim(Cbo_Id_Vehiculo.Text), 1, 4))

        Forzada = Conexiones.PubParametro("CONCILIACION_FORZADA", Nothing, Format(Id_Vehiculo, "0000"), "", "", "")
        CrearDtTemp()

    End Sub

    Private Sub CmdSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSalir.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' MostrarTotales runs first so the Txt_ boxes reflect the current selection before the warning
    ''' test. The warning fires only when marked order litres or the marked portal amount is
    ''' nonzero.
    ''' </summary>
    Private Sub CmdRefrescar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdRefrescar.Click
        Me.Cursor = Cursors.WaitCursor

        MostrarTotales()

        If Txt_LtsPedidos.Text <> 0 Or Txt_TotalPortal.Text <> 0 Then
            If MsgBox("Tiene Registros Seleccionados para conciliar seleccionados, si refresca la información perderá ésta selección. Desea Continuar?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Cuidado, existen Registros seleccionados.") = MsgBoxResult.Yes Then
                dtPortalTempC.Rows.Clear()
                dtPedidosTempC.Rows.Clear()
            Else
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If

        ' CONCILIAR_ENTREGADO is stored in upper case so later comparisons do not depend on how
        ' the parameter was typed.
        pCONC_ENTREGADO = UCase(Conexiones.PubParametro("CONCILIAR_ENTREGADO", Nothing, Format(Id_Vehiculo, "0000"), "", "", ""))

        dtPortalTemp.Rows.Clear()
        dtPedidosTemp.Rows.Clear()

        RellenaGrid()
        MostrarTotales()

        ' After a load the vehicle combo is locked. btnActivaVehiculo_Click unlocks it and clears
        ' the loaded rows.
        If Cbo_Id_Vehiculo.Enabled = True Then Cbo_Id_Vehiculo.Enabled = False
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' The two grids split PanelTab side by side. For example, with a PanelTab width of 1000 each
    ''' grid is 480 wide, and the portal grid starts at 1000 - 480 - 35 = 485.
    ''' </summary>
    Private Sub FrmLibraConciliaCombustible_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        On Error Resume Next
        GridPedidos.Visible = True
        GridPortal.Visible = True
        GridPedidos.Height = PanelBody.Height - 40
        GridPedidos.Width = PanelTab.Width / 2 - 20
        GridPedidos.Location = New Point(0, 0)

        GridPortal.Height = PanelBody.Height - 40
        GridPortal.Width = PanelTab.Width / 2 - 20

        GridPortal.Location = New Point(PanelTab.Width - GridPedidos.Width - 35, 0)

    End Sub

    ''' <summary>
    ''' Toggles an order row: "" becomes "SI" and adds a marked row; "SI" becomes "" and removes it.
    ''' Rows already marked "YA" cannot be toggled.
    ''' </summary>
    Private Sub GridPedidos_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridPedidos.CellDoubleClick
        If e.RowIndex >= 0 Then
            FolioPedido = GridPedidos.Rows(e.RowIndex).Cells("ColFolioTicket").Value.ToString()
            Registro = GridPedidos.Rows(e.RowIndex).Cells("Col_RegistroP").Value.ToString()
            Importe = Valor(GridPedidos.Rows(e.RowIndex).Cells("Col_ImporteP").Value.ToString())
            Lts = Valor(GridPedidos.Rows(e.RowIndex).Cells("Col_LtsP").Value.ToString())

            If Not (Trim(GridPedidos.Rows(GridPedidos.CurrentCell.RowIndex).Cells("Col_ConciliarP").Value.ToString()) = "YA") Then
                If Trim(GridPedidos.Rows(GridPedidos.CurrentCell.RowIndex).Cells("Col_ConciliarP").Value.ToString()) = "" Then
                    GridPedidos.Rows(GridPedidos.CurrentCell.RowIndex).Cells("Col_ConciliarP").Value = "SI"
                    RowTemDetalle = dtPedidosTempC.NewRow
                    RowTemDetalle("Pedido") = Registro
                    RowTemDetalle("Folio") = FolioPedido
                    RowTemDetalle("Lts") = Lts
                    RowTemDetalle("Importe") = Importe
                    dtPedidosTempC.Rows.Add(RowTemDetalle)

                Else

                    'Quita seleccionado 
                    GridPedidos.Rows(GridPedidos.CurrentCell.RowIndex).Cells("Col_ConciliarP").Value = ""
                    ' Single quotes in the order key are doubled so the Select filter stays a
                    ' valid expression. Rows just added to the marked table are removed outright
                    ' by Delete, so Compute no longer counts them.
                    Dim dr() As DataRow = dtPedidosTempC.Select("Pedido='" & Replace(Registro, "'", "''") & "'", "")

                    For Each r In dr
                        r.Delete()
                    Next

                    Id_Vehiculo_Pedidos = ""
                    Lts_Pedidos = 0

                End If
            End If

            MostrarTotales()
        End If

    End Sub

    ''' <summary>
    ''' Same toggle as the order grid, but the marked row is keyed by the portal movement text in
    ''' Registro. The "movimiento" column name matches "Movimiento" because DataTable column lookups
    ''' ignore case.
    ''' </summary>
    Private Sub GridPortal_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridPortal.CellDoubleClick

        If e.RowIndex >= 0 Then

            FolioPortal = GridPortal.Rows(e.RowIndex).Cells("Colfolio").Value.ToString()
            Registro = GridPortal.Rows(e.RowIndex).Cells("Col_RegistroC").Value.ToString()
            Importe = Valor(GridPortal.Rows(e.RowIndex).Cells("Col_ImporteC").Value.ToString())
            Lts = Valor(GridPortal.Rows(e.RowIndex).Cells("Col_LtsC").Value.ToString())

            If Not (Trim(GridPortal.Rows(GridPortal.CurrentCell.RowIndex).Cells("Col_ConciliarC").Value.ToString()) = "YA") Then
                If Trim(GridPortal.Rows(GridPortal.CurrentCell.RowIndex).Cells("Col_ConciliarC").Value.ToString()) = "" Then

                    GridPortal.Rows(GridPortal.CurrentCell.RowIndex).Cells("Col_ConciliarC").Value = "SI"
                    RowTemDetalle = dtPortalTempC.NewRow
                    RowTemDetalle("Folio") = FolioPortal
                    RowTemDetalle("movimiento") = Registro
                    RowTemDetalle("Lts") = Lts
                    RowTemDetalle("Importe") = Importe
                    dtPortalTempC.Rows.Add(RowTemDetalle)


                Else
                    GridPortal.Rows(GridPortal.CurrentCell.RowIndex).Cells("Col_ConciliarC").Value = ""

                    Dim dr() As DataRow = dtPortalTempC.Select("Movimiento='" & Replace(Registro, "'", "''") & "'", "")
                    For Each r In dr
                        r.Delete()
                    Next
                End If
            End If

            MostrarTotales()
        End If

    End Sub

    ''' <summary>
    ''' Clears any "SI" marks on both grids and removes the rows marked "YA". It also resets the
    ''' shared Importe and Lts scratch values.
    ''' </summary>
    Private Sub DesactivarSeleccionadosLibrosyBancos()
        Dim RegistroPedidos As Integer


        Importe = 0
        Lts = 0
        Do While RegistroPedidos < GridPedidos.Rows.Count
            If Not (Trim(GridPedidos.Rows(RegistroPedidos).Cells("ColConciliarLibros").Value.ToString()) = "YA") Then
                If Trim(GridPedidos.Rows(RegistroPedidos).Cells("ColConciliarLibros").Value) = "SI" Then

                    GridPedidos.Rows(RegistroPedidos).Cells("ColConciliarLibros").Value = ""


                End If
            Else
                GridPedidos.Rows.RemoveAt(RegistroPedidos)

            End If
            RegistroPedidos += 1
        Loop
        Dim RegistroPortal As Integer
        Do While RegistroPortal < GridPortal.Rows.Count
            If Not (Trim(GridPortal.Rows(RegistroPortal).Cells("ColConciliarBancos").Value.ToString()) = "YA") Then
                If Trim(GridPortal.Rows(RegistroPortal).Cells("ColConciliarBancos").Value) = "SI" Then

                    GridPortal.Rows(RegistroPortal).Cells("ColConciliarBancos").Value = ""
                End If
            Else
                GridPortal.Rows.RemoveAt(RegistroPortal)
            End If
            RegistroPortal += 1
        Loop


    End Sub

    Private Sub FrmLibraConciliaCombustible_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
    End Sub


    Private Sub FrmLibraConciliaCombustible_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

    End Sub

    Private Sub BtnExportarAExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExportarAExcel.Click

        If MsgBox("Deseas exportar la informacion mostrada en el Grid a Microsoft Excel", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Exportar a Excel") = MsgBoxResult.Yes Then
            Me.Cursor = Cursors.WaitCursor
        End If

    End Sub

    ''' <summary>
    ''' Resets totals and the loaded tables so that a different vehicle can be chosen before the
    ''' next refresh.
    ''' </summary>
    Private Sub btnActivaVehiculo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActivaVehiculo.Click

        LimpiarTotales()
        Cbo_Id_Vehiculo.Enabled = True
        dtPortalTemp.Rows.Clear()
        dtPedidosTemp.Rows.Clear()


    End Sub

    ''' <summary>
    ''' The manual selection is discarded before the automatic reconciliation. The grids and totals
    ''' are reloaded only when ACT_SP_ConciliacionAutomaticaCombustible returns True.
    ''' </summary>
    Private Sub btnconautomatica_Click(sender As Object, e As EventArgs) Handles btnconautomatica.Click
        Me.Cursor = Cursors.WaitCursor
        dtPedidosTempC.Rows.Clear()
        dtPortalTempC.Rows.Clear()
        Txt_LtsPedidos.Text = "0"
        Txt_TotalPedidos.Text = "0"
        Txt_LtsPortal.Text = "0"
        Txt_TotalPortal.Text = "0"
        If ACT_SP_ConciliacionAutomaticaCombustible() Then

            RellenaGrid()
            MostrarTotales()


        End If
        Me.Cursor = Cursors.Default
    End Sub
End Class
