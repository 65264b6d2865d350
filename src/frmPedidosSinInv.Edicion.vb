' Runs the capture and editing side of the form for orders without inventory. The index tab lists
' orders by filters in Grid. The edit tab loads one order's header, detail lines and taxes into
' the controls and into dtDetallePedido and dtImpuestos. Saving goes through the PRO_SP_ helpers
' (insert, cancel, update) or through direct SQL in one transaction (modify). AccionPedidosSinInv,
' set by the command buttons, decides what CmdAceptar_Click does. Pedido, Fila, EstatusPedido and
' RecalcularTotales are filled by earlier steps and read by later ones, so the order of calls
' matters.
Imports System.Data.SqlClient

Partial Public Class frmPedidosSinInv
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Looks up one order by number and type, fills the header controls, and loads the detail and
    ''' tax grids for it. Returns True when the query finds at least one row. If several rows match,
    ''' each later row overwrites the controls and reloads both grids, so the last row wins.
    ''' </summary>
    Private Function TraerDatosPedido(Pedido1 As String, Tipo As String) As Boolean
        On Error GoTo L0
        TraerDatosPedido = False

        Dim Sql As String = ""

        Sql = " Select        "
        Sql = Sql & " P.id_empresa,   "
        Sql = Sql & " P.id_sucursal, S.Id_sucursal as Id_Suc, "
        Sql = Sql & " Coalesce(P.concepto_gasto,'') concepto_gasto,"
        Sql = Sql & " Pedido,       "
        Sql = Sql & " Tipo,         "
        Sql = Sql & " Fecha,        "
        Sql = Sql & " proveedor,    "
        Sql = Sql & " id_Cliente,   "
        Sql = Sql & " Solicita,     "
        Sql = Sql & " depto,        "
        Sql = Sql & " P.Estatus,      "
        Sql = Sql & " id_comprador, "
        Sql = Sql & " observ1,      "
        Sql = Sql & " observ2,      "
        Sql = Sql & " formato,      "
        Sql = Sql & " moneda,       "
        Sql = Sql & " autonumsuc,   "
        Sql = Sql & " P.fum,          "
        Sql = Sql & " P.id_usuario,   "
        Sql = Sql & " EstatusImp,   "
        Sql = Sql & " centrogastos, "
        Sql = Sql & " Articulos,    "
        Sql = Sql & " RecArticulos, "
        Sql = Sql & " Cantidad,     "
        Sql = Sql & " RecCantidad,  "
        Sql = Sql & " Subtotal,         "
        Sql = Sql & " Total,"
        Sql = Sql & " RecNeto,      "
        Sql = Sql & " RecCosto,     "
        Sql = Sql & " PedidoCombustible      "
        ' The left join keeps the order even when Gob_Rel_DirEmpSuc has no matching branch; Id_Suc
        ' is the branch value taken from that relation table and shown in cboSuc.
        Sql = Sql & " From Pedidos P Left join Gob_Rel_DirEmpSuc S on P.Id_Sucursal= S.id_sucursal and P.Id_Empresa=S.Id_Empresa "
        Sql = Sql & " Where Pedido = @Pedido"
        Sql = Sql & " And Tipo     = @Tipo"

        Dim cmd As New SqlCommand(Sql, Glb_cnnServer)
        ' The number is trimmed before matching, and a Nothing type is sent as an empty string so
        ' the parameter always has a value.
        cmd.Parameters.AddWithValue("@Pedido", Trim(Pedido1))
        cmd.Parameters.AddWithValue("@Tipo", If(Tipo, ""))
        Dim dr As SqlDataReader
        dr = cmd.ExecuteReader
        Dim i As Int32 = 0
        If dr.HasRows Then
            ' Detached so that writing TxtCodProveedor.Text below does not run
            ' TxtCodProveedor_TextChanged; the supplier name is filled explicitly a few lines
            ' later instead, and the handler is attached again after the loop.
            RemoveHandler TxtCodProveedor.TextChanged, AddressOf TxtCodProveedor_TextChanged
            Do While dr.Read
                i = i + 1
                ' Only the date part is kept.
                DpFecha.Value = CDate(dr("Fecha")).Date
                ' Glb_Id_Empresa is global, and RellenaGridArti filters its detail query by it, so
                ' it must be set before the grids are loaded.
                Glb_Id_Empresa = Trim(dr("id_empresa"))
                cboSuc.Text = dr("Id_Suc")
                CmbDepartamento.SelectedText = Trim(dr("Depto"))
                CmbDepartamento.Text = Trim(dr("Depto"))
                cmbTipoPedido.Text = Trim(Tipo)
                ' RellenaGridArti and RellenaGridImpuestos both read the order number from
                ' TxtPedido, so this assignment has to come before those calls.
                TxtPedido.Text = Trim(dr("Pedido"))
                DpFecha.Value = DpFecha.Value.Date
                TxtCodProveedor.Text = Trim(dr("Proveedor"))

                ' The name lookup uses the supplier type chosen in CboTipoProvAcr, not the one in
                ' the consultation filter.
                TxtNomProveedor.Text = TraeProveedor(Trim(dr("Proveedor")), "", Trim(CboTipoProvAcr.Text))

                CmbMoneda.Text = Trim(dr("Moneda"))
                TxtEstatus.Text = Trim(dr("Estatus"))
                TxtConcepto.Text = Trim(dr("Observ1"))
                TxtRenglones.Text = FormatNumber(dr("cantidad"), 2)

                ' A null total reads as an empty string through ToString, so the box stays blank.
                ' Otherwise it shows two decimals; for example 1234.5 shows as 1,234.50 under a
                ' culture that groups with commas.
                TxtTotal.Text = If(dr("Total").ToString.Length = 0, "", FormatNumber(dr("Total"), 2))
                TxtSubtotal.Text = FormatNumber(dr("Subtotal"), 2)

                ' CmdModificar_Click compares this value with "Captura" to decide whether editing
                ' needs supervisor permission.
                EstatusPedido = Trim(dr("Estatus"))

                ' The fuel-order flag chooses the totals routine used by both grid loaders. True
                ' sends them to TotalesDetalleGasolina; any other value sends them to
                ' TotalesDetalle.
                If Trim(dr("PedidoCombustible")) = True Then
                    RecalcularTotales = False
                Else
                    RecalcularTotales = True
                End If

                ' Detail lines load before taxes, so the totals run inside RellenaGridImpuestos
                ' sees both tables filled.
                RellenaGridArti()
                RellenaGridImpuestos()
            Loop
            AddHandler TxtCodProveedor.TextChanged, AddressOf TxtCodProveedor_TextChanged
            TraerDatosPedido = True
        Else
            TraerDatosPedido = False
        End If
        dr.Close()
        dr = Nothing
        ' Runs after the reader is closed, on both the found and the not-found paths, but not when
        ' an error jumps to L0.
        ConsultarXMLPedido()
        Exit Function
L0:
        ' On error the function returns False and shows the message. Fields filled before the
        ' failure keep their values; the reader is closed and the supplier handler is attached
        ' again (once).
        If dr IsNot Nothing Then dr.Close()
        dr = Nothing
        RemoveHandler TxtCodProveedor.TextChanged, AddressOf TxtCodProveedor_TextChanged
        AddHandler TxtCodProveedor.TextChanged, AddressOf TxtCodProveedor_TextChanged
        TraerDatosPedido = False
        MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error (TraerDatosPedido)")
    End Function
    ''' <summary>
    ''' Creates a new order header through PRO_SP_InsertaPedidosCompras from the values on screen.
    ''' On success it stores the returned order number in Pedido and TxtPedido and returns True; any
    ''' other result or exception shows a message and returns False.
    ''' </summary>
    Private Function InsertaPedidoSinInv() As Boolean
        Try
            ' The date is kept in the dpFechaMovto field as well as being placed in the parameter
            ' array below.
            dpFechaMovto = Pub_FechayHora_Str(Me.DpFecha.Value, 0)

            ' The values are passed by position, so adding or removing an element shifts every
            ' value after it. Numeric elements such as 0 and 1 are stored as their string forms,
            ' because the array holds strings.
            Dim RowParametro() As String = {
                Trim(Glb_Id_Empresa),
                Trim(cboSuc.Text),
                Me.cmbTipoPedido.Text.Trim,
                Me.dpFechaMovto,
                Trim(Me.TxtCodProveedor.Text),
                "000000",
                0,
                "GENERAL",
                Glb_Id_Usuario,
                "",
                "ORDEN",
                Trim(TxtConcepto.Text),
                "",
                Trim(CmbMoneda.Text),
                1,
                0,
                "XXXXXXXXXX",
                "000000000000",
                "",
                "",
                "",
                "",
                "",
                Nothing,
                Nothing,
                Nothing}

            Dim mistrArr(4) As String

            mistrArr = PRO_SP_InsertaPedidosCompras(RowParametro)

            ' The result is read by position: element 2 holds the status, where 0 means success,
            ' and element 0 holds the new order number.
            If Val(mistrArr(2)) = 0 Then
                Pedido = mistrArr(0)
                TxtPedido.Text = mistrArr(0)
                InsertaPedidoSinInv = True
            Else
                MsgBox("El Pedido  no pudo actualizarse Correctamente, verifique informacion e intente nuevamente ", MsgBoxStyle.Information, "Pedido De Compras") : InsertaPedidoSinInv = False
            End If

        Catch ex As Exception
            InsertaPedidoSinInv = False
            ' Err.Description carries the message of the caught exception, because Visual Basic
            ' fills the Err object when a Catch block runs.
            MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error ( InsertaPedidoSinInv )")
        End Try

    End Function
    ''' <summary>
    ''' Switches the form to modify mode for the grid's current row. An order that is not in
    ''' "Captura" status, or is already authorized, can only be edited after a supervisor grants the
    ''' MODIFICA_PEDSININV permission.
    ''' </summary>
    Private Sub CmdModificar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdModificar.Click

        If Grid.Rows.Count < 1 Then
            MsgBox("Selecciona una celda valida e intenta de nuevo la funcion", MsgBoxStyle.Information, "Celda Invalida") : Exit Sub
        End If

        AccionPedidosSinInv = 2
        ' Order, type and authorization are read from the current row. Fila and Columna are kept
        ' so that the cancel branch and BtnActualiza can later update this same row in place. On
        ' the light-cyan totals row these cells are empty, so the lookup runs with an empty order
        ' number.
        Pedido = Trim(Grid.Rows.Item(Grid.CurrentCell.RowIndex).Cells("ColPedido").Value.ToString)
        TipoPedido = Trim(Grid.Rows.Item(Grid.CurrentCell.RowIndex).Cells("ColTipo").Value.ToString)
        EstatusConfirmoPedido = Trim(Grid.Rows.Item(Grid.CurrentCell.RowIndex).Cells("ColAutorizado").Value.ToString)
        Fila = Grid.CurrentCell.RowIndex
        Columna = Grid.CurrentCell.ColumnIndex

        ' Cont stays 1 when the order can be edited freely; either failed check sets it to 0,
        ' which requires supervisor approval.
        Dim Cont As Int32 = 1

        ' The order is loaded before the status checks, because EstatusPedido is only set by
        ' TraerDatosPedido.
        If TraerDatosPedido(Pedido, TipoPedido) = True Then
            If Trim(EstatusPedido) <> "Captura" Then
                MsgBox("El pedido seleccionado : " & Pedido & " no presenta un estatus de captura, no es posible modificarlo", MsgBoxStyle.Critical, "Estatus Incorrecto") : Cont = 0
            End If

            If Trim(EstatusConfirmoPedido) = "SI" Then
                MsgBox("El Pedido Seleccionado : " & Pedido & " Ya Fue Autorizado, no es Posible Modificarlo", MsgBoxStyle.Critical, "Estatus Incorrecto") : Cont = 0
            End If

            If Cont = 0 Then
                ' The permission key is handed to the supervisor dialog through its text box. The
                ' Supervisor value is read only after ShowDialog returns.
                frmSupervisor.txtPermisoAutorizacion.Text = "MODIFICA_PEDSININV"
                frmSupervisor.ShowDialog()
                If Supervisor <> "SI" Then

                    MsgBox("No tienes permiso de realizar esta operacion en el sistema NetVOficina " & Chr(13) & "( Modificaion de pedidos sin inventariae ya autorizados ) ",
                            MsgBoxStyle.Critical, "Permiso Denegado De Modificacion")
                    Reset()
                    Exit Sub
                Else
                    ' Set back to "NO" so the next protected action asks for approval again.
                    Supervisor = "NO"
                End If
            End If

            ' Enables the detail and payment panels and the tax group, then moves to the edit tab
            ' and shows the order number in the title.
            Me.pnl_conceptos_general.Enabled = True
            Me.gpb_pago.Enabled = True
            gpImpuestos(True)
            ActivaControles("MODIFICAR")
            SSTab.SelectedTab = TabPedidos
            ActivaOpciones()
            DesActivaAcciones()
            OcultaColumnas()
            Text = My.Application.Info.ProductName & "( Modificar Pedido : " & Pedido & " )"
        Else
            MsgBox("El pedido : " & Trim(Pedido) & " no ha sido localizado, refresca los datos", MsgBoxStyle.Critical, "Pedido no Localizado")
        End If

    End Sub
    Private Sub cmdBuscaProvConsulta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBuscaProvConsulta.Click
        ' With Resume Next, a failing step is skipped and the remaining steps still run; for
        ' example, a failed name lookup leaves the previous name in place.
        On Error Resume Next
        frmSelProveedor.CboTipo.Text = CboTipoProv.Text
        frmSelProveedor.ShowDialog()
        ' Glb_Proveedor is read after the selector dialog closes, so it carries whatever supplier
        ' code the dialog left there.
        txtProveedor.Text = Glb_Proveedor
        txtProveedorConsulta.Text = " " & TraeProveedor(Trim(txtProveedor.Text), "", Trim(CboTipoProv.Text))
        txtProveedor.Text = Glb_Proveedor
        CmdRefrescar.Focus()
    End Sub
    ''' <summary>
    ''' Carries out the pending action held in AccionPedidosSinInv: 1 creates, 2 saves changes, 3
    ''' returns to the index, 5 cancels the order, and 6 runs BtnActualiza.
    ''' </summary>
    Private Sub CmdAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdAceptar.Click
        RefrescaEstatusPedidoNew = False
        If AccionPedidosSinInv = 1 Then
            ' Required-field checks run for new orders only. Or evaluates both sides, so the
            ' existence lookup runs even for an empty value; either an empty value or a count of
            ' zero stops the save.
            If Len(Glb_Id_Empresa) <= 0 Or ExisteEmpresa(Trim(Glb_Id_Empresa)) <= 0 Then
                MsgBox("La Empresa Es obligatoria Para Realizar el Pedido, Verifica que Exista La Empresa Seleccionada", MsgBoxStyle.Information, "Empresa Incorrecta") : Exit Sub
            End If

            If Len(cboSuc.Text) <= 0 Or ExisteSucursal(Trim(Glb_Id_Empresa), Trim(cboSuc.Text)) <= 0 Then
                MsgBox("La Sucursal es obligatoria Para Realizar el pedido, verifica sucursal " & Pedido, MsgBoxStyle.Information, "Sucursal Incorrecta") : Exit Sub
            End If

            If Len(Trim(TxtCodProveedor.Text)) <= 0 Or ExisteProveedor(Trim(TxtCodProveedor.Text)) <= 0 Then
                MsgBox("El proveedor Especificado no existe en la base de datos para Realizar el Pedido, Verifica Proveedor " & Pedido, MsgBoxStyle.Information, "Proveedor Incorrecto") : Exit Sub
            End If

            If ExisteDeptoCompra(Trim(CmbDepartamento.Text)) <= 0 Then
                MsgBox("El Departamento Especificado no existe en la base de datos para Realizar el Pedido, Verifica Departamento " & Pedido, MsgBoxStyle.Information, "Departamento Incorrecto") : Exit Sub
            End If
        End If

        Select Case AccionPedidosSinInv
            Case 1
                ' A failed insert has already shown its own message, so the method just stops.
                If InsertaPedidoSinInv() = False Then Exit Sub
                ' After a successful insert the form stays open in modify mode, so the next
                ' Aceptar saves the header, detail lines and taxes through ModificaPedidoSinInv.
                AccionPedidosSinInv = 2
                TxtPedido.Text = Trim(Pedido)
                MsgBox("El pedido de compra : " & Trim(Pedido) & " fue creado correctamente " & Pedido, MsgBoxStyle.Information, "Pedido : " & Trim(Pedido) & " creado correctamente")
                Me.Cursor = Cursors.Default
                ' The detail branch defaults to the header's branch before the detail panels are
                ' enabled for capture.
                cboSucDet.Text = cboSuc.Text
                Me.pnl_conceptos_general.Enabled = True
                Me.gpb_pago.Enabled = True
                gpImpuestos(True)
                cmbTipoPedido.Enabled = False
            Case 2
                If MsgBox("Deseas modificar el pedido: " & Trim(TxtPedido.Text) & " ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Confirmar modificacion de pedido") = MsgBoxResult.No Then Exit Sub
                ' Company, branch and order number come from the screen; ModificaPedidoSinInv
                ' rolls back everything if no header matches all three.
                If ModificaPedidoSinInv(Trim(Glb_Id_Empresa), Trim(cboSuc.Text), Trim(TxtPedido.Text)) = False Then Exit Sub
                MsgBox("El pedido: " & Trim(Pedido) & ", de la empresa : " & Trim(Glb_Id_Empresa) & " ha sido modificado ", MsgBoxStyle.Information, "Pedido ")

                ' After saving, the form returns to the index tab and reloads the list, so the
                ' edited order shows its new values.
                Reset() : ActivaAcciones() : DesActivaOpciones() : DesActivaControles()
                SSTab.SelectedTab = TabIndice : RellenaGrid()
                cmbTipoPedido.Enabled = False
            Case 3
                Reset()
                SSTab.SelectedTab = TabIndice
                ActivaAcciones()
                DesActivaOpciones()
                DesActivaControles()
                cmbTipoPedido.Enabled = False
            Case 5
                Dim Mistrarr(4) As String

                ' The branch passed here is the Sucursal field, not the cboSuc combo.
                Mistrarr = PRO_SP_CancelaPedidosCompras(Trim(Glb_Id_Empresa), Trim(Sucursal), Trim(Pedido))

                ' Element 0 holds the status, where 0 means cancelled, and element 1 holds the
                ' message shown when the cancellation is refused.
                If Val(Mistrarr(0)) = 0 Then
                    MsgBox("El Pedido de Compra : " & Trim(Pedido) & " Ha Sido Cancelado", MsgBoxStyle.Information, "Pedido Cancelado")
                    ' Only the stored row Fila is updated, instead of reloading the grid; pink is
                    ' the same colour RellenaGrid gives to "CANCELADO" rows.
                    Grid.Rows.Item(Fila).Cells("ColEstatus").Value = If(EstatusPedidoNew, "")
                    Grid.Rows.Item(Fila).DefaultCellStyle.BackColor = Color.LightPink
                    ' Pedido is cleared, so no later action runs against the cancelled order by
                    ' mistake.
                    Pedido = ""
                Else
                    MsgBox(Mistrarr(1), MsgBoxStyle.Information, "Pedido De Compras")
                End If
            Case 6
                BtnActualiza()
        End Select
    End Sub

    ''' <summary>
    ''' Asks for confirmation, runs PRO_SP_ActualizaPedidosComprasSinInv for the order on screen,
    ''' and on success returns to the index and marks the grid row as updated without reloading.
    ''' </summary>
    Private Sub BtnActualiza()
        If MsgBox("Deseas actualizar el pedido de compra  : " & Trim(TxtPedido.Text), MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Actualizar Pedido") = MsgBoxResult.No Then Exit Sub

        If PRO_SP_ActualizaPedidosComprasSinInv(Glb_Id_Empresa, cboSuc.Text, Trim(TxtPedido.Text)) = False Then Exit Sub

        MsgBox("El pedido de compra se actualizo satisfactoriamente ", MsgBoxStyle.Information, "Pedido de compra actualizado")

        ' The status is written ten letters long so that it matches the "ACTUALIZAD" case in
        ' RellenaGrid, which also paints such rows white.
        EstatusPedidoNew = "Actualizad"
        FormatoPedidoNew = "ORDEN"
        Reset()
        SSTab.SelectedTab = TabIndice
        DesActivaControles()
        ActivaAcciones()
        DesActivaOpciones()
        ' RellenaGrid writes "Actualizar" into the action cell only for orders in capture status,
        ' so the text is cleared once the order has been updated.
        Grid.Rows.Item(Grid.CurrentCell.RowIndex).Cells("ColAccion").Value = ""
        Grid.Rows.Item(Fila).Cells("ColEstatus").Value = If(EstatusPedidoNew, "")
        Grid.Rows.Item(Fila).Cells("ColTipoDocto").Value = If(FormatoPedidoNew, "")

        Grid.Rows.Item(Fila).DefaultCellStyle.BackColor = Color.White
    End Sub
    ''' <summary>
    ''' Loads the detail lines of the order in TxtPedido for the company in Glb_Id_Empresa into
    ''' dtDetallePedido, in line-number order, recomputes the totals, and binds the table to
    ''' GridArti.
    ''' </summary>
    Private Sub RellenaGridArti()
        On Error GoTo L0
        Dim Sql As String = ""

        Sql = "  Select Pedido,Renglon, Concepto,coalesce(ctactb_concepto,'')as ctactb_concepto,"
        Sql = Sql & " Id_Sucursal as Sucursal,Coalesce(Depto,'') as Depto,"
        Sql = Sql & " Costo as importe ,CostoNeto as Subtotal,  Coalesce(impuestos ,0) as Impuestos,"
        Sql = Sql & " Coalesce(retenciones,0) as Retenciones, "
        Sql = Sql & " Coalesce(Sublibro,'') as Sublibro,Coalesce(ctactb_Sublibro,'') as ctactb_Sublibro,"
        Sql = Sql & " Coalesce(Nombre_Sublibro,'') Nombre_Sublibro,Aplica_Imp,Aplica_Ret "
        Sql = Sql & " From PedidoServicios  "
        Sql = Sql & " Where id_empresa = @Id_Empresa"
        Sql = Sql & " And Pedido = @Pedido       "
        Sql = Sql & " Order By Renglon Asc"

        Me.Cursor = Cursors.WaitCursor
        Dim cmd As New SqlCommand(Sql, Glb_cnnServer)
        cmd.Parameters.AddWithValue("@Id_Empresa", Trim(Glb_Id_Empresa))
        cmd.Parameters.AddWithValue("@Pedido", Trim(TxtPedido.Text))
        Dim dr As SqlDataReader
        dr = cmd.ExecuteReader

        Me.Cursor = Cursors.WaitCursor
        ' The table is emptied first, so an order without lines leaves an empty grid while the
        ' totals are still recomputed.
        dtDetallePedido.Rows.Clear()
        If dr.HasRows Then
            Do While dr.Read
                ' Database columns are renamed for the table. Costo becomes Importe and CostoNeto
                ' becomes Subtotal, and ModificaPedidoSinInv writes them back the other way round.
                RowTemDetalle = dtDetallePedido.NewRow
                RowTemDetalle("Pedido") = Trim(dr("Pedido"))
                RowTemDetalle("Renglon") = dr("Renglon")
                RowTemDetalle("ctactb_Concepto") = dr("ctactb_Concepto").ToString.Trim
                RowTemDetalle("Sucursal") = dr("Sucursal").ToString.Trim
                RowTemDetalle("Departamento") = dr("Depto").ToString.Trim
                RowTemDetalle("Concepto") = dr("Concepto").ToString.Trim
                RowTemDetalle("ctactb_Sublibro") = dr("ctactb_Sublibro")
                RowTemDetalle("Sublibro") = dr("Sublibro")
                RowTemDetalle("Nombre_Sublibro") = dr("Nombre_Sublibro")
                RowTemDetalle("Importe") = dr("Importe")
                RowTemDetalle("Impuestos") = dr("Impuestos")
                RowTemDetalle("Retenciones") = dr("Retenciones")
                RowTemDetalle("Subtotal") = dr("Subtotal")

                RowTemDetalle("Aplica_Imp") = dr("Aplica_Imp")
                RowTemDetalle("Aplica_Ret") = dr("Aplica_Ret")

                dtDetallePedido.Rows.Add(RowTemDetalle)
            Loop
        End If
        ' RecalcularTotales is set by TraerDatosPedido from the fuel-order flag.
        If RecalcularTotales Then
            TotalesDetalle()
        Else
            TotalesDetalleGasolina()
        End If
        Me.Cursor = Cursors.Default
        GridArti.DataSource = dtDetallePedido
        Barra.Value = Barra.Maximum
        ' The title shows the number of detail lines loaded.
        Me.Text = My.Application.Info.ProductName & " (" & dtDetallePedido.Rows.Count & ") Renglones "
        dr.Close()
        dr = Nothing
        Exit Sub
' Restores the cursor and closes the reader if it was opened, then reports the error;
' dtDetallePedido keeps whatever rows were added before the failure.
L0:
        Me.Cursor = Cursors.Default
        If dr IsNot Nothing Then dr.Close()
        MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error ( RellenaGridArti )")
    End Sub
    ''' <summary>
    ''' Loads the tax rows of the order in TxtPedido into dtImpuestos, ordered by tax type and
    ''' account, recomputes the totals, and binds the table to gridImpuestos.
    ''' </summary>
    Private Sub RellenaGridImpuestos()
        On Error GoTo L0
        Dim Sql As String = ""

        Sql = "  Select Pedido,Coalesce(ctactb_Imp,'') as ctactb_Imp,"
        Sql = Sql & " Coalesce(Tipo_Imp,'') as Tipo_Imp,Coalesce(Concepto,'') as Concepto,Coalesce(Porc_Imp,0) as Porc_Imp"
        Sql = Sql & " From pedidosimpuestos  "
        ' Tax rows are matched by order number alone, with no company filter; ModificaPedidoSinInv
        ' deletes them by the same key.
        Sql = Sql & " Where Pedido = @Pedido       "
        Sql = Sql & " Order By Tipo_Imp,Ctactb_Imp Asc"


        Me.Cursor = Cursors.WaitCursor
        Dim cmd As New SqlCommand(Sql, Glb_cnnServer)
        cmd.Parameters.AddWithValue("@Pedido", Trim(TxtPedido.Text))
        Dim dr As SqlDataReader
        dr = cmd.ExecuteReader

        Me.Cursor = Cursors.WaitCursor
        dtImpuestos.Rows.Clear()
        If dr.HasRows Then
            Do While dr.Read
                RowTemDetalle = dtImpuestos.NewRow
                RowTemDetalle("Pedido") = dr("Pedido")
                RowTemDetalle("ctactb_Imp") = dr("ctactb_Imp")
                ' Tipo_Imp is stored in the column Tipo and Porc_Imp in Porc_Impuesto, the names
                ' ModificaPedidoSinInv reads back when saving.
                RowTemDetalle("Tipo") = dr("Tipo_Imp")
                RowTemDetalle("Concepto") = dr("Concepto")
                RowTemDetalle("Porc_Impuesto") = dr("Porc_Imp")
                dtImpuestos.Rows.Add(RowTemDetalle)
            Loop
        End If
        ' This second totals run follows the detail load, so it works with both the lines and the
        ' taxes in place.
        If RecalcularTotales Then
            TotalesDetalle()
        Else
            TotalesDetalleGasolina()
        End If
        Me.Cursor = Cursors.Default
        gridImpuestos.DataSource = dtImpuestos
        dr.Close()
        dr = Nothing
        Exit Sub
L0:
        Me.Cursor = Cursors.Default
        If dr IsNot Nothing Then dr.Close()
        MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error ( RellenaGridImp )")
    End Sub
    ''' <summary>
    ''' Abandons the pending action. Actions 1, 2 and 4 to 7 show "Accion Cancelada" first, while 3
    ''' does not; every value, including one outside the list, then resets the title, disables the
    ''' controls and reloads the index grid.
    ''' </summary>
    Private Sub CmdCancela_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdCancela.Click

        Select Case AccionPedidosSinInv
            Case 1, 2, 4, 5, 6, 7
                MsgBox("Accion Cancelada", MsgBoxStyle.Exclamation, "Cancelar")
                Reset()
                ActivaAcciones()
                DesActivaOpciones()
            Case 3
                Reset()
                SSTab.SelectedTab = TabIndice
                ActivaAcciones()
                DesActivaOpciones()
        End Select
        Text = My.Application.Info.ProductName
        DesActivaControles()
        SSTab.SelectedTab = TabIndice
        RellenaGrid()
    End Sub
    Private Sub CmdSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSalir.Click
        ' Leaves no pending action behind before the form is disposed.
        AccionPedidosSinInv = Accion.Ninguno
        Dispose()
    End Sub
    ''' <summary>
    ''' Accepts only numeric supplier codes in the consultation filter. Anything else clears both
    ''' the code and the name; otherwise the name is looked up with the type from CboTipoProv.
    ''' </summary>
    Private Sub txtProveedor_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProveedor.LostFocus
        On Error Resume Next
        If Not IsNumeric(txtProveedor.Text) Then
            txtProveedor.Text = ""
            txtProveedorConsulta.Text = ""
        Else
            txtProveedorConsulta.Text = TraeProveedor(Trim(txtProveedor.Text), "", Trim(CboTipoProv.Text))

        End If
    End Sub
    ''' <summary>
    ''' Sets up the form: it builds the tables, formats the grid, fills the combos, picks default
    ''' selections and a 30-day date range, and leaves the form on the index tab with no pending
    ''' action.
    ''' </summary>
    Private Sub frmPedidosSinInv_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This runs before On Error is set, so a failure in EvaluarAcciones is not caught by
        ' ErrLoad.
        If UCase(Trim(Glb_TipoPerfil)) = "INCLUYENTE" Then
            EvaluarAcciones(Me.Name, CmdNuevo, CmdModificar, CmdConsultar, CmdCancelar)
        End If
        On Error GoTo ErrLoad

        ' The detail tables are created before any grid or combo setup.
        CrearDtDetalleArticulos()
        FormateaGrid()
        pubRellenarCboSucursales(CboSucursalConsulta, True, New String() {})
        pubRellenarCboSucursales(cboSuc, False, New String() {})
        pubRellenarCboSucursales(cboSucDet, False, New String() {})
        pubRellenarCboCompradores(CboCompradorConsulta, True)
        ' Only this combo is checked for items. Setting SelectedIndex to 0 on an empty combo
        ' raises an error, which jumps to ErrLoad and skips the rest of the setup.
        If CboSucursalConsulta.Items.Count > 0 Then CboSucursalConsulta.SelectedIndex = 0
        CboEstatusConsulta.SelectedIndex = 0
        CboEstatusAutorizacionConsulta.SelectedIndex = 0
        CboConsultaPedidoCheque.SelectedIndex = 0
        CboDepartamentoConsulta.SelectedIndex = 0
        CboTipoProv.Text = "PROVEEDOR"
        CboTipoProvAcr.Text = "PROVEEDOR"
        CmbMoneda.SelectedIndex = 0
        cmbTipoPedido.SelectedIndex = 0
        ' The default range runs back 30 days; for example, a today of the 31st gives a start on
        ' the 1st of the same month.
        DpFechaIni.Value = Date.Today.AddDays(-30)
        DpFechaFin.Value = Date.Today

        ' The form starts idle, with supervisor approval reset and the detail panels disabled
        ' until an order is created or opened.
        AccionPedidosSinInv = Accion.Ninguno
        Supervisor = "NO"
        ActivaAcciones()
        DesActivaOpciones()
        DesActivaControles()
        gpImpuestos(False)
        pnl_conceptos_general.Enabled = False
        gpb_pago.Enabled = False
        SSTab.SelectedTab = TabIndice
        Text = My.Application.Info.ProductName
        Exit Sub
ErrLoad:
        MsgBox(Err.Description, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Error al Cargar Valores")
    End Sub

    Private Sub CmdRefrescar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdRefrescar.Click
        RellenaGrid()
    End Sub

    ''' <summary>
    ''' Starts capture of a new order on the edit tab, in action 1, with status "Captura" and
    ''' supplier type "PROVEEDOR".
    ''' </summary>
    Private Sub CmdNuevo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdNuevo.Click
        AccionPedidosSinInv = 1
        Reset()
        DesActivaAcciones()
        ActivaOpciones()
        ActivaControles("NUEVO")
        SSTab.SelectedTab = TabPedidos
        ' "Captura" is the status CmdModificar_Click accepts for editing without supervisor
        ' approval.
        TxtEstatus.Text = "Captura"
        CboTipoProvAcr.Text = "PROVEEDOR"
        ' The order type fills the department list (the department panel stays closed).
        cmbTipoPedido.SelectedIndex = -1
        ' Setting -1 first makes the change to 0 raise the selection-changed event even when index
        ' 0 was already selected.
        cmbTipoPedido.SelectedIndex = 0
        Text = " ( Nuevo Pedido Sin Inventariar ) "
    End Sub

    ''' <summary>
    ''' Accepts only numeric supplier codes on the edit tab; otherwise the code and name are
    ''' cleared. The name lookup uses the type in CboTipoProvAcr.
    ''' </summary>
    Private Sub TxtCodProveedor_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtCodProveedor.LostFocus
        On Error Resume Next
        If Not IsNumeric(TxtCodProveedor.Text) Then
            TxtCodProveedor.Text = ""
            TxtNomProveedor.Text = ""
        Else
            TxtNomProveedor.Text = TraeProveedor(Trim(TxtCodProveedor.Text), "", Trim(CboTipoProvAcr.Text))
        End If
    End Sub

    ''' <summary>
    ''' Lists the company's orders without inventory for the filters, in the column order of Grid,
    ''' coloured by status, with a totals row at the end.
    ''' </summary>
    Private Sub RellenaGrid()
        On Error GoTo ErrorRellenaGrid
        Dim Sql As String
        ' The command is created before the SQL text, so each optional filter can add its
        ' parameter while its condition is appended.
        Dim Cmd As New SqlCommand("", Glb_cnnServer())
        Dim Dr As SqlDataReader
        Dim SumaCantidad, SumaSubTotal, SumaImpuestos, SumaRetenciones, SumaTotal As Decimal
        Dim Partidas As Integer = 0

        Sql = " Select P.Pedido, P.Id_Sucursal, P.Fecha, P.Tipo, P.Formato, P.Depto, P.Estatus, P.EstatusImp,"
        Sql = Sql & " Coalesce(P.Confirmo,'') as Autorizado, P.Id_Autorizacion, Coalesce(P.Poliza,'') as Poliza, Coalesce(P.CPoliza,'') as CPoliza,"
        Sql = Sql & " P.Proveedor, PR.Nombre as NomProv, Coalesce(PR.RFC,'') as RFC, P.Articulos, P.Cantidad,"
        Sql = Sql & " Coalesce(P.Subtotal,0) as Subtotal, Coalesce(P.Impuestos,0) as Impuestos, Coalesce(P.Impuestos_Ret,0) as Impuestos_Ret, Coalesce(P.Total,0) as Total,"
        Sql = Sql & " Coalesce(P.Observ1,'') as Observ1, Coalesce((select Nombre from Gob_Usuarios N where N.id=P.id_comprador),'') as Comprador, P.Fum, P.Id_Usuario,"
        ' FOR XML PATH joins each payment as ", formapago-folio", and STUFF removes the first two
        ' characters. For example, the pairs A-1 and B-2 give "A-1, B-2"; an order with no
        ' payments gets an empty string.
        Sql = Sql & " Coalesce((Select STUFF(( SELECT ', ' + S.formapago +'-'+ S.folio From solpago S INNER Join RelPedidoPagos R ON R.Movimiento =S.movimiento WHERE R.PEDIDO = P.Pedido FOR XML PATH ('')), 1,2,'')),'') as RelPago"
        Sql = Sql & " From Pedidos P Inner join Proveedores PR on P.Id_Empresa = PR.Id_Empresa and P.Proveedor = PR.Proveedor"
        ' Every query keeps these base conditions: the current company, no "Eliminado" orders, and
        ' only the three listed order types.
        Sql = Sql & " Where P.Id_Empresa = @Id_Empresa and P.Estatus <> 'Eliminado' and P.Tipo in ('SININVENT','ACT. FIJOS','BDP')"
        Cmd.Parameters.AddWithValue("@Id_Empresa", Trim(Glb_Id_Empresa))
        ' When the filter box has text, only a partial match on the order number is added to the
        ' base conditions. Every other filter, including the date range, is ignored; for example,
        ' "123" finds any order whose number contains 123.
        If TxtFiltro.Text.Trim.Length > 0 Then
            Sql = Sql & " And P.Pedido like @Filtro"
            Cmd.Parameters.AddWithValue("@Filtro", "%" & TxtFiltro.Text.Trim & "%")
        Else
            If Trim(UCase(CboEstatusConsulta.Text)) <> "TODOS" And Len(Trim(CboEstatusConsulta.Text)) > 0 Then
                Sql = Sql & " And P.Estatus = @Estatus"
                Cmd.Parameters.AddWithValue("@Estatus", Trim(CboEstatusConsulta.Text))
            End If
            If Trim(UCase(CboEstatusAutorizacionConsulta.Text)) <> "TODOS" And Len(Trim(CboEstatusAutorizacionConsulta.Text)) > 0 Then
                Sql = Sql & " And P.Confirmo = @Confirmo"
                Cmd.Parameters.AddWithValue("@Confirmo", Trim(CboEstatusAutorizacionConsulta.Text))
            End If
            If Trim(UCase(CboSucursalConsulta.Text)) <> "TODAS" And Len(Trim(CboSucursalConsulta.Text)) > 0 Then
                Sql = Sql & " And P.Id_Sucursal = @Id_Sucursal"
                Cmd.Parameters.AddWithValue("@Id_Sucursal", Trim(CboSucursalConsulta.Text))
            End If
            If Len(Trim(txtProveedor.Text)) > 0 Then
                Sql = Sql & " And P.Proveedor = @Proveedor"
                Cmd.Parameters.AddWithValue("@Proveedor", Trim(txtProveedor.Text))
            End If
            ' The buyer combo supplies an employee id, which is mapped to user ids through
            ' Gob_Usuarios before being compared with the order's buyer.
            If Trim(UCase(CboCompradorConsulta.Text)) <> "TODOS" And Trim(UCase(CboCompradorConsulta.Text)) <> "TODAS" And Len(Trim(CboCompradorConsulta.Text)) > 0 Then
                Sql = Sql & " And P.Id_Comprador In (Select U.Id From Gob_Usuarios U Where U.Id_Empleado = @Id_Comprador)"
                Cmd.Parameters.AddWithValue("@Id_Comprador", Trim(CboCompradorConsulta.SelectedValue.ToString))
            End If
            ' The value chosen in this combo is compared with the order's Tipo column.
            If Trim(UCase(CboDepartamentoConsulta.Text)) <> "TODOS" And Len(Trim(CboDepartamentoConsulta.Text)) > 0 Then
                Sql = Sql & " And P.Tipo = @Tipo"
                Cmd.Parameters.AddWithValue("@Tipo", Trim(CboDepartamentoConsulta.Text))
            End If
            ' "PAGADAS" keeps orders with at least one row in RelPedidoPagos, and "PENDIENTES"
            ' keeps those with none; any other value adds no payment condition.
            If Trim(UCase(CboConsultaPedidoCheque.Text)) = "PAGADAS" Then
                Sql = Sql & " And Exists (Select R.Pedido From RelPedidoPagos R Where R.Pedido = P.Pedido)"
            ElseIf Trim(UCase(CboConsultaPedidoCheque.Text)) = "PENDIENTES" Then
                Sql = Sql & " And Not Exists (Select R.Pedido From RelPedidoPagos R Where R.Pedido = P.Pedido)"
            End If
            ' Both date bounds are inclusive, and each bound is formatted by Pub_FechayHora_Str
            ' with its own mode.
            Sql = Sql & " And P.Fecha >= @FechaIni And P.Fecha <= @FechaFin"
            Cmd.Parameters.AddWithValue("@FechaIni", Pub_FechayHora_Str(DpFechaIni.Value, 1))
            Cmd.Parameters.AddWithValue("@FechaFin", Pub_FechayHora_Str(DpFechaFin.Value, 2))
        End If
        Sql = Sql & " Order By P.Id_Sucursal, P.Fecha Desc, P.Pedido Desc"
        Cmd.CommandText = Sql
        Dr = Cmd.ExecuteReader()

        Barra.Value = 0
        Cursor = Cursors.WaitCursor
        ' Rows are added by position, so the values must follow Grid's column order.
        Grid.Rows.Clear()
        While Dr.Read()
            Dim Estatus As String = Trim(UCase(Dr("Estatus")))
            ' The first cell reads "Actualizar" only for orders in capture status. Hyphens are
            ' removed from the RFC, and a null Fum shows as blank.
            Grid.Rows.Add(If(Estatus = "CAPTURA", "Actualizar", ""), Trim(Dr("Autorizado")), Trim(Dr("EstatusImp")), Trim(Dr("Pedido")), Dr("Id_Autorizacion").ToString, Trim(Dr("RelPago")),
                Trim(Dr("Id_Sucursal")), Format(Dr("Fecha"), "dd/MM/yyyy"), Trim(Dr("Poliza")), Trim(Dr("CPoliza")), Trim(Dr("Tipo")), Trim(Dr("Formato")), Trim(Dr("Depto")), Trim(Dr("Estatus")),
                Trim(Dr("Proveedor")), Trim(Dr("NomProv")), Trim(Replace(Dr("RFC"), "-", "")), FormatNumber(Dr("Articulos"), 2), FormatNumber(Dr("Cantidad"), 2),
                FormatNumber(Dr("Subtotal"), 2), FormatNumber(Dr("Impuestos"), 2), FormatNumber(Dr("Impuestos_Ret"), 2), FormatNumber(Dr("Total"), 2),
                Trim(Dr("Observ1")), Trim(Dr("Comprador")), If(IsDBNull(Dr("Fum")), "", Format(Dr("Fum"), "dd/MM/yyyy HH:mm:ss")), Trim(Dr("Id_Usuario").ToString))
            ' These running sums feed the totals row added after the loop.
            SumaCantidad += CDec(Dr("Cantidad"))
            SumaSubTotal += CDec(Dr("Subtotal"))
            SumaImpuestos += CDec(Dr("Impuestos"))
            SumaRetenciones += CDec(Dr("Impuestos_Ret"))
            SumaTotal += CDec(Dr("Total"))
            ' Each row gets its own copy of the template style before its colour is set, so
            ' colouring one row leaves the others unchanged.
            Grid.Rows(Grid.Rows.Count - 1).DefaultCellStyle = New DataGridViewCellStyle(Grid.RowTemplate.DefaultCellStyle)
            ' Cancelled orders are pink, updated ones white, and every other status light gray.
            Select Case Estatus
                Case "CANCELADO"
                    Grid.Rows(Grid.Rows.Count - 1).DefaultCellStyle.BackColor = Color.LightPink
                Case "ACTUALIZAD"
                    Grid.Rows(Grid.Rows.Count - 1).DefaultCellStyle.BackColor = Color.White
                Case Else
                    Grid.Rows(Grid.Rows.Count - 1).DefaultCellStyle.BackColor = Color.LightGray
            End Select
            Partidas += 1
            ' The maximum grows with each row, so the value set next never exceeds it.
            Barra.Maximum = Partidas
            Barra.Value = Partidas
        End While
        ' Eighteen blanks fill the columns up to and including Articulos, so the five sums land
        ' under Cantidad, Subtotal, Impuestos, Impuestos_Ret and Total. This row is not counted in
        ' Partidas.
        Grid.Rows.Add("", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", FormatNumber(SumaCantidad, 2), FormatNumber(SumaSubTotal, 2), FormatNumber(SumaImpuestos, 2), FormatNumber(SumaRetenciones, 2), FormatNumber(SumaTotal, 2))
        Grid.Rows(Grid.Rows.Count - 1).DefaultCellStyle = New DataGridViewCellStyle(Grid.RowTemplate.DefaultCellStyle)
        Grid.Rows(Grid.Rows.Count - 1).DefaultCellStyle.BackColor = Color.LightCyan
        Barra.Value = Barra.Maximum
        Text = My.Application.Info.ProductName & " (" & CStr(Partidas) & ") Pedidos Sin Inventariar Encontrados "
        Cursor = Cursors.Default
        Dr.Close()
        Dr = Nothing
        Exit Sub
' On error the cursor is restored and the message shown; Grid keeps the rows added before the
' failure.
ErrorRellenaGrid:
        Dr = Nothing
        Cursor = Cursors.Default
        MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error ( RellenaGrid )")
    End Sub

    ''' <summary>
    ''' Saves the header on screen, every detail line (PedidoServicios) and every tax
    ''' (pedidosimpuestos) of the order, and its totals, in one transaction.
    ''' </summary>
    Private Function ModificaPedidoSinInv(Empresa As String, Sucursal As String, Pedido1 As String) As Boolean
        Dim cnn As SqlConnection = Glb_cnnServer()
        ' BeginTransaction needs an open connection and is called outside the Try block, so a
        ' failure here is not handled by this function.
        Dim Tr As SqlTransaction = cnn.BeginTransaction()
        Try
            ' Articulos and Cantidad both receive the number of detail rows. Subtotal sums the
            ' Importe column and Total sums the Subtotal column. For example, two lines with
            ' Importe 100 and 50 and Subtotal 116 and 58 give Subtotal 150, Total 174, and
            ' Articulos = Cantidad = 2.
            Dim Cmd As New SqlCommand("Update Pedidos Set Fecha = @Fecha, Proveedor = @Proveedor, Depto = @Depto, Moneda = @Moneda, Observ1 = @Observ1, Articulos = @Renglones, Cantidad = @Renglones, Subtotal = @Subtotal, Impuestos = @Impuestos, Impuestos_Ret = @Retenciones, Total = @Total, Fum = @Fum, Id_Usuario = @Usuario Where Id_Empresa = @Id_Empresa And Id_Sucursal = @Id_Sucursal And Pedido = @Pedido", cnn, Tr)
            Cmd.Parameters.AddWithValue("@Fecha", Pub_FechayHora_Str(DpFecha.Value, 0))
            Cmd.Parameters.AddWithValue("@Proveedor", Trim(TxtCodProveedor.Text))
            Cmd.Parameters.AddWithValue("@Depto", Trim(CmbDepartamento.Text))
            Cmd.Parameters.AddWithValue("@Moneda", Trim(CmbMoneda.Text))
            Cmd.Parameters.AddWithValue("@Observ1", Trim(TxtConcepto.Text))
            Cmd.Parameters.AddWithValue("@Renglones", dtDetallePedido.Rows.Count)
            Cmd.Parameters.AddWithValue("@Subtotal", SumaDetalle("Importe"))
            Cmd.Parameters.AddWithValue("@Impuestos", SumaDetalle("Impuestos"))
            Cmd.Parameters.AddWithValue("@Retenciones", SumaDetalle("Retenciones"))
            Cmd.Parameters.AddWithValue("@Total", SumaDetalle("Subtotal"))
            Cmd.Parameters.AddWithValue("@Fum", Now)
            Cmd.Parameters.AddWithValue("@Usuario", Glb_Usuario)
            Cmd.Parameters.AddWithValue("@Id_Empresa", Empresa)
            Cmd.Parameters.AddWithValue("@Id_Sucursal", Sucursal)
            Cmd.Parameters.AddWithValue("@Pedido", Pedido1)
            ' The branch is part of the key, so if the branch on screen differs from the stored
            ' one, no row matches; the thrown error then rolls back the whole save.
            If Cmd.ExecuteNonQuery() = 0 Then Throw New Exception("El pedido " & Pedido1 & " no existe en la sucursal " & Sucursal)

            ' The detail lines are replaced as a whole and renumbered from 1 in table order. For
            ' example, remaining lines numbered 1, 3 and 4 are saved as 1, 2 and 3.
            Cmd = New SqlCommand("Delete From PedidoServicios Where Id_Empresa = @Id_Empresa And Pedido = @Pedido", cnn, Tr)
            Cmd.Parameters.AddWithValue("@Id_Empresa", Empresa)
            Cmd.Parameters.AddWithValue("@Pedido", Pedido1)
            Cmd.ExecuteNonQuery()
            Dim Renglon As Integer = 0
            For Each R As DataRow In dtDetallePedido.Select()
                Renglon += 1
                Cmd = New SqlCommand("Insert Into PedidoServicios (Id_Empresa, Pedido, Renglon, Concepto, ctactb_concepto, Id_Sucursal, Depto, Costo, CostoNeto, impuestos, retenciones, Sublibro, ctactb_Sublibro, Nombre_Sublibro, Aplica_Imp, Aplica_Ret) Values (@Id_Empresa, @Pedido, @Renglon, @Concepto, @ctactb_concepto, @Id_Sucursal, @Depto, @Costo, @CostoNeto, @impuestos, @retenciones, @Sublibro, @ctactb_Sublibro, @Nombre_Sublibro, @Aplica_Imp, @Aplica_Ret)", cnn, Tr)
                Cmd.Parameters.AddWithValue("@Id_Empresa", Empresa)
                Cmd.Parameters.AddWithValue("@Pedido", Pedido1)
                Cmd.Parameters.AddWithValue("@Renglon", Renglon)
                Cmd.Parameters.AddWithValue("@Concepto", R("Concepto").ToString)
                Cmd.Parameters.AddWithValue("@ctactb_concepto", R("ctactb_concepto").ToString)
                Cmd.Parameters.AddWithValue("@Id_Sucursal", R("Sucursal").ToString)
                Cmd.Parameters.AddWithValue("@Depto", R("Departamento").ToString)
                Cmd.Parameters.AddWithValue("@Costo", R("Importe"))
                Cmd.Parameters.AddWithValue("@CostoNeto", R("Subtotal"))
                Cmd.Parameters.AddWithValue("@impuestos", R("Impuestos"))
                Cmd.Parameters.AddWithValue("@retenciones", R("Retenciones"))
                Cmd.Parameters.AddWithValue("@Sublibro", R("Sublibro").ToString)
                Cmd.Parameters.AddWithValue("@ctactb_Sublibro", R("ctactb_Sublibro").ToString)
                Cmd.Parameters.AddWithValue("@Nombre_Sublibro", R("Nombre_Sublibro").ToString)
                Cmd.Parameters.AddWithValue("@Aplica_Imp", R("Aplica_Imp").ToString)
                Cmd.Parameters.AddWithValue("@Aplica_Ret", R("Aplica_Ret").ToString)
                Cmd.ExecuteNonQuery()
            Next

            ' Tax rows are replaced as a whole, keyed by order number alone, matching how
            ' RellenaGridImpuestos reads them.
            Cmd = New SqlCommand("Delete From pedidosimpuestos Where Pedido = @Pedido", cnn, Tr)
            Cmd.Parameters.AddWithValue("@Pedido", Pedido1)
            Cmd.ExecuteNonQuery()
            For Each R As DataRow In dtImpuestos.Select()
                Cmd = New SqlCommand("Insert Into pedidosimpuestos (Pedido, ctactb_Imp, Tipo_Imp, Concepto, Porc_Imp) Values (@Pedido, @ctactb_Imp, @Tipo_Imp, @Concepto, @Porc_Imp)", cnn, Tr)
                Cmd.Parameters.AddWithValue("@Pedido", Pedido1)
                Cmd.Parameters.AddWithValue("@ctactb_Imp", R("ctactb_Imp").ToString)
                Cmd.Parameters.AddWithValue("@Tipo_Imp", R("Tipo").ToString)
                Cmd.Parameters.AddWithValue("@Concepto", R("Concepto").ToString)
                Cmd.Parameters.AddWithValue("@Porc_Imp", R("Porc_Impuesto"))
                Cmd.ExecuteNonQuery()
            Next
            ' Only a full run commits; any exception above rolls back the header update and both
            ' replacements together.
            Tr.Commit()
            ModificaPedidoSinInv = True
        Catch ex As Exception
            Tr.Rollback()
            ModificaPedidoSinInv = False
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Error ( ModificaPedidoSinInv )")
        Finally
            ' The connection is closed on both the success and the failure paths.
            cnn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Sums one numeric column of dtDetallePedido with DataTable.Compute. An empty table, or a
    ''' column with only nulls, yields DBNull, which is returned as 0.
    ''' </summary>
    Private Function SumaDetalle(ByVal Columna As String) As Decimal
        Dim Suma As Object = dtDetallePedido.Compute("sum(" & Columna & ")", "")
        Return If(IsDBNull(Suma), 0D, CDec(Suma))
    End Function
End Class
