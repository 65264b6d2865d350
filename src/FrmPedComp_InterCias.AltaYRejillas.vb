' Loads and saves a purchase order on this form using the shared connection Glb_cnnServer.
' TraeGastos fills the expense boxes, and InsertaPedido packs form fields into a string array for
' PRO_SP_InsertaPedidosCompras. RellenaGridReferencias and RellenaGridArti fill the invoice table
' and the article grid, and Actualiza opens the selected order for update. Both grid fillers
' filter by TxtPedido, so that box must hold the order number first; InsertaPedido writes it on
' success. Each routine closes its reader before the next query, because a connection without MARS
' allows only one open reader.
Imports System.Data.SqlClient

Partial Public Class FrmPedComp_InterCias
    Inherits Form

    Private Sub TraeGastos(ByVal Pedido1 As String)
        Dim StrSql As String
        Dim cmd As SqlCommand
        Dim DataR As SqlDataReader

        ' Every matching row overwrites the same boxes, so with several expense rows the last one
        ' read is what stays on screen.
        StrSql = " Select * from pedidosgastos"
        StrSql = StrSql & " where  pedido     = @Pedido"
        cmd = New SqlCommand(StrSql, Glb_cnnServer)
        cmd.Parameters.AddWithValue("@Pedido", Trim(Pedido1))
        DataR = cmd.ExecuteReader

        If DataR.HasRows Then
            While DataR.Read
                ' A NULL column shows as 0. IIf evaluates both branches, which is harmless here
                ' because reading the column has no side effects.
                txtDTA.Text = IIf(IsDBNull(DataR.Item("DTA")) = True, 0, DataR.Item("DTA"))
                txtPREV.Text = IIf(IsDBNull(DataR.Item("PREV")) = True, 0, DataR.Item("PREV"))
                txtHONS.Text = IIf(IsDBNull(DataR.Item("HONS")) = True, 0, DataR.Item("HONS"))
                txtFLETE.Text = IIf(IsDBNull(DataR.Item("FLETE")) = True, 0, DataR.Item("FLETE"))
                txtCTAA.Text = IIf(IsDBNull(DataR.Item("CTAA")) = True, 0, DataR.Item("CTAA"))
                txtDSCN.Text = IIf(IsDBNull(DataR.Item("DSCN")) = True, 0, DataR.Item("DSCN"))
                txtMAOB.Text = IIf(IsDBNull(DataR.Item("MAOB")) = True, 0, DataR.Item("MAOB"))
                txtPaqueteria.Text = IIf(IsDBNull(DataR.Item("Paqueteria")) = True, 0, DataR.Item("Paqueteria"))
                txtIGI.Text = IIf(IsDBNull(DataR.Item("IGI")) = True, 0, DataR.Item("IGI"))
                txtSEG.Text = IIf(IsDBNull(DataR.Item("SEGUROS")) = True, 0, DataR.Item("SEGUROS"))
                txtOTGA.Text = IIf(IsDBNull(DataR.Item("OTGA")) = True, 0, DataR.Item("OTGA"))
                txtFleteVOR.Text = IIf(IsDBNull(DataR.Item("VOR")) = True, 0, DataR.Item("VOR"))
                txtTOTALGTOS.Text = IIf(IsDBNull(DataR.Item("TOTAL")) = True, 0, DataR.Item("TOTAL"))
                txtTotalPagoIntImp.Text = IIf(IsDBNull(DataR.Item("TotalPagoIntImp")) = True, 0, DataR.Item("TotalPagoIntImp"))
                txtTotalPagoProvFletes.Text = IIf(IsDBNull(DataR.Item("TotalPagoProvFletes")) = True, 0, DataR.Item("TotalPagoProvFletes"))
                ' Recomputes the derived total after each row's boxes are filled, so it always
                ' reflects the values just loaded.
                CalculaTotalGastos()
            End While
        Else
            ' With no expense row, every box is reset to 0 so figures from a previously shown
            ' order do not remain.
            txtDTA.Text = 0
            txtPREV.Text = 0
            txtHONS.Text = 0
            txtFLETE.Text = 0
            txtCTAA.Text = 0
            txtDSCN.Text = 0
            txtMAOB.Text = 0
            txtPaqueteria.Text = 0
            txtIGI.Text = 0
            txtSEG.Text = 0
            txtOTGA.Text = 0
            txtFleteVOR.Text = 0
            txtTOTALGTOS.Text = 0
            txtTotalPagoIntImp.Text = 0
            txtTotalPagoProvFletes.Text = 0
        End If
        DataR.Close()
    End Sub

    Private Function InsertaPedido() As Boolean
        '*********************************************************
        '*Funcion para insertar un pedido (encabezado y detalles)*
        '*********************************************************
        Dim Values() As String
        Dim Resultado() As String

        ' Any runtime error jumps to InsertError, which shows the message and leaves the function
        ' returning False.
        On Error GoTo InsertError
        InsertaPedido = False

        ' The global relation code is set even if the insert is later cancelled by a validation
        ' message: 3 for RESURTIDO, 1 otherwise.
        If Trim(CmbTipoPedido.Text.ToUpper) = "RESURTIDO" Then
            Glb_RelCliente = 3
        Else
            Glb_RelCliente = 1
        End If

        dFechaMovto = Pub_FechayHora_Str(DpFecha.Value, 0)

        ' ReDim gives slots 0 to 25, and only 0 to 22 are filled. The array index is the only key,
        ' so moving a value to another index changes what the procedure receives there.
        ReDim Values(25)
        Values(0) = Trim(Glb_Id_Empresa)
        Values(1) = Trim(CmbSucursal.Text)
        Values(2) = CmbTipoPedido.Text.Trim
        Values(3) = dFechaMovto
        Values(4) = cboProveedor.SelectedValue
        ' A blank client id is sent as "000000".
        Values(5) = IIf(TxtIdCliente.Text.Trim.Length = 0, "000000", TxtIdCliente.Text.Trim)
        Values(6) = CmbSolicitaPedido.SelectedValue
        Values(7) = Trim(CmbDepartamento.Text)
        Values(8) = Trim(Glb_Id_Empleado_Logueado)
        Values(9) = Trim(CmbConceptoGastos.Text)
        Values(10) = Trim(UCase(CmbTipoDocto.Text))
        Values(11) = Trim(TxtConcepto.Text)
        Values(12) = ""
        Values(13) = Trim(CmbMoneda.Text)
        ' A blank exchange rate becomes 1. Val reads the leading number, so "17.5" gives 17.5 and
        ' non-numeric text gives 0.
        Values(14) = Val(IIf(Len(Trim(txtTC.Text)) <= 0, 1, txtTC.Text))
        ' And does not short-circuit, so both the combo text and the group visibility are
        ' evaluated. A shop service is required only when both hold.
        If cboTipoRelCli.Text.Trim.ToUpper = "SERVICIO TALLER" And gpbUnico.Visible Then
            If ChkCreaArt.Checked = True Then
                Values(15) = 1
            Else
                Values(15) = 0
            End If
            If CboServicioTaller.Text.Trim.Length > 0 Then
                Values(16) = CboServicioTaller.SelectedValue
            Else
                ' Cancels before anything is written. The function still holds False, so the
                ' caller sees a failed insert.
                MsgBox("Ocurrio un Error al Agregar el Pedido no se ha especificado un Servicio de Taller ,La Transaccion se ha Cancelado por Completo", MsgBoxStyle.Critical, "Error Al Insertar Pedidos ")
                Me.Cursor = Cursors.Default
                Return InsertaPedido
            End If
        Else
            ' Outside the shop-service case the article-creation flag is 0 and the service slot
            ' gets a fixed filler.
            Values(15) = 0
            Values(16) = "XXXXXXXXXX"
        End If
        ' A quotation order must name the quotation; otherwise the insert is cancelled the same
        ' way. Other types send twelve zeros.
        If cboTipoRelCli.Text.Trim.ToUpper = "COTIZACION" Then
            If cboCotizacion.Text.Trim.Length > 0 Then
                Values(17) = cboCotizacion.SelectedValue
            Else
                MsgBox("Ocurrio un Error al Agregar el Pedido no se ha especificado la Cotizacion ,La Transaccion se ha Cancelado por Completo", MsgBoxStyle.Critical, "Error Al Insertar Pedidos ")
                Me.Cursor = Cursors.Default
                Return InsertaPedido
            End If
        Else
            Values(17) = "000000000000"
        End If
        Values(18) = Trim(txt_Pedimento.Text)
        Values(19) = Trim(txt_GUIA.Text)
        Values(20) = Trim(txt_Referencia.Text)

        Values(21) = Trim(CboTIpoArticulo.SelectedValue)
        Values(22) = Trim(CmbMonedaFact.Text)

        ReDim Resultado(4)
        Resultado = PRO_SP_InsertaPedidosCompras(Values)
        ' Element 2 is the status, where 0 means success. Element 0 is the new order number and
        ' element 1 the folio, which is also kept in AutoNumSuc.
        If Val(Resultado(2)) = 0 Then
            TxtPedido.Text = Resultado(0)
            TxtFolio.Text = Resultado(1)
            AutoNumSuc = Resultado(1)
            InsertaPedido = True
        Else
            MsgBox("El Pedido  no pudo darse de alta Correctamente, verifique informacion e intente nuevamente ", vbInformation, "Pedido De Compras")
            InsertaPedido = False
        End If

        ' Returns before the label so the success path does not run into the error handler.
        Return InsertaPedido
InsertError:
        ' Restores the cursor, since the error may have occurred after a caller set the wait
        ' cursor.
        Me.Cursor = Cursors.Default
        InsertaPedido = False
        MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error ( InsertaPedido )")
    End Function

    Private Sub RellenaGridReferencias()
        Dim StrSql As String
        Dim cmd As SqlCommand
        Dim DataR As SqlDataReader
        Dim Acumulador As Double = 0


        On Error GoTo RutErr
        StrSql = ""


        ' Unbinds the grid while its table is rebuilt; it is bound again once the rows are loaded.
        GridFacturas.DataSource = Nothing
        ' Coalesce turns NULL amounts into 0, so the running sum and the table columns never
        ' receive DBNull.
        StrSql = StrSql & " Select Pedido,Fecha,Factura,Coalesce(iva,0) iva ,Coalesce(Subtotal_Factura,0)Subtotal_Factura,Coalesce(Impuestos_Factura,0) Impuestos_Factura,Coalesce(Total_Factura ,0) Total_Factura ,Coalesce(Subtotal_Pedido,0) Subtotal_Pedido,Coalesce(Impuestos_Pedido,0) Impuestos_Pedido ,Coalesce(Total_Pedido,0) Total_Pedido,Coalesce(TC,0) TC From "
        StrSql = StrSql & " PedidosRelFact         "
        StrSql = StrSql & " Where id_empresa  = @IdEmpresa"
        StrSql = StrSql & " And Pedido        = @Pedido       "
        Me.Cursor = Cursors.WaitCursor
        cmd = New SqlCommand(StrSql, Glb_cnnServer)
        cmd.Parameters.AddWithValue("@IdEmpresa", Trim(Glb_Id_Empresa))
        cmd.Parameters.AddWithValue("@Pedido", Trim(TxtPedido.Text))
        DataR = cmd.ExecuteReader

        ' Clears rows from the previously shown order. The table itself is reused.
        dtRelacionPedidoFacturas.Rows.Clear()
        If DataR.HasRows Then
            While DataR.Read

                RowTemFact = dtRelacionPedidoFacturas.NewRow
                RowTemFact("Pedido") = DataR.Item("Pedido")
                ' A NULL date makes CDate fail, which sends control to RutErr with the grid left
                ' unbound.
                RowTemFact("Fecha") = Pub_Muestra_Fecha(CDate(DataR.Item("Fecha")), 1)
                RowTemFact("Factura") = DataR.Item("Factura")
                RowTemFact("iva") = DataR.Item("iva")
                RowTemFact("SubTotal_Factura") = DataR.Item("SubTotal_Factura")
                RowTemFact("Impuestos_Factura") = DataR.Item("Impuestos_Factura")
                RowTemFact("Total_Factura") = DataR.Item("Total_Factura")
                RowTemFact("SubTotal_Pedido") = DataR.Item("SubTotal_Pedido")
                RowTemFact("Impuestos_Pedido") = DataR.Item("Impuestos_Pedido")
                RowTemFact("Total_Pedido") = DataR.Item("Total_Pedido")
                RowTemFact("TC") = DataR.Item("TC")

                ' Sums the order-side totals; for example, rows of 1000 and 250.5 give 1250.5.
                Acumulador += DataR.Item("Total_Pedido")

                dtRelacionPedidoFacturas.Rows.Add(RowTemFact)

            End While
        End If
        DataR.Close()
        ' A digit count of -1 uses the regional default number of decimals.
        txtTotalesFacturas.Text = FormatNumber(Acumulador, -1, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
        GridFacturas.DataSource = dtRelacionPedidoFacturas
        ' Called after binding, so it works on the freshly loaded invoice rows.
        TotalesFacturas()
        Me.Cursor = Cursors.Default

        Exit Sub

RutErr:
        Me.Cursor = Cursors.Default
        ' The reader may still be Nothing if the error happened before ExecuteReader.
        If DataR IsNot Nothing Then DataR.Close()
        MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error (RellenaGridSuc)")
    End Sub

    Private Sub RellenaGridArti()
        Dim ColorFondo As Color
        Dim ColorLetra As Color
        Dim StrSql As String
        Dim cmd As SqlCommand
        Dim DataR As SqlDataReader
        Dim Acum_Costo As Double
        Dim Acumulador As Double
        Dim Suma As Double = 0
        Dim TotalGastosArticulo As Double = 0

        On Error GoTo RutError
        StrSql = ""

        StrSql = StrSql & " Select Renglon,   "
        StrSql = StrSql & " Pd.Articulo,      "
        StrSql = StrSql & " Pd.RecPed,        "
        ' Tracking id and status default to an empty string, so the Trim and UCase calls below
        ' never receive DBNull.
        StrSql = StrSql & " Coalesce(Pd.idRastreo,'') idRastreo,     "
        StrSql = StrSql & " Coalesce(Pd.estatusMercancia,'')estatusMercancia,     "

        StrSql = StrSql & " A.Nombre,         "
        StrSql = StrSql & " Id_Sucursal,Id_Sucursal1,     "
        StrSql = StrSql & " Costo,            "
        StrSql = StrSql & " ImpIva,           "
        StrSql = StrSql & " CostoNeto as Neto,"
        StrSql = StrSql & " Pedida,           "
        StrSql = StrSql & " Rechazada,           "
        StrSql = StrSql & " Recibida,           "
        StrSql = StrSql & " CantPendiente,           "
        ' Line amount including tax; for example, a net cost of 100, tax of 16 and 3 ordered give
        ' 348.
        StrSql = StrSql & " ((CostoNeto + ImpIva) * Pedida) As Importe,       "
        StrSql = StrSql & " Descto1           "
        StrSql = StrSql & " From PedidosDet PD  "

        ' The inner join hides detail lines whose article has no catalogue row.
        StrSql = StrSql & " Inner Join alm.Articulos A on PD.Articulo=A.Articulo "

        StrSql = StrSql & " Where "
        StrSql = StrSql & " Pd.id_empresa = @IdEmpresa  "
        StrSql = StrSql & " And Pedido     = @Pedido   "
        StrSql = StrSql & " Order By Renglon Asc              "
        Me.Cursor = Cursors.WaitCursor
        cmd = New SqlCommand(StrSql, Glb_cnnServer)
        cmd.Parameters.AddWithValue("@IdEmpresa", Trim(Glb_Id_Empresa))
        cmd.Parameters.AddWithValue("@Pedido", Trim(TxtPedido.Text))
        DataR = cmd.ExecuteReader

        GridArti.Rows.Clear()

        If DataR.HasRows Then
            While DataR.Read
                ' Values are positional, so their order must match the grid's column order.
                ' Quantities show 2 decimals and money amounts 4.
                GridArti.Rows.Add(Trim(DataR.Item("Renglon")), Trim(DataR.Item("idRastreo")), Trim(DataR.Item("RecPed")), Trim(DataR.Item("id_sucursal")), Trim(DataR.Item("id_sucursal1")), Trim(DataR.Item("Articulo")), Trim(DataR.Item("Nombre")), FormatNumber(DataR.Item("Pedida"), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FormatNumber(DataR.Item("Rechazada"), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FormatNumber(DataR.Item("Recibida"), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FormatNumber(DataR.Item("CantPendiente"), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), Trim(DataR.Item("estatusMercancia")), FormatNumber(DataR.Item("Costo"), 4, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FormatNumber(DataR.Item("impIva"), 4, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FormatNumber(DataR.Item("Neto"), 4, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FormatNumber(DataR.Item("Importe"), 4, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FormatNumber(DataR.Item("Descto1"), 4, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))
                Acumulador = Acumulador + CDec(DataR.Item("Importe"))
                ' Acum_Costo sums cost times quantity, and Suma sums net cost times quantity. For
                ' example, a cost of 90, net of 100 and 3 ordered add 270 and 300.
                Acum_Costo = Acum_Costo + CDec(DataR.Item("Costo")) * CDec(DataR.Item("Pedida"))
                Suma = Suma + CDec(DataR.Item("Neto")) * CDec(DataR.Item("Pedida"))
                ' With no Case Else, any other status keeps the colours from the previous row, or
                ' the default colour on the first row.
                Select Case Trim(UCase(DataR.Item("estatusMercancia")))
                    Case Is = "ACEPTADO"

                        ColorFondo = Color.White
                        ColorLetra = Color.DarkBlue
                    Case Is = "FALTA PRODUCTO"
                        ColorFondo = Color.Yellow
                        ColorLetra = Color.Maroon
                    Case Is = "CANCELA PROVEEDOR"
                        ColorFondo = Color.DarkGray
                        ColorLetra = Color.Maroon
                End Select

                ' The row just added is the last one, so Count - 1 addresses it.
                GridArti.Rows(GridArti.Rows.Count - 1).Cells("ColArticulo").Style.BackColor = ColorFondo
                GridArti.Rows(GridArti.Rows.Count - 1).Cells("ColArticulo").Style.ForeColor = ColorLetra
                GridArti.Rows(GridArti.Rows.Count - 1).Cells("ColDescripcion").Style.BackColor = ColorFondo
                GridArti.Rows(GridArti.Rows.Count - 1).Cells("ColDescripcion").Style.ForeColor = ColorLetra

            End While
        End If
        DataR.Close()
        DataR = Nothing

        Me.Cursor = Cursors.Default
        ' Totals row: the cost total goes in column 12 unformatted, and the line-amount total in
        ' column 15 with 4 decimals.
        GridArti.Rows.Add("", "", "", "", "", "", "", "", "", "", "", "", Acum_Costo, "", "", FormatNumber(Acumulador, 4, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))

        ' Expense share is net minus plain cost. With the example above, 300 - 270 gives 30.
        TotalGastosArticulo = Suma - Acum_Costo
        txtTotalCostoSinGastos.Text = FormatNumber(Acum_Costo, -1, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
        txtTotalCostoconGastos.Text = FormatNumber(Suma, -1, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
        txtTotalGastosArt.Text = FormatNumber(TotalGastosArticulo, -1, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)

        ' Highlights the totals row, which is the last row added.
        GridArti.Rows(GridArti.Rows.Count - 1).DefaultCellStyle.BackColor = Color.Yellow

        ' Runs after all totals are written, so it sees the final figures.
        TotalComprobacion()

        Exit Sub

RutError:
        cmd = Nothing
        If DataR IsNot Nothing Then DataR.Close()
        DataR = Nothing
        Me.Cursor = Cursors.Default
        MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error (RellenaGridArti)")
    End Sub

    Private Sub Actualiza()
        ' Guards against an empty list before reading the current cell.
        If Grid.Rows.Count < 1 Then
            MsgBox("Selecciona Una Celda Valida e Intenta de Nuevo La Funcion", MsgBoxStyle.Information, "Celda Invalida")
            Exit Sub
        End If

        ' Marks the form as being in update mode before the order is loaded.
        AccionPedidos = 6

        Pedido = Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColPedido").Value.ToString)
        TipoPedido = Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColTipo").Value.ToString)
        EstatusConfirmoPedido = Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells("ColAutorizado").Value.ToString)
        ' Remembers the selected cell's position alongside the order key.
        Fila = Grid.CurrentCell.RowIndex
        Columna = Grid.CurrentCell.ColumnIndex

        ' Loads the order into the form; False means it is no longer found, and the user is asked
        ' to refresh.
        If TraerDatosPedido(Trim(Pedido), Trim(TipoPedido)) = True Then

            ' Only orders whose confirmation column reads "SI" may be updated. Otherwise Reset
            ' clears what was just loaded.
            If Trim(EstatusConfirmoPedido) <> "SI" Then
                Call Reset()

                MsgBox("El Pedido Seleccionado : " & Pedido & " no presenta un estatus de confirmacion 'SI', no es posible actualizarlo", MsgBoxStyle.Critical, "Estatus Incorrecto")
                Exit Sub
            End If
            Me.Text = " ( Actualizar Pedido : " & Trim(TxtPedido.Text) & " )"
            ' Switches the form into update editing once the caption shows the order number.
            BtnActualiza()
        Else
            MsgBox("El Pedido : " & Trim(Pedido) & " no ha sido localizado, refresca los datos", MsgBoxStyle.Information, "Pedido de compra no Localizado")
        End If

    End Sub
End Class
