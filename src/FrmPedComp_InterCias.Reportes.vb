Imports System.Data.SqlClient

Partial Public Class FrmPedComp_InterCias
    Inherits System.Windows.Forms.Form

#Region "Reportes"
    ''' <summary>
    ''' Fills dtTempPedidosAlmacen with one row for each line returned for the order and reports
    ''' whether any row came back. GenerarReporte binds that table to the Crystal report only when
    ''' this returns True. Errors are trapped by On Error, so callers get False and a message box
    ''' instead of an exception.
    ''' </summary>
    Private Function GeneraReportePedido(ByVal Pedido1 As String, ByVal Tipo As String) As Boolean
        On Error GoTo Problema
        Dim Cmd As SqlCommand
        Dim Dr As SqlDataReader
        Dim Sql As String
        Dim NomCliente As String
        Dim NomFletero As String

        ' The query text comes from EstableceSqlPedido with both arguments trimmed, and it runs on
        ' the shared Glb_cnnServer connection.
        Sql = EstableceSqlPedido(Trim(Pedido1), Trim(Tipo))
        GeneraReportePedido = False
        Cmd = New SqlCommand(Sql, Glb_cnnServer)

        Dr = Cmd.ExecuteReader

        ' The wait cursor is set only after the reader opens. If ExecuteReader fails, control
        ' jumps to Problema, which resets the cursor anyway.
        Me.Cursor = Cursors.WaitCursor

        ' This runs before the loop that copies the Glb_ company name, city, address, RFC and
        ' phone into every row.
        DatosEmpresa(Trim(Glb_Id_Empresa))

        ' The table is cleared on every call, so it never mixes lines from two orders. An order
        ' with no lines leaves it empty.
        dtTempPedidosAlmacen.Rows.Clear()
        If Dr.HasRows = True Then
            ' A NULL in any column passed to CStr raises an error that jumps to Problema, so the
            ' whole report fails rather than skipping that row.
            While Dr.Read
                rowTemp = dtTempPedidosAlmacen.NewRow
                rowTemp("Id_Empresa") = Trim(CStr(Dr("id_Empresa")))
                rowTemp("id_sucursal") = Trim(CStr(Dr("id_sucursal")))
                rowTemp("Depto") = Trim(CStr(Dr("Depto")))
                rowTemp("LimiteCompras") = Trim(CStr(Dr("LimiteCompras")))
                rowTemp("Pedido") = Trim(CStr(Dr("Pedido")))
                ' Dates and amounts are stored as formatted text. Fecha is yyyy/MM/dd, Pedida has
                ' two decimals and the money columns have four, so 12.5 becomes 12.5000 (group
                ' separators follow regional settings).
                rowTemp("Fecha") = Format(Dr("Fecha"), "yyyy/MM/dd")
                rowTemp("Solicita") = Trim(CStr(Dr("Solicita")))
                rowTemp("Proveedor") = Trim(CStr(Dr("Proveedor")))
                rowTemp("Comprador") = Trim(CStr(Dr("Id_Comprador")))
                rowTemp("NomProveedor") = Trim(CStr(Dr("NomProveedor")))
                rowTemp("direccion") = Trim(CStr(Dr("direccion")))
                rowTemp("direccion") = Trim(CStr(Dr("direccion")))
                rowTemp("rfc") = Trim(CStr(Dr("rfc")))
                rowTemp("noExterior") = Trim(CStr(Dr("noExterior")))
                rowTemp("CentroGastos") = Trim(CStr(Dr("CentroGastos")))
                rowTemp("Observ1") = Trim(CStr(Dr("Observ1")))
                rowTemp("Observ2") = Trim(CStr(Dr("Observ2")))
                rowTemp("Articulo") = Trim(CStr(Dr("Articulo")))
                rowTemp("NombreArticulo") = Trim(CStr(Dr("NombreArticulo")))
                rowTemp("Pedida") = FormatNumber(Dr("Pedida"), 2)
                rowTemp("Gastos") = FormatNumber(Dr("Gastos"), 4)
                rowTemp("VOR") = FormatNumber(Dr("VOR"), 4)
                rowTemp("GastosArt") = FormatNumber(Dr("GastosArt"), 4)
                rowTemp("Costo") = FormatNumber(Dr("Costo"), 4)
                rowTemp("Neto") = FormatNumber(Dr("CostoNeto"), 4)
                rowTemp("ImpIvaTotal") = FormatNumber(Dr("Impuestos"), 4)
                rowTemp("ImpIva") = FormatNumber(Dr("ImpIva"), 4)
                rowTemp("SubTotal") = FormatNumber(Dr("SubTotal"), 4)
                rowTemp("Total") = FormatNumber(Dr("Total"), 4)
                rowTemp("ImporteSinGastos") = FormatNumber(Dr("ImporteSinGastos"), 4)
                ' iEtiqueta is 1 only when the trimmed ClaveAux equals CONTROL exactly. Any other
                ' value, blank included, gives 0.
                rowTemp("iEtiqueta") = IIf(Dr("ClaveAux").ToString.Trim = "CONTROL", 1, 0)
                rowTemp("NombreEmpresa") = Trim(GLb_NombreEmpresa)
                rowTemp("CiudadEmpresa") = Trim(Glb_CiudadEdoPaisEmpresa)
                rowTemp("DireccionEmpresa") = Trim(Glb_DomicilioEmpresa)
                rowTemp("RFCEmpresa") = Trim(Glb_Rfc_Empresa)
                rowTemp("TelefonoEmpresa") = Trim(Glb_TelefonoEmpresa)
                rowTemp("Es_Articulo") = Dr("Es_Articulo")
                rowTemp("Caso") = Trim(CStr(Dr("Caso")))
                rowTemp("ServicioTaller") = Trim(CStr(Dr("ServicioTaller")))
                rowTemp("Cotizacion") = Trim(CStr(Dr("Cotizacion")))

                ' CodDwhPedido is form state, not a reader column, so every row of the order gets
                ' the same Autorizacion text, wrapped in single quotes by Chr(39).
                If IsNumeric(CodDwhPedido) Then
                    rowTemp("Autorizacion") = Chr(39) + "Autorizacion = " + DameAsuntoAutorizacionCompras(CodDwhPedido) + Chr(39)
                Else
                    rowTemp("Autorizacion") = Chr(39) + "Autorizacion ORDEN" + Chr(39)
                End If

                ' A carrier name is looked up only for a real code, because blank, 0 and 000000
                ' all give an empty name. The raw code is still stored trimmed either way.
                If (Trim(Dr("CodFletero")) <> "") And (Trim(Dr("CodFletero")) <> "0") And (Trim(Dr("CodFletero")) <> "000000") Then
                    NomFletero = TraeProveedor(Dr("CodFletero"), "", "PROVEEDOR")
                Else
                    NomFletero = ""
                End If
                rowTemp("CodFletero") = Trim(Dr("CodFletero"))
                rowTemp("NomFletero") = Trim(NomFletero)

                ' The client code is screened with the same three empty codes as the carrier
                ' before TraeCliente is called.
                If (Trim(Dr("Id_Cliente")) <> "") And (Trim(Dr("Id_Cliente")) <> "0") And (Trim(Dr("Id_Cliente")) <> "000000") Then
                    NomCliente = TraeCliente(Dr("Id_Cliente"))
                Else
                    NomCliente = ""
                End If
                rowTemp("id_Cliente") = Trim(Dr("Id_Cliente"))
                rowTemp("NomCliente") = Trim(NomCliente)

                dtTempPedidosAlmacen.Rows.Add(rowTemp)
            End While
            ' True is returned only when at least one row was read. An empty result leaves the
            ' function False with no message shown.
            GeneraReportePedido = True
        Else

        End If
        Me.Cursor = Cursors.Default

        Dr.Close()
        Dr = Nothing
        Exit Function
' This handler is reached from any failing step, including the lookups inside the loop. Rows added
' before the failure stay in dtTempPedidosAlmacen, but returning False keeps GenerarReporte from
' printing them.
Problema:
        Me.Cursor = Cursors.Default
        If Dr IsNot Nothing Then Dr.Close()
        Dr = Nothing
        GeneraReportePedido = False
        MsgBox(Err.Description, vbOKOnly, "Error ( GeneraReportePedidos )")
    End Function

    ''' <summary>
    ''' Copies the rows of the summary query from EstableceSqlReporte into rpt_RepPedidosConInv, one
    ''' insert per row returned. It returns True only if any rows came back.
    ''' </summary>
    Private Function GeneraReportePedidosResumido() As Boolean
        On Error GoTo Problema
        Dim Cmd As SqlCommand
        Dim Dr As SqlDataReader
        Dim Sql As String
        Dim CnnRpt As SqlConnection

        Sql = EstableceSqlReporte()
        GeneraReportePedidosResumido = False
        Cmd = New SqlCommand(Sql, Glb_cnnServer)

        Dr = Cmd.ExecuteReader
        Me.Cursor = Cursors.WaitCursor
        CnnRpt = Glb_cnnServer()
        ' The work table is emptied before inserting, so it holds only the latest run, and an
        ' empty query leaves it empty with False returned. GeneraReportePedidosDetallado writes
        ' the same table, so whichever of the two ran last decides its content.
        Call New SqlCommand("DELETE FROM rpt_RepPedidosConInv", CnnRpt).ExecuteNonQuery()

        Glb_Id_Empresa = Trim(Glb_Id_Empresa)
        If Dr.HasRows = True Then
            While Dr.Read
                Sql = ""
                Sql = Sql + " Insert Into   "
                Sql = Sql + " rpt_RepPedidosConInv (    "
                Sql = Sql + " id_Empresa,   "
                Sql = Sql + " id_Sucursal,  "
                Sql = Sql + " LimiteCompras,"
                Sql = Sql + " Fecha,        "
                Sql = Sql + " Pedido,       "
                Sql = Sql + " Depto,        "
                Sql = Sql + " CentroGastos, "
                Sql = Sql + " Proveedor,    "
                Sql = Sql + " NomProveedor, "
                Sql = Sql + " Observ1,      "
                Sql = Sql + " Observ2,      "
                Sql = Sql + " Cantidad,     "
                Sql = Sql + " ImpIva,       "
                Sql = Sql + " SubTotal,     "
                Sql = Sql + " Total)        "
                Sql = Sql + " Values  (     "
                ' Each value is concatenated into the INSERT as a quoted literal, and Fecha goes
                ' in as yyyy/MM/dd text.
                Sql = Sql + "'" + Trim(CStr(Dr("id_Empresa"))) + "',      "
                Sql = Sql + "'" + Trim(CStr(Dr("id_Sucursal"))) + "',     "
                Sql = Sql + "'" + Trim(CStr(Dr("LimiteCompras"))) + "',   "
                Sql = Sql + "'" + Format(Dr("Fecha"), "yyyy/MM/dd") + "',"
                Sql = Sql + "'" + Trim(CStr(Dr("Pedido"))) + "',          "
                Sql = Sql + "'" + Trim(CStr(Dr("Depto"))) + "',           "
                Sql = Sql + "'" + Trim(CStr(Dr("CentroGastos"))) + "',    "
                Sql = Sql + "'" + Trim(CStr(Dr("Proveedor"))) + "',       "
                Sql = Sql + "'" + Trim(CStr(Dr("NomProveedor"))) + "',    "
                Sql = Sql + "'" + Trim(CStr(Dr("Observ1"))) + "',         "
                Sql = Sql + "'" + Trim(CStr(Dr("Observ2"))) + "',         "
                ' Amounts go in as FormatNumber text with two decimals. Total receives Importe,
                ' which the summary query computes as costo plus impiva, so 100 and 16 give
                ' 116.00.
                Sql = Sql + "'" + FormatNumber(Dr("Cantidad"), 2) + "',"
                Sql = Sql + "'" + FormatNumber(Dr("ImpIva"), 2) + "',  "
                Sql = Sql + "'" + FormatNumber(Dr("SubTotal"), 2) + "',"
                Sql = Sql + "'" + FormatNumber(Dr("Importe"), 2) + "') "
                Call New SqlCommand(Sql, CnnRpt).ExecuteNonQuery()
                ' Glb_Id_Empresa is overwritten on each row, so after the loop it holds the last
                ' row's company, which DatosEmpresa then loads.
                Glb_Id_Empresa = Trim(CStr(Dr("id_Empresa")))
            End While
            DatosEmpresa(Trim(Glb_Id_Empresa))
            GeneraReportePedidosResumido = True
        Else

        End If
        Me.Cursor = Cursors.Default

        Dr.Close()
        ' CnnRpt and Dr are closed on both the normal path and the error path below.
        CnnRpt.Close()
        Dr = Nothing
        Exit Function
Problema:
        Me.Cursor = Cursors.Default
        If Dr IsNot Nothing Then Dr.Close()
        If CnnRpt IsNot Nothing Then CnnRpt.Close()
        Dr = Nothing
        GeneraReportePedidosResumido = False
        MsgBox(Err.Description, vbOKOnly, "Error ( GeneraReportePedidosResumido )")
    End Function

    ''' <summary>
    ''' Works like the summary version, but inserts one row per order line from
    ''' EstableceSqlReporteDetallado and adds the article code and name.
    ''' </summary>
    Private Function GeneraReportePedidosDetallado() As Boolean
        On Error GoTo Problema
        Dim Cmd As SqlCommand
        Dim Dr As SqlDataReader
        Dim Sql As String
        Dim CnnRpt As SqlConnection

        Sql = EstableceSqlReporteDetallado()
        GeneraReportePedidosDetallado = False
        Cmd = New SqlCommand(Sql, Glb_cnnServer)

        Dr = Cmd.ExecuteReader
        Me.Cursor = Cursors.WaitCursor
        CnnRpt = Glb_cnnServer()
        Call New SqlCommand("DELETE FROM rpt_RepPedidosConInv", CnnRpt).ExecuteNonQuery()

        If Dr.HasRows = True Then
            While Dr.Read
                Sql = ""
                Sql = Sql + " Insert Into   "
                Sql = Sql + " rpt_RepPedidosConInv (                "
                Sql = Sql + " id_Empresa,   "
                Sql = Sql + " id_Sucursal,  "
                Sql = Sql + " LimiteCompras,"
                Sql = Sql + " Fecha,        "
                Sql = Sql + " Pedido,       "
                Sql = Sql + " Depto,        "
                Sql = Sql + " CentroGastos, "
                Sql = Sql + " Proveedor,    "
                Sql = Sql + " NomProveedor, "
                Sql = Sql + " Observ1,      "
                Sql = Sql + " Observ2,      "
                Sql = Sql + " Cantidad,     "
                Sql = Sql + " ImpIva,       "
                Sql = Sql + " SubTotal,     "
                Sql = Sql + " Total, Articulo, NomArticulo ) "
                Sql = Sql + " Values  (     "
                Sql = Sql + "'" + Trim(CStr(Dr("id_Empresa"))) + "',      "
                Sql = Sql + "'" + Trim(CStr(Dr("id_Sucursal"))) + "',     "
                Sql = Sql + "'" + Trim(CStr(Dr("LimiteCompras"))) + "',   "
                Sql = Sql + "'" + Format(Dr("Fecha"), "yyyy/MM/dd") + "',"
                Sql = Sql + "'" + Trim(CStr(Dr("Pedido"))) + "',          "
                Sql = Sql + "'" + Trim(CStr(Dr("Depto"))) + "',           "
                Sql = Sql + "'" + Trim(CStr(Dr("CentroGastos"))) + "',    "
                Sql = Sql + "'" + Trim(CStr(Dr("Proveedor"))) + "',       "
                Sql = Sql + "'" + Trim(CStr(Dr("NomProveedor"))) + "',    "
                Sql = Sql + "'" + Trim(CStr(Dr("Observ1"))) + "',         "
                Sql = Sql + "'" + Trim(CStr(Dr("Observ2"))) + "',         "
                ' Here Cantidad receives the line's Pedida, SubTotal its CostoNeto and Total its
                ' SubTotalArt. So CostoNeto 10, impiva 1.6 and Pedida 5 store 10.00 and 58.00 in
                ' the last two columns.
                Sql = Sql + "'" + FormatNumber(Dr("Pedida"), 2) + "',"
                Sql = Sql + "'" + FormatNumber(Dr("ImpIva"), 2) + "',  "
                Sql = Sql + "'" + FormatNumber(Dr("CostoNeto"), 2) + "',"
                Sql = Sql + "'" + FormatNumber(Dr("SubTotalArt"), 2) + "', "
                Sql = Sql + "'" + Trim(CStr(Dr("Articulo"))) + "', '" + Trim(CStr(Dr("NomArticulo"))) + "') "
                Call New SqlCommand(Sql, CnnRpt).ExecuteNonQuery()
                Glb_Id_Empresa = Trim(CStr(Dr("id_Empresa")))
            End While
            ' As in the summary version, the company loaded is the one from the last row inserted.
            DatosEmpresa(Trim(Glb_Id_Empresa))
            GeneraReportePedidosDetallado = True
        Else

        End If
        Me.Cursor = Cursors.Default

        Dr.Close()
        CnnRpt.Close()
        Dr = Nothing
        Exit Function
Problema:
        Me.Cursor = Cursors.Default
        If Dr IsNot Nothing Then Dr.Close()
        If CnnRpt IsNot Nothing Then CnnRpt.Close()
        Dr = Nothing
        GeneraReportePedidosDetallado = False
        MsgBox(Err.Description, vbOKOnly, "Error ( GeneraReportePedidosDetallado )")
    End Function
#End Region

    ''' <summary>
    ''' Prints the order selected in Grid after several permission and status checks, then marks it
    ''' as printed. When iAccion is 2, it also offers to print a linked workshop order.
    ''' </summary>
    Private Sub GenerarReporte()
        ' This is reset first, so a refused or failed print never leaves it True from an earlier
        ' call.
        RefrescaEstatusImpresionPedidoNew = False
        ' The count must exceed 1. The current row's cells then supply the order, type, department
        ' and status values used below.
        If Grid.Rows.Count > 1 Then

            Pedido = Trim(Grid.Rows.Item(Grid.CurrentCell.RowIndex).Cells("ColPedido").Value.ToString)
            TipoPedido = Trim(Grid.Rows.Item(Grid.CurrentCell.RowIndex).Cells("ColTipo").Value.ToString)
            DeptoPedido = Trim(Grid.Rows.Item(Grid.CurrentCell.RowIndex).Cells("ColDepartamento").Value.ToString)
            EstatusPedido = Trim(Grid.Rows.Item(Grid.CurrentCell.RowIndex).Cells("ColEstatus").Value.ToString)
            EstatusImpresion = Trim(Grid.Rows.Item(Grid.CurrentCell.RowIndex).Cells("ColEstatusImp").Value.ToString)

            ' Orders dated after today are refused. Today is passed through yyyy/MM/dd and CDate
            ' so that only the date part is compared.
            If DameFechaPedido(Trim(Pedido)) > CDate(Format(Date.Today, "yyyy/MM/dd")) Then
                MsgBox("No tiene permiso para imprimir el pedido por revision de presupuesto.", vbCritical, "Imposible imprimir pedido de compra")
                Exit Sub
            End If
            ' Both statuses checked here are read again from the database through DameValorPedido,
            ' not taken from the grid cells read above.
            If UCase(DameValorPedido(Trim(Pedido), "ESTATUS")) = "CAPTURA" Then
                MsgBox("El pedido  presenta un estatus de 'CAPTURA', no es posible imprimirlo", vbCritical, "Estatus de Pedido Incorrecto")
                Exit Sub
            End If
            ' Any print status other than NO, blank included, counts as a reprint. It then needs a
            ' supervisor to grant REIMP_PEDINV through frmSupervisor.
            If DameValorPedido(Trim(Pedido), "ESTATUSIMP") <> "NO" Then
                frmSupervisor.txtPermisoAutorizacion.Text = "REIMP_PEDINV"
                Call frmSupervisor.ShowDialog()
                If Supervisor <> "SI" Then
                    MsgBox("No Tienes Permiso de Realizar Esta Operacion ( Reimpresion de Pedidos De Compra ) ", vbCritical, "Permiso Denegado")
                    Exit Sub
                Else
                    ' Supervisor is set back to NO after use, so the next reprint has to ask
                    ' again.
                    Supervisor = "NO"
                End If
            End If
            If GeneraReportePedido(Trim(Pedido), Trim(TipoPedido)) = True Then
                Dim ForEst As New FrmReporte
                NombreReporteCrystal = "rptPedidosAlmacen_" & Glb_Prefijo_Reporte & ".rpt"
                ' The report path is GlbRutaAccesoReportes\Glb_Modulo\rptPedidosAlmacen_ followed
                ' by Glb_Prefijo_Reporte and .rpt. Its data source is the table
                ' GeneraReportePedido has just filled.
                Reporte.Load(GlbRutaAccesoReportes & "\" & Glb_Modulo & "\" & NombreReporteCrystal)
                Reporte.SetDataSource(dtTempPedidosAlmacen)
                ForEst.Text = "Reporte de Pedido de Compra (Inventario)(" & Trim(Pedido) & ")"
                ForEst.Visor.ReportSource = Reporte
                ForEst.WindowState = FormWindowState.Maximized
                ' The viewer opens and the grid cell becomes SI only when the print status update
                ' succeeds; if it fails, nothing is shown. Show is modeless, so the grid is
                ' updated right after the viewer opens.
                If ActualizaEstatusImpresionPedido(Trim(Pedido)) = True Then
                    RefrescaEstatusImpresionPedidoNew = True
                    ForEst.Show()

                    If RefrescaEstatusImpresionPedidoNew = True Then
                        Grid.Rows.Item(Grid.CurrentCell.RowIndex).Cells("ColEstatusImp").Value = "SI"
                    End If
                End If
            End If
            ' This block runs even when GeneraReportePedido or the status update failed. It is
            ' skipped only when one of the checks above exits the Sub.
            If iAccion = 2 Then
                Dim sPedidoTaller As String
                ' PadLeft(1) turns an empty value into one space, which trims back to empty. Any
                ' value other than XXXXXXXXXX, blank included, therefore brings up the print
                ' prompt.
                sPedidoTaller = DameValorPedido(Trim(Pedido), "PEDIDOTALLER").PadLeft(1)
                If sPedidoTaller.Trim.ToUpper <> ("XXXXXXXXXX") Then
                    If MsgBox("EL pedido de compra genero un pedido de taller " & Trim(sPedidoTaller) & ", Deseas Imprimirlo?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Imprimir Pedido Taller") = vbYes Then
                        GeneraReportePedidoTaller(sPedidoTaller)
                    End If
                End If
            End If
        End If
    End Sub

End Class
