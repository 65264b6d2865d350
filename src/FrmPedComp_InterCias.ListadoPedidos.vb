' Lists the intercompany purchase orders of the current company in the form's grid. EstableceSql
' reads the filter controls and builds one T-SQL statement. RellenaGrid runs that statement on the
' connection from Glb_cnnServer, adds one grid row per order, and colours the rows and cells by
' status, authorisation, import flag, reception and logistics state. It then appends a totals row,
' fills the progress bar and shows the order count in the form title. The only shared state is the
' form's controls, which EstableceSql reads each time RellenaGrid calls it.
Imports System
Imports System.Xml
Imports System.IO
Imports System.Data.SqlClient
Imports Store = fenroLix.Consultas
Imports fenroLix.Conexiones
Imports fenroLix.NetVariables
Imports fenroLix.Tools
Imports fenroLix.modCreaPDF
Imports System.Web.UI.WebControls.Expressions
Imports System.Runtime.InteropServices.ComTypes
Imports System.Runtime.InteropServices
Partial Public Class FrmPedComp_InterCias
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds two copies of one SELECT over Pedidos joined to Proveedores: Sql2 for orders not in
    ''' CAPTURA and Sqlw for orders in CAPTURA. It joins them with UNION ALL inside a derived table
    ''' so one ORDER BY sorts the combined rows. Text typed into filters is embedded after doubling
    ''' single quotes.
    ''' </summary>
    Private Function EstableceSql() As String
        Dim Sql, Sqlw, Sql2, OrdenBy As String
        Sql = "" : Sqlw = "" : Sql2 = "" : Sql = "" : Sqlw = ""
        Sql2 += " Select    "
        Sql2 += " Pe.Fecha, "
        Sql2 += " Pe.Pedido,    "
        ' Takes one non-ELIMINADO logistics status for the order, or empty text when the order has
        ' none.
        Sql2 += " CoalEsce ((Select Top 1 Estatus From Prov.LogisticaPedidos L Where L.Pedido =Pe.Pedido And L.Estatus <>'ELIMINADO'),'') As Logistica, "
        ' Returns the highest case number for the order's ServicioTaller. Orders whose
        ' ServicioTaller is the literal 'XXXXXXXXXX', or that have no case, get 0.
        Sql2 += " CoalEsce ((Select Max( Caso) From Casos Where ServicioTaller = Pe.ServicioTaller And Pe.ServicioTaller <>'XXXXXXXXXX'),0) As Caso, "
        Sql2 += " Pe.id_empresa,    "
        ' FOR XML PATH('') concatenates every linked payment as ", forma-folio", and
        ' STUFF(...,1,2,'') removes the leading comma and space. For example, two payments give ",
        ' EF-10, TR-22", which becomes "EF-10, TR-22". Orders with no payments get empty text.
        Sql2 += " Coalesce((Select STUFF(( "
        Sql2 += " SELECT ', ' + S.formapago +'-'+ S.folio "
        Sql2 += " From solpago S"
        Sql2 += " INNER Join RelPedidoPagos R ON R.Movimiento =S.movimiento "
        Sql2 += " WHERE R.PEDIDO = Pe.Pedido "
        Sql2 += " FOR XML PATH ('')),"
        Sql2 += " 1,2,'')),'') RelPago, "
        Sql2 += " Pe.id_Sucursal,   "
        Sql2 += " coalesce(Pe.concepto_gasto,'') concepto_gasto ,               "
        Sql2 += " Pe.Depto,         "
        Sql2 += " Pe.Tipo,          "
        ' Only detail lines with Pedida > 0 count. For example, Pedida 10 and Recibida 4 gives
        ' PARCIAL, and 10 and 10 gives TOTAL. With no qualifying lines both sums are NULL, the
        ' comparisons are not true, and the result is SIN RECEPCION.
        Sql2 += " (Select Case When  Sum (Pedida) = Sum (Recibida) Then 'TOTAL'         "
        Sql2 += " When Sum(Pedida)<> Sum (Recibida) And Sum(Recibida) >0 Then 'PARCIAL' "
        Sql2 += " Else 'SIN RECEPCION' End "
        Sql2 += " From "
        Sql2 += " PedidosDet Where Pedido = Pe.Pedido and Pedida>0) As TipoRecepcion,"
        Sql2 += " Pe.Formato,       "
        Sql2 += " Pe.Proveedor,     "
        Sql2 += " PR.Nombre as NomProv, "
        Sql2 += " PR.RFC,           "
        Sql2 += " Coalesce(Pe.TempAccion,'') as Accion,Coalesce(Pe.TempAutorizado,'') as Autorizado, "
        Sql2 += " Pe.Confirmo,      "
        Sql2 += " Pe.id_comprador,  "
        Sql2 += " Pe.Solicita,      "
        Sql2 += " Pe.Observ1,       "
        Sql2 += " Pe.id_autorizacion,       "
        Sql2 += " Coalesce(Pe.Pedimento,'') as Pedimento,       "
        Sql2 += " Coalesce(Pe.GUIA,'') as GUIA,       "
        Sql2 += " Coalesce(Pe.Referencia,'') as Referencia,       "
        Sql2 += " Pe.Estatus,"
        Sql2 += " Pe.EstatusImp,"
        Sql2 += " Pe.Fum,"
        Sql2 += " Pe.id_Usuario,"
        Sql2 += " Pe.Articulos,"
        Sql2 += " Pe.Cantidad,"
        Sql2 += " Coalesce(Pe.Subtotal,0) as Subtotal,"
        Sql2 += " Coalesce(Pe.Impuestos,0) as Impuestos,"
        Sql2 += " Coalesce(Pe.Total,0) as Total,"
        Sql2 += " Coalesce(Pe.costo_sinGastos,0) as costo_sinGastos,"
        Sql2 += " Coalesce(Pe.costo_conGastos,0) as costo_conGastos,"
        Sql2 += " Coalesce(Pe.impivacostogastos,0) as impivacostogastos,"
        Sql2 += " Coalesce(Pe.Gastos,0) as Gastos ,"
        Sql2 += " Coalesce(Pe.impivaVOR,0) as impivaVOR,"
        Sql2 += " Coalesce(Pe.VOR,0) as VOR "
        Sql2 += " From Pedidos Pe "
        Sql2 += " Inner join Proveedores PR  on Pe.Id_Empresa= PR.Id_Empresa and Pe.Proveedor = PR.Proveedor "
        ' These conditions are in the common prefix, so both the CAPTURA and the non-CAPTURA
        ' halves inherit them.
        Sql2 += " Where  Pe.Id_Empresa= '" & Glb_Id_Empresa & "' and Pe.estatus <>'Eliminado' "
        Sql2 += " and Pe.Intercia =1"

        ' A non-blank free-text filter replaces every other filter, including the date range. It
        ' matches anywhere in ServicioTaller when that option is chosen, and otherwise anywhere in
        ' the order number.
        If TxtFiltro.Text.Trim().Length() > 0 Then
            If CboFiltrar.Text.Trim().ToUpper() = "SERVICIOTALLER" Then
                Sql2 = Sql2 & "  AND Pe.ServicioTaller like '%" & TxtFiltro.Text.Trim().Replace("'", "''") & "%'"
            Else
                Sql2 = Sql2 & "  AND Pe.Pedido like '%" & TxtFiltro.Text.Trim().Replace("'", "''") & "%'"
            End If

            ' Here Sqlw is an exact copy of the filtered query, so the two halves differ only in
            ' the status condition added below.
            Sqlw += Sql2
        Else
            Sql2 += " And Pe.Tipo  IN ('UNICO','RESURTIDO') "
            Sql2 += " And CentroGastos Is Not NULL          "
            If Trim(UCase(CboEstatusConsulta.Text)) <> "TODAS" And Trim(UCase(CboEstatusConsulta.Text)) <> "TODOS" And Len(Trim(UCase(CboEstatusConsulta.Text))) >= 1 Then
                Sql2 = Sql2 & " And Pe.estatus     = '" & Replace(Trim(CboEstatusConsulta.Text), "'", "''") & "'"
            End If
            If Trim(UCase(CboEstatusAutorizacionConsulta.Text)) <> "TODAS" And Trim(UCase(CboEstatusAutorizacionConsulta.Text)) <> "TODOS" And Len(Trim(UCase(CboEstatusAutorizacionConsulta.Text))) >= 1 Then
                Sql2 = Sql2 & " And Pe.Confirmo    = '" & Replace(Trim(CboEstatusAutorizacionConsulta.Text), "'", "''") & "'"
            End If
            Sql2 = Sql2 & " And Pe.id_empresa  = '" & Trim(Glb_Id_Empresa) & "'"
            If Trim(UCase(CboSucursalConsulta.Text)) <> "TODAS" And Trim(UCase(CboSucursalConsulta.Text)) <> "TODOS" And Len(Trim(UCase(CboSucursalConsulta.Text))) >= 1 Then
                Sql2 = Sql2 & " And Pe.Id_sucursal = '" & Replace(Trim(CboSucursalConsulta.Text), "'", "''") & "'"
            End If
            If Len(Trim(txtProveedorConsulta.Text)) > 0 Then
                Sql2 = Sql2 & " And Pe.Proveedor   = '" & Replace(Trim(txtProveedorConsulta.Text), "'", "''") & "'"
            End If
            If Trim(UCase(CboLimiteComprasConsulta.Text)) <> "TODAS" And Trim(UCase(CboLimiteComprasConsulta.Text)) <> "TODOS" And Len(UCase(CboLimiteComprasConsulta.Text)) >= 1 Then
                Sql2 = Sql2 & " And Pe.LimiteCompras = '" & Replace(Trim(CboLimiteComprasConsulta.Text), "'", "''") & "'"
            End If
            If txt_Id_ClienteConsulta.Text.Trim.Length() > 0 Then
                Sql2 = Sql2 & " And Pe.id_cliente= '" & Replace(Trim(txt_Id_ClienteConsulta.Text), "'", "''") & "'"
            End If
            If CboSolicitaPedidoConsulta.Items.Count > 0 Then
                ' A null SelectedValue converts to 0, so the requester filter is added only for a
                ' positive id.
                If Not CDbl(CboSolicitaPedidoConsulta.SelectedValue) = 0 And CDbl(CboSolicitaPedidoConsulta.SelectedValue) > 0 Then
                    Sql2 = Sql2 & " And Pe.Id_Solicita = '" & CboSolicitaPedidoConsulta.SelectedValue & "'"
                End If
            End If
            ' The copy is taken before the date bounds are appended. Orders in CAPTURA therefore
            ' appear whatever dates are selected.
            Sqlw += Sql2
            Sql2 += " And Fecha >= '" & Pub_FechayHora_Str(DpFechaIni.Value, 1) & "'"
            Sql2 += " And Fecha <= '" & Pub_FechayHora_Str(DpFechaFin.Value, 2) & "'"
        End If
        ' Both halves carry the same filters, and this status test makes them disjoint, so UNION
        ' ALL cannot return an order twice.
        Sql2 += " and Pe.estatus<>'CAPTURA'"
        Sqlw += " and Pe.estatus='CAPTURA'"
        OrdenBy = " Order By Id_Empresa, Id_sucursal, Fecha Desc "
        Sql = "Select * from (" & Sql2
        If Trim(UCase(CboEstatusConsulta.Text)) = "TODAS" Or Trim(UCase(CboEstatusConsulta.Text)) = "TODOS" Or Len(Trim(UCase(CboEstatusConsulta.Text))) >= 1 Then
            Sql += " UNION ALL " & Sqlw
        End If
        ' Wrapping the union as x lets the ORDER BY sort the combined rows. The UNION ALL is valid
        ' because both halves share Sql2's column list.
        Sql = Sql & " ) x " & OrdenBy

        Return Sql
    End Function
    ''' <summary>
    ''' Refills the grid from EstableceSql's query. It accumulates Cantidad, Subtotal, Impuestos and
    ''' Total for the final totals row. Errors go to ErrorRellenaGrid through On Error GoTo.
    ''' </summary>
    Private Sub RellenaGrid()
        On Error GoTo ErrorRellenaGrid
        Dim Cmd As SqlCommand
        Dim Dr As SqlDataReader
        Dim Cliente, obs As String

        Dim SumaCantidad As Decimal
        Dim SumaSubTotal As Decimal
        Dim SumaImpuestos As Decimal
        Dim SumaTotal As Decimal
        Dim Estatus As String

        obs = "" : Cliente = "" : SumaCantidad = 0 : SumaSubTotal = 0 : SumaImpuestos = 0 : SumaTotal = 0

        ' The SQL is rebuilt on every call, so the grid always reflects the filter controls as
        ' they are at that moment.
        Cmd = New SqlCommand(EstableceSql(), Glb_cnnServer())
        Dr = Cmd.ExecuteReader()

        Dim Partidas As Integer = 0
        Barra.Value = 0
        Cursor = Cursors.WaitCursor
        ' Clearing first makes each call replace the previous listing, including the old totals
        ' row.
        Grid.Rows.Clear()
        If Dr.HasRows Then
            While Dr.Read()
                ' Trim or CDec on a NULL column raises an error that jumps to ErrorRellenaGrid.
                ' The rows already added stay and no totals row is added.
                ' Values are positional and must follow the grid's column order. The totals row
                ' below depends on Cantidad at index 21 and on Subtotal, Impuestos and Total at 28
                ' to 30.
                Grid.Rows.Add(Trim(Dr("Accion")), Trim(Dr("Autorizado")), Trim(Dr("EstatusImp")), Trim(Dr("Logistica")), Trim(Dr("TipoRecepcion")), Trim(Dr("Pedido")), Trim(Dr("id_autorizacion")), Dr("Caso"), Trim(Dr("RelPago")), Trim(Dr("id_sucursal")), Trim(Dr("Depto")), Trim(Dr("concepto_gasto")), Format(Dr("fecha"), "dd/MM/yyyy"), Trim(Dr("Tipo")), Trim(Dr("Formato")), Trim(Dr("Estatus")), Trim(Dr("Proveedor")), Trim(Dr("Nomprov")), Trim(Replace(Dr("Rfc"), "-", "")), Trim(Dr("id_comprador")), FormatNumber(Dr("Articulos"), 2), FormatNumber(Dr("Cantidad"), 2),
                FormatNumber(Dr("costo_sinGastos"), 4), FormatNumber(Dr("Gastos"), 4), FormatNumber(Dr("costo_conGastos"), 4), FormatNumber(Dr("impivacostogastos"), 4), FormatNumber(Dr("VOR"), 4), FormatNumber(Dr("impivaVOR"), 4), FormatNumber(Dr("Subtotal"), 4), FormatNumber(Dr("Impuestos"), 4), FormatNumber(Dr("Total"), 4), Trim(Dr("Observ1")), Trim(Dr("Pedimento")), Trim(Dr("Guia")), Trim(Dr("Referencia")), Trim(Dr("Solicita")), Format(Dr("fum"), "dd/MM/yyyy HH:mm:ss"), Trim(Dr("Id_Usuario")))
                SumaCantidad += CDec(Dr("Cantidad"))
                SumaSubTotal += CDec(Dr("subtotal"))
                SumaImpuestos += CDec(Dr("Impuestos"))
                SumaTotal += CDec(Dr("Total"))


                ' Statuses are matched after trimming and upper-casing. CANCELADO and CANCPOS get
                ' a pink row, CAPTURA and ACTUALIZAD jump to their own blocks, and any other
                ' status keeps the default style. All cases then continue at ControlEstatus.
                Estatus = Trim(UCase(Dr("Estatus")))
                Select Case Estatus
                    Case "CANCELADO", "CANCPOS"
                        Grid.Rows(Grid.Rows.Count - 1).DefaultCellStyle.BackColor = Color.LightPink
                    Case "CAPTURA"
                        GoTo Captura
                    Case "ACTUALIZAD"
                        GoTo Actualizado
                End Select
                GoTo ControlEstatus
Captura:
                Grid.Rows(Grid.Rows.Count - 1).DefaultCellStyle.BackColor = Color.LightGray
                Grid.Rows(Grid.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.DarkBlue
                'Pinto la columna de acuerdo a la autorizacion si es que se realizo
                Select Case UCase(Trim(Dr("Autorizado")))
                    Case "SI"
                        Grid.Rows(Grid.Rows.Count - 1).Cells("ColPedido").Style.BackColor = Color.LightGreen
                        Grid.Rows(Grid.Rows.Count - 1).Cells("ColPedido").Style.ForeColor = Color.DarkBlue
                    Case "NO"
                        Grid.Rows(Grid.Rows.Count - 1).Cells("ColPedido").Style.BackColor = Color.Salmon
                        Grid.Rows(Grid.Rows.Count - 1).Cells("ColPedido").Style.ForeColor = Color.Maroon
                    Case Else
                        Grid.Rows(Grid.Rows.Count - 1).Cells("ColPedido").Style.BackColor = Color.LightGray
                        Grid.Rows(Grid.Rows.Count - 1).Cells("ColPedido").Style.ForeColor = Color.DarkBlue
                End Select
                ' The trimmed text is converted to a number for this comparison. A positive
                ' authorisation id turns the whole row yellow, replacing the grey set above but
                ' not the ColPedido cell style. Non-numeric text raises an error that ends the
                ' load.
                If UCase(Trim(Dr("Id_Autorizacion"))) > 0 Then
                    Grid.Rows(Grid.Rows.Count - 1).DefaultCellStyle.BackColor = Color.Yellow
                    Grid.Rows(Grid.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.DarkBlue
                End If


                GoTo ControlEstatus
Actualizado:
                Grid.Rows(Grid.Rows.Count - 1).DefaultCellStyle.BackColor = Color.White
                Grid.Rows(Grid.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.DarkBlue
ControlEstatus:
                'pinta la imagen Estatus de Importacion
                If UCase(Trim(Dr("EstatusImp"))) = "SI" Then
                    Grid.Rows(Grid.Rows.Count - 1).Cells("ColEstatusImp").Style.BackColor = Color.Red
                    Grid.Rows(Grid.Rows.Count - 1).Cells("ColEstatusImp").Style.ForeColor = Color.Red
                Else
                    Grid.Rows(Grid.Rows.Count - 1).Cells("ColEstatusImp").Style.BackColor = Color.LightYellow
                    Grid.Rows(Grid.Rows.Count - 1).Cells("ColEstatusImp").Style.ForeColor = Color.LightYellow
                End If

                'Pinta la recepcion
                If UCase(Trim(Dr("TipoRecepcion"))) = "TOTAL" Then
                    Grid.Rows(Grid.Rows.Count - 1).Cells("ColTipoRecepcion").Style.BackColor = Color.White
                    Grid.Rows(Grid.Rows.Count - 1).Cells("ColTipoRecepcion").Style.ForeColor = Color.Black
                ElseIf UCase(Trim(Dr("TipoRecepcion"))) = "PARCIAL" Then
                    Grid.Rows(Grid.Rows.Count - 1).Cells("ColTipoRecepcion").Style.BackColor = Color.LightGreen
                    Grid.Rows(Grid.Rows.Count - 1).Cells("ColTipoRecepcion").Style.ForeColor = Color.Black
                Else
                    Grid.Rows(Grid.Rows.Count - 1).Cells("ColTipoRecepcion").Style.BackColor = Color.LightYellow
                    Grid.Rows(Grid.Rows.Count - 1).Cells("ColTipoRecepcion").Style.ForeColor = Color.Black
                End If
                Dim ColorLogistica As String

                'COLOR LOGISTICA
                Select Case UCase(Trim(Dr("Logistica")))
                    Case "COLOCADO"
                        ColorLogistica = "#267fbf"
                    Case "LIBERADO"
                        ColorLogistica = "#29a04d"
                    Case "EMBARQUE"
                        ColorLogistica = "#e0c96d"
                    Case "RECIBIDO"
                        ColorLogistica = "#086db6"
                    Case Else
                        ColorLogistica = "#635b5b"
                End Select

                Grid.Rows(Grid.Rows.Count - 1).Cells("ColLogistica").Style.ForeColor = ColorTranslator.FromHtml(ColorLogistica)
                Partidas += 1
                ' Maximum is raised to the new count before Value is incremented. Value therefore
                ' goes from Partidas-1 to Partidas and never exceeds Maximum.
                Barra.Maximum = Partidas
                Barra.Value += +1
            End While
        End If
        Barra.Value = Barra.Maximum
        ' The totals row must match the data row layout. It has 31 cells, with the quantity sum at
        ' index 21 and the Subtotal, Impuestos and Total sums at 28 to 30. With no matching orders
        ' it is still added, with zero sums.
        Grid.Rows.Add("", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", FormatNumber(SumaCantidad, 2), "", "", "", "", "", "", FormatNumber(SumaSubTotal, 4), FormatNumber(SumaImpuestos, 4), FormatNumber(SumaTotal, 4))
        Grid.Rows(Grid.Rows.Count() - 1).DefaultCellStyle.BackColor = Color.LightCyan
        ' Partidas counts only data rows, so the totals row is not included in the title.
        Text = My.Application.Info.ProductName & " (" & CStr(Partidas) & ") Pedidos De Compra Encontrados "
        Cursor = Cursors.Default

        Dr.Close()
        Dr = Nothing
        Exit Sub
' The handler closes the reader, restores the cursor and fills the bar before showing the error.
' Rows already loaded stay in the grid.
ErrorRellenaGrid:
        If Dr IsNot Nothing Then Dr.Close()
        Dr = Nothing
        Cursor = Cursors.Default
        Barra.Value = Barra.Maximum
        MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error ( RellenaGrid )")
    End Sub
End Class
