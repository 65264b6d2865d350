' Generates the purchase-order reports for this form: a single-order Crystal report for the
' selected grid row, and a summary report driven by the filter controls. EstableceSqlReporte turns
' the date pickers, filter combos and provider box into one SELECT plus a parameter list, and both
' report builders execute that pair. GeneraReportePedidosResumido copies the returned rows into
' rpt_RepPedidosConInv, and BtnReporteResumido_Click then loads a report viewer over it.
' GenerarReporte checks the order's date, status and reprint permission before showing its report,
' then records the print in the database and the grid. Two handlers open selection dialogs and
' afterwards copy global values into the form's text boxes.
Imports System.Threading
Imports System.Data.SqlClient

Partial Public Class frmPedidosSinInv
    Inherits System.Windows.Forms.Form

#Region "Reporte Pedidos Proveedor"
    ''' <summary>
    ''' Runs the filter query from EstableceSqlReporte and walks its rows. It returns True only when
    ''' at least one row came back, and in that case it also loads company data for Glb_Id_Empresa
    ''' through DatosEmpresa. Any runtime error jumps to Error_Sp, which restores the cursor, closes
    ''' the reader, shows the error text and returns False.
    ''' </summary>
    Private Function GeneraReportePedidosSinInventariar() As Boolean
        Dim CadenaSql As String
        Dim ParametrosSql As New List(Of SqlParameter)
        On Error GoTo Error_Sp

        ' EstableceSqlReporte fills the list as a side effect, so it must run before the command
        ' is built. If the list were not added, @Id_Empresa and any optional placeholders in the
        ' text would be unbound.
        CadenaSql = EstableceSqlReporte(ParametrosSql)

        GeneraReportePedidosSinInventariar = False

        Dim cmdPedidosSinInv As New SqlCommand(CadenaSql, Conexiones.Glb_cnnServer())
        cmdPedidosSinInv.Parameters.AddRange(ParametrosSql.ToArray())
        Dim drPedidosSinInv As SqlDataReader
        drPedidosSinInv = cmdPedidosSinInv.ExecuteReader()

        Me.Cursor = Cursors.WaitCursor

        If drPedidosSinInv.HasRows = True Then
            Do While drPedidosSinInv.Read
                CadenaSql = ""

                CadenaSql = CadenaSql & " Insert Into                           "
                CadenaSql = CadenaSql & " RptPedidosSinInvViajes (              "
                CadenaSql = CadenaSql & " id_Empresa,                           "
                CadenaSql = CadenaSql & " id_Sucursal,                          "
                CadenaSql = CadenaSql & " LimiteCompras,                        "
                CadenaSql = CadenaSql & " Pedido,                               "
                CadenaSql = CadenaSql & " Fecha,                                "
                CadenaSql = CadenaSql & " Solicita,                             "
                CadenaSql = CadenaSql & " Proveedor,                            "
                CadenaSql = CadenaSql & " NomProveedor,                         "
                CadenaSql = CadenaSql & " CentroGastos,                         "
                CadenaSql = CadenaSql & " Observ1,                              "
                CadenaSql = CadenaSql & " Observ2,                              "
                CadenaSql = CadenaSql & " Concepto,                             "
                CadenaSql = CadenaSql & " Pedida,                               "
                CadenaSql = CadenaSql & " Costo,                                "
                CadenaSql = CadenaSql & " ImpIva,                               "
                CadenaSql = CadenaSql & " SubTotalArt,                          "
                CadenaSql = CadenaSql & " ImpIvaTotal,                          "
                CadenaSql = CadenaSql & " SubTotal,                             "
                CadenaSql = CadenaSql & " Total )                               "
                CadenaSql = CadenaSql & " Values  (                             "

                ' Every value is written as a trimmed, quoted string literal. The date uses
                ' yyyy/MM/dd and the numeric columns become text with two decimals; for example, a
                ' cost of 12.5 becomes '12.50'.
                CadenaSql = CadenaSql & "'" & Trim(drPedidosSinInv.Item("id_Empresa")) & "',      "

                CadenaSql = CadenaSql & "'" & Trim(drPedidosSinInv.Item("id_Sucursal")) & "',     "
                CadenaSql = CadenaSql & "'" & Trim(drPedidosSinInv.Item("LimiteCompras")) & "',   "
                CadenaSql = CadenaSql & "'" & Trim(drPedidosSinInv.Item("Pedido")) & "',          "
                CadenaSql = CadenaSql & "'" & Format(drPedidosSinInv.Item("Fecha"), "yyyy/MM/dd") & "',"

                CadenaSql = CadenaSql & "'" & Trim(drPedidosSinInv.Item("Solicita")) & "',       "
                CadenaSql = CadenaSql & "'" & Trim(drPedidosSinInv.Item("Proveedor")) & "',       "

                CadenaSql = CadenaSql & "'" & Trim(drPedidosSinInv.Item("NomProveedor")) & "',    "
                CadenaSql = CadenaSql & "'" & Trim(drPedidosSinInv.Item("CentroGastos")) & "',    "
                CadenaSql = CadenaSql & "'" & Trim(drPedidosSinInv.Item("Observ1")) & "',         "
                CadenaSql = CadenaSql & "'" & Trim(drPedidosSinInv.Item("Observ2")) & "',         "
                CadenaSql = CadenaSql & "'" & Trim(drPedidosSinInv.Item("Concepto")) & "',        "
                CadenaSql = CadenaSql & "'" & FormatNumber(drPedidosSinInv.Item("Pedida"), 2) & "',       "
                CadenaSql = CadenaSql & "'" & FormatNumber(drPedidosSinInv.Item("Costo"), 2) & "',        "
                CadenaSql = CadenaSql & "'" & FormatNumber(drPedidosSinInv.Item("ImpIva"), 2) & "',       "

                CadenaSql = CadenaSql & "'" & FormatNumber(drPedidosSinInv.Item("SubTotalArt"), 2) & "',  "
                CadenaSql = CadenaSql & "'" & FormatNumber(drPedidosSinInv.Item("ImpIvaTotal"), 2) & "',  "

                CadenaSql = CadenaSql & "'" & FormatNumber(drPedidosSinInv.Item("SubTotal"), 2) & "',     "
                CadenaSql = CadenaSql & "'" & FormatNumber(drPedidosSinInv.Item("Total"), 2) & "')        "
            Loop

            DatosEmpresa(Trim(Glb_Id_Empresa))
            GeneraReportePedidosSinInventariar = True
        End If

        Me.Cursor = Cursors.Default

        drPedidosSinInv.Close()
        drPedidosSinInv = Nothing

        Exit Function
Error_Sp:
        Me.Cursor = Cursors.Default
        If drPedidosSinInv IsNot Nothing Then drPedidosSinInv.Close()
        drPedidosSinInv = Nothing
        GeneraReportePedidosSinInventariar = False
        MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error ( GeneraReportePedidosSinInventariar )")
    End Function

    Private Sub CmdReporte_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdReporte.Click
        GenerarReporte()
    End Sub

    Private Sub GenerarReporte()
        ' The flag is cleared on each attempt, so it is True only when this run updated the print
        ' status.
        RefrescaEstatusImpresionPedidoNew = False
        ' Nothing happens unless the grid holds more than one row. All four values come from the
        ' row of the current cell, so a current cell must exist.
        If Me.Grid.Rows.Count > 1 Then
            Pedido = Trim(Me.Grid.Rows(Me.Grid.CurrentCell.RowIndex).Cells("ColPedido").Value.ToString)
            TipoPedido = Trim(Me.Grid.Rows(Me.Grid.CurrentCell.RowIndex).Cells("ColTipo").Value.ToString)
            DeptoPedido = Trim(Me.Grid.Rows(Me.Grid.CurrentCell.RowIndex).Cells("ColDepartamento").Value.ToString)
            Id_Autorizacion = Trim(Me.Grid.Rows(Me.Grid.CurrentCell.RowIndex).Cells("ColId_Autorizacion").Value.ToString)

            Call DatosEmpresa(Glb_Id_Empresa)

            ' An order dated after today is refused, so the checks below are never reached for it.
            If DameFechaPedido(Trim(Pedido)) > CDate(Format(Date.Today, "yyyy/MM/dd")) Then
                MsgBox("No Tiene Permiso Para Imprimir el Pedido por Revision de Presupuesto.", MsgBoxStyle.Critical, "Imposible Imprimir Pedido")
            Else
                ' UCase makes the comparison case-insensitive, but the value must be exactly
                ' ACTUALIZAD. Any other status, including an empty one, stops here.
                If UCase(DameValorPedido(Trim(Pedido), "ESTATUS")) <> "ACTUALIZAD" Then
                    MsgBox("El Pedido No Presenta un Estatus De 'Actualizad', No es Posible Imprimir el Pedido", MsgBoxStyle.Critical, "Estatus de Pedido Incorrecto")
                Else
                    ' Any print status other than NO counts as already printed. A reprint
                    ' therefore needs the supervisor dialog with the permission key
                    ' REIMP_PEDSININV.
                    If DameValorPedido(Trim(Pedido), "ESTATUSIMP") <> "NO" Then
                        frmSupervisor.txtPermisoAutorizacion.Text = "REIMP_PEDSININV"
                        frmSupervisor.ShowDialog()
                        If Supervisor <> "SI" Then
                            MsgBox("No Tienes Permiso de Realizar Esta Operacion (Reimpresion de Pedidos Sin Inventariar) ", MsgBoxStyle.Critical, "Permiso Denegado")
                            Exit Sub
                        Else
                            ' Supervisor is a shared flag. Setting it back to NO means the next
                            ' reprint asks for authorization again instead of reusing this
                            ' approval.
                            Supervisor = "NO"
                        End If
                    End If

                    If MsgBox("Deseas Generar El Reporte del Pedido : " & Pedido, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Generar Reporte") = vbYes Then
                        ' The viewer is built only when GeneraReportePedidoSinInv returns True for
                        ' this order and type.
                        If GeneraReportePedidoSinInv(Trim(Pedido), Trim(TipoPedido)) = True Then
                            Dim Visor As New FrmReporte
                            Dim Reporte As New CrystalDecisions.CrystalReports.Engine.ReportDocument

                            ' The file path is
                            ' GlbRutaAccesoReportes\Glb_Modulo\rptPedidosSinInv_<Glb_Prefijo_Reporte>.rpt;
                            ' with prefix A, the name is rptPedidosSinInv_A.rpt.
                            NombreReporteCrystal = "rptPedidosSinInv_" & Glb_Prefijo_Reporte & ".rpt"

                            Reporte.Load(GlbRutaAccesoReportes & "\" & Glb_Modulo & "\" & NombreReporteCrystal)

                            Reporte.SetDataSource(dtTempPedidosSinInv)

                            ' Formula text is parsed as a Crystal formula, so each company value
                            ' is wrapped in single quotes to make it a string literal.
                            Reporte.DataDefinition.FormulaFields.Item("NombreEmpresa").Text = "'" & Trim(GLb_NombreEmpresa) & "'"
                            Reporte.DataDefinition.FormulaFields.Item("CiudadEmpresa").Text = "'" & Trim(Glb_CiudadEdoPaisEmpresa) & "'"
                            Reporte.DataDefinition.FormulaFields.Item("DireccionEmpresa").Text = "'" & Trim(Glb_DomicilioEmpresa) & "'"
                            Reporte.DataDefinition.FormulaFields.Item("RFCEmpresa").Text = "'" & Trim(Glb_Rfc_Empresa) & "'"
                            Reporte.DataDefinition.FormulaFields.Item("TelefonoEmpresa").Text = "'" & Trim(Glb_TelefonoEmpresa) & "'"

                            Visor.Visor.ReportSource = Reporte
                            Visor.WindowState = FormWindowState.Maximized
                            Visor.Show()

                            ' The grid's ColEstatusImp cell becomes SI only when the database
                            ' update succeeds, keeping the grid in step with what DameValorPedido
                            ' will read on the next attempt.
                            If ActualizaEstatusImpresionPedido(Pedido) = True Then
                                RefrescaEstatusImpresionPedidoNew = True
                                Visor.Show()
                                If RefrescaEstatusImpresionPedidoNew = True Then
                                    Me.Grid.Rows(Me.Grid.CurrentCell.RowIndex).Cells("ColEstatusImp").Value = "SI"
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub
#End Region

    Private Sub TxtConcepto_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtConcepto.GotFocus
        pubResalta(Me.TxtConcepto)
    End Sub


    ''' <summary>
    ''' Builds the summary table from the same filter query used by the other builder. It clears
    ''' rpt_RepPedidosConInv and then inserts one row for each result row. It returns True only when
    ''' the query returned rows. Errors go to Error_Sp, which restores the cursor, closes both the
    ''' reader and the report connection, shows the message and returns False.
    ''' </summary>
    Private Function GeneraReportePedidosResumido() As Boolean
        Dim CadenaSql As String
        Dim ParametrosSql As New List(Of SqlParameter)
        On Error GoTo Error_Sp

        CadenaSql = EstableceSqlReporte(ParametrosSql)

        GeneraReportePedidosResumido = False

        Dim cmdPedidosSinInv As New SqlCommand(CadenaSql, Conexiones.Glb_cnnServer())
        cmdPedidosSinInv.Parameters.AddRange(ParametrosSql.ToArray())
        Dim drPedidosSinInv As SqlDataReader
        drPedidosSinInv = cmdPedidosSinInv.ExecuteReader()

        Me.Cursor = Cursors.WaitCursor
        ' The report table holds only this run's rows.
        Dim CnnRpt As SqlConnection = Conexiones.Glb_cnnServer()
        ' The delete runs before HasRows is checked, so an empty result leaves the table empty,
        ' the function returns False and no viewer opens.
        Call New SqlCommand("DELETE FROM rpt_RepPedidosConInv", CnnRpt).ExecuteNonQuery()

        If drPedidosSinInv.HasRows = True Then
            Do While drPedidosSinInv.Read
                CadenaSql = ""
                CadenaSql = CadenaSql & " Insert Into                           "
                CadenaSql = CadenaSql & " rpt_RepPedidosConInv (                "
                CadenaSql = CadenaSql & " id_Empresa,                           "
                CadenaSql = CadenaSql & " id_Sucursal,                          "
                CadenaSql = CadenaSql & " LimiteCompras,                        "
                CadenaSql = CadenaSql & " Fecha,                                "
                CadenaSql = CadenaSql & " Pedido,                               "
                CadenaSql = CadenaSql & " Estatus,                              "
                CadenaSql = CadenaSql & " Depto,                                "
                CadenaSql = CadenaSql & " CentroGastos,                         "
                CadenaSql = CadenaSql & " Proveedor,                            "
                CadenaSql = CadenaSql & " NomProveedor,                         "
                CadenaSql = CadenaSql & " Observ1,                              "
                CadenaSql = CadenaSql & " Observ2,                              "
                CadenaSql = CadenaSql & " Cantidad,                             "
                CadenaSql = CadenaSql & " ImpIva,                               "
                CadenaSql = CadenaSql & " SubTotal,                             "
                CadenaSql = CadenaSql & " Total)                                "
                CadenaSql = CadenaSql & " Values  (                             "

                CadenaSql = CadenaSql & "'" & Trim(drPedidosSinInv.Item("id_Empresa")) & "',      "

                CadenaSql = CadenaSql & "'" & Trim(drPedidosSinInv.Item("id_Sucursal")) & "',     "
                CadenaSql = CadenaSql & "'" & Trim(drPedidosSinInv.Item("LimiteCompras")) & "',   "
                CadenaSql = CadenaSql & "'" & Format(drPedidosSinInv.Item("Fecha"), "yyyy/MM/dd") & "',"
                CadenaSql = CadenaSql & "'" & Trim(drPedidosSinInv.Item("Pedido")) & "',          "
                CadenaSql = CadenaSql & "'" & Trim(drPedidosSinInv.Item("Estatus")) & "',         "
                CadenaSql = CadenaSql & "'" & Trim(drPedidosSinInv.Item("Depto")) & "',           "
                CadenaSql = CadenaSql & "'" & Trim(drPedidosSinInv.Item("CentroGastos")) & "',    "
                CadenaSql = CadenaSql & "'" & Trim(drPedidosSinInv.Item("Proveedor")) & "',       "
                CadenaSql = CadenaSql & "'" & Trim(drPedidosSinInv.Item("NomProveedor")) & "',    "
                CadenaSql = CadenaSql & "'" & Trim(drPedidosSinInv.Item("Observ1")) & "',         "
                CadenaSql = CadenaSql & "'" & Trim(drPedidosSinInv.Item("Observ2")) & "',         "

                ' Cantidad, ImpIva and SubTotal take P.Cantidad, P.impiva and P.costo. The Total
                ' column gets the query's Importe, which is costo plus impiva; for example, 100
                ' and 16 give '116.00'.
                CadenaSql = CadenaSql & "'" & FormatNumber(drPedidosSinInv.Item("Cantidad"), 2) & "',"

                CadenaSql = CadenaSql & "'" & FormatNumber(drPedidosSinInv.Item("ImpIva"), 2) & "',  "
                CadenaSql = CadenaSql & "'" & FormatNumber(drPedidosSinInv.Item("SubTotal"), 2) & "',"

                CadenaSql = CadenaSql & "'" & FormatNumber(drPedidosSinInv.Item("Importe"), 2) & "') "
                ' Each insert runs as its own command on CnnRpt while the reader over the filter
                ' query stays open.
                Call New SqlCommand(CadenaSql, CnnRpt).ExecuteNonQuery()
            Loop


            GeneraReportePedidosResumido = True
        End If

        Me.Cursor = Cursors.Default

        drPedidosSinInv.Close()
        ' The report connection is closed here and also on the error path, so each call starts
        ' from a fresh Glb_cnnServer() result.
        CnnRpt.Close()
        drPedidosSinInv = Nothing

        Exit Function
Error_Sp:
        Me.Cursor = Cursors.Default
        If drPedidosSinInv IsNot Nothing Then drPedidosSinInv.Close()
        If CnnRpt IsNot Nothing Then CnnRpt.Close()
        drPedidosSinInv = Nothing
        GeneraReportePedidosResumido = False
        MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error ( GeneraReportePedidosResumido )")
    End Function

    Private Sub BtnReporteResumido_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnReporteResumido.Click
        ' The confirmation text appends the form's current Pedido value, even though the summary
        ' is driven by the filter controls.
        If MsgBox("Deseas Generar El Reporte Resumido de los Pedidos de Compras Con los Parametros Seleccionados : " & Pedido, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Generar Reporte de Pedidos De Compras") = vbYes Then
            If GeneraReportePedidosResumido() = True Then
                Dim Visor As New FrmReporte
                Dim Reporte As New CrystalDecisions.CrystalReports.Engine.ReportDocument

                ' This file is loaded directly from GlbRutaAccesoReportes. The single-order
                ' report, by contrast, adds a backslash and the Glb_Modulo folder.
                NombreReporteCrystal = "rpt_RepPedidos.rpt"
                Visor.Text = "Reporte de Pedidos Sin Inventario Resumido"
                Reporte.Load(GlbRutaAccesoReportes & NombreReporteCrystal)

                ' Header formulas restate the filters: the title, the period, the status and
                ' branch combo text, and the company id. Each is quoted so that Crystal reads it
                ' as a string.
                Reporte.DataDefinition.FormulaFields.Item("Titulo").Text = "'Sistema NetVOficina ( Reporte Resumido de Pedidos de Compras Sin Inventariar )'"
                ' The period is shown as dd/MM/yyyy, while the query compares the same picker
                ' values in yyyy/MM/dd form.
                Reporte.DataDefinition.FormulaFields.Item("Periodo").Text = "'" & "Periodo Del : " & Format(Me.DpFechaIni.Value, "dd/MM/yyyy") & " Al " & Format(Me.DpFechaFin.Value, "dd/MM/yyyy") & "'"
                Reporte.DataDefinition.FormulaFields.Item("Estatus").Text = "'" & Trim(Me.CboEstatusConsulta.Text) & "'"
                Reporte.DataDefinition.FormulaFields.Item("Empresa").Text = "'" & Trim(Glb_Id_Empresa) & "'"
                Reporte.DataDefinition.FormulaFields.Item("Sucursal").Text = "'" & Trim(Me.CboSucursalConsulta.Text) & "'"
                ' The LimiteCompra formula is given empty text, so no purchase-limit value is
                ' supplied to the report.
                Reporte.DataDefinition.FormulaFields.Item("LimiteCompra").Text = ""

                Reporte.Refresh()
                Visor.Visor.ReportSource = Reporte

                Visor.WindowState = FormWindowState.Maximized

                Thread.Sleep(500)
                Visor.Show()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the SELECT shared by both report builders and adds a parameter to Parametros for each
    ''' placeholder it appends. The caller owns the list and must attach it to the command that runs
    ''' the returned text. The fixed conditions join Pedidos to PedidosTienda and Proveedores, keep
    ''' only SININVENT orders that have a cost center, and always filter by company. Rows are
    ''' ordered by company, branch, date and order.
    ''' </summary>
    Private Function EstableceSqlReporte(ByVal Parametros As List(Of SqlParameter)) As String
        Dim CadenaSql As String
        CadenaSql = ""

        CadenaSql = CadenaSql & " Select P.Fecha,       "
        CadenaSql = CadenaSql & " P.id_Empresa,         "
        CadenaSql = CadenaSql & " P.id_Sucursal,        "
        CadenaSql = CadenaSql & " P.Pedido,             "
        CadenaSql = CadenaSql & " P.Centrogastos,       "
        CadenaSql = CadenaSql & " P.Proveedor,          "
        CadenaSql = CadenaSql & " PR.Nombre As NomProveedor , "
        CadenaSql = CadenaSql & " P.Depto,              "
        CadenaSql = CadenaSql & " P.LimiteCompras,      "
        CadenaSql = CadenaSql & " P.Estatus,            "
        CadenaSql = CadenaSql & " P.Cantidad,           "
        CadenaSql = CadenaSql & " P.Observ1,            "
        CadenaSql = CadenaSql & " P.Observ2,            "
        CadenaSql = CadenaSql & " P.cantidad,           "
        ' These aliases are the names the builders read: SubTotal is P.costo, NomProveedor is the
        ' provider name, and Importe is costo plus impiva.
        CadenaSql = CadenaSql & " P.costo As SubTotal,  "
        CadenaSql = CadenaSql & " P.impiva,             "
        CadenaSql = CadenaSql & " (P.costo+P.impiva) As Importe         "
        CadenaSql = CadenaSql & " From Pedidos P,                       "
        CadenaSql = CadenaSql & " PedidosTienda PT, Proveedores PR      "
        CadenaSql = CadenaSql & " Where PT.pedido = P.pedido            "
        CadenaSql = CadenaSql & " And P.Proveedor = PR.Proveedor        "

        'Fecha de Compra
        CadenaSql = CadenaSql & " And Fecha  >= '" & Format(Me.DpFechaIni.Value, "yyyy/MM/dd") & "'"
        ' Both date bounds are inclusive. The picker values go into the text as yyyy/MM/dd
        ' literals rather than as parameters.
        CadenaSql = CadenaSql & " And Fecha  <= '" & Format(Me.DpFechaFin.Value, "yyyy/MM/dd") & "'"
        CadenaSql = CadenaSql & " And P.Tipo  = 'SININVENT'                                    "
        CadenaSql = CadenaSql & " And CentroGastos is not null                                  "
        If Trim(UCase(Me.CboEstatusConsulta.Text)) <> "TODAS" And Trim(UCase(Me.CboEstatusConsulta.Text)) <> "TODOS" And Len(Trim(UCase(Me.CboEstatusConsulta.Text))) >= 1 Then
            'Validamos El Estatus del Pedio CboEstatusConsulta
            CadenaSql = CadenaSql & " And P.Estatus = @Estatus"
            Parametros.Add(New SqlParameter("@Estatus", Trim(Me.CboEstatusConsulta.Text)))
        End If

        'Añadimos los parametros Faltantes ( Empresa, Sucursal, proveedor ,Comprador, Depto)
        CadenaSql = CadenaSql & " And P.id_Empresa = @Id_Empresa"
        ' The company filter is added unconditionally from NetVariables.Glb_Id_Empresa, so the
        ' report never spans companies.
        Parametros.Add(New SqlParameter("@Id_Empresa", Trim(NetVariables.Glb_Id_Empresa)))

        If Trim(UCase(Me.CboSucursalConsulta.Text)) <> "TODAS" And Trim(UCase(Me.CboSucursalConsulta.Text)) <> "TODOS" And Len(Trim(UCase(Me.CboSucursalConsulta.Text))) >= 1 Then
            'Validamos Sucursal
            CadenaSql = CadenaSql & " And P.Id_Sucursal = @Id_Sucursal"
            Parametros.Add(New SqlParameter("@Id_Sucursal", Trim(Me.CboSucursalConsulta.Text)))
        End If

        If Len(Trim(Me.txtProveedor.Text)) > 0 Then
            'Validamos Proveedor
            CadenaSql = CadenaSql & " And P.Proveedor = @Proveedor"
            Parametros.Add(New SqlParameter("@Proveedor", Trim(Me.txtProveedor.Text)))
        End If

        If Trim(UCase(Me.CboCompradorConsulta.Text)) <> "TODAS" And Trim(UCase(Me.CboCompradorConsulta.Text)) <> "TODOS" And Len(Trim(UCase(Me.CboCompradorConsulta.Text))) >= 1 Then
            'Validamos Comprador
            CadenaSql = CadenaSql & " And Id_Comprador = @Id_Comprador"
            Parametros.Add(New SqlParameter("@Id_Comprador", Trim(Me.CboCompradorConsulta.Text)))
        End If

        If Trim(UCase(Me.CboDepartamentoConsulta.Text)) <> "TODAS" And Trim(UCase(Me.CboDepartamentoConsulta.Text)) <> "TODOS" And Len(Trim(UCase(Me.CboDepartamentoConsulta.Text))) >= 1 Then
            'Validamos El Departamento
            CadenaSql = CadenaSql & " And P.Depto = @Depto"
            Parametros.Add(New SqlParameter("@Depto", Trim(Me.CboDepartamentoConsulta.Text)))
        End If

        ' The order by company, branch, date and order is the sequence in which rows reach the
        ' summary table.
        CadenaSql = CadenaSql & " Order By P.Id_empresa Asc, P.id_sucursal Asc, P.Fecha Asc, P.Pedido Asc   "

        EstableceSqlReporte = CadenaSql
    End Function

    ''' <summary>
    ''' Passes the department to the employee dialog. After the dialog closes, it copies the
    ''' employee globals into the id, name and account boxes. On Error Resume Next makes any failing
    ''' statement be skipped without a message.
    ''' </summary>
    Private Sub BtnBuscarEmpleado_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnBuscarEmpleado.Click
        On Error Resume Next
        frmSelEmpleado_ctatctb.txtDepto.Text = CmbDepartamento.Text
        frmSelEmpleado_ctatctb.ShowDialog()

        ' When Glb_Id_Empleado_Logueado is 0 the id box is cleared; otherwise it shows
        ' Glb_Id_Empleado.
        txt_Id_Empleado.Text = IIf(Glb_Id_Empleado_Logueado = 0, "", Glb_Id_Empleado)
        txtNomEmpleado.Text = Glb_Nombre_Empleado
        txtCtaCtbEmpleado.Text = Glb_Ctactb_Empleado
    End Sub

    ''' <summary>
    ''' Passes the department and order type to the concept dialog and, after it closes, copies the
    ''' chosen account and concept name back. Errors are skipped silently because of On Error Resume
    ''' Next.
    ''' </summary>
    Private Sub BtnBuscarConcepto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnBuscarConcepto.Click
        On Error Resume Next
        FrmSelCtaCtbConceptos.txtClaveDepto.Text = CmbDepartamento.Text
        FrmSelCtaCtbConceptos.txtTipoPedido.Text = Me.cmbTipoPedido.Text

        ' With chkSublibro checked, the employee id is sent to the dialog. If that id is blank,
        ' the dialog still opens only when Glb_Ctactb_Gastos holds a value. When the box is
        ' unchecked, an empty id is sent.
        If chkSublibro.Checked = True Then
            FrmSelCtaCtbConceptos.txt_Id_Empleado.Text = txt_Id_Empleado.Text
            If Len(Trim(txt_Id_Empleado.Text)) <= 0 Then
                If Len(Trim(Glb_Ctactb_Gastos)) <= 0 Then
                    MsgBox("Debes especificar el Empleado para Agrega un Concepto de Gastos ", MsgBoxStyle.Exclamation, "Informacion Incompleta")
                    Exit Sub
                End If
            End If
        Else
            FrmSelCtaCtbConceptos.txt_Id_Empleado.Text = ""
        End If

        FrmSelCtaCtbConceptos.ShowDialog()

        ' The fields change only when NumCuentaContable is non-blank after the dialog closes; a
        ' blank account leaves the current values as they were.
        If Trim(NumCuentaContable) <> "" Then
            TxtCtactb_Concepto.Text = NumCuentaContable
            txtConceptoDetalle.Text = NomConceptoDetalle

            TxtCtactb_Concepto.Focus()
        End If
    End Sub
End Class
