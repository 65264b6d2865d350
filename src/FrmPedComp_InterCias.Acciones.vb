' Handlers for a form that creates, modifies, views and cancels purchase orders listed in a grid.
' Each toolbar button stores a numeric mode in NetVariables.AccionPedidos (1 new, 2 modify, 3
' consult, 5 cancel), prepares the controls, and CmdAceptar_Click later validates and acts
' according to that mode. The grid row under the current cell supplies the order number, type,
' status and branch through the form fields Pedido, TipoPedido, EstatusPedido and sSucursal, and
' its position is copied into NetVariables.Fila and Columna. Cancelling a non-capture order sets
' mode 5 and then calls CmdAceptar_Click directly, so the mode must be set before Accept runs.
Imports System.Data.SqlClient
Imports System.Drawing.Text
Imports System.Security.Cryptography
Partial Public Class FrmPedComp_InterCias
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Validation stops at the first failed check with a message box, so nothing is saved unless
    ''' every check for the current mode passes; then the Select Case performs the action for that
    ''' mode.
    ''' </summary>
    Sub CmdAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdAceptar.Click
        ' Cleared on every pass, before any validation can exit.
        NetVariables.RefrescaEstatusPedidoNew = False
        '-Verifica que Exista Empresa ,Sucursal y Departamento en caso de Pedido NUevo------------------
        If (NetVariables.AccionPedidos = 1) Then
            ' Or evaluates both operands, so ExisteEmpresa runs even when the id is empty; the
            ' check fails if the id is blank or the lookup returns zero or less.
            If Len(NetVariables.Glb_Id_Empresa) <= 0 Or ExisteEmpresa(Trim(NetVariables.Glb_Id_Empresa)) <= 0 Then
                MsgBox("La Empresa Es obligatoria Para Realizar el Pedido, Verifica que Exista La Empresa Seleccionada", MsgBoxStyle.Information, "Empresa Incorrecta")
                Exit Sub
            End If
            ' The branch comes from the combo text and is looked up together with the global
            ' company id.
            If Len(CmbSucursal.Text) <= 0 Or ExisteSucursal(Trim(NetVariables.Glb_Id_Empresa), Trim(CmbSucursal.Text)) <= 0 Then
                MsgBox("La Sucursal es obligatoria Para Realizar el pedido, verifica sucursal " + Pedido, MsgBoxStyle.Information, "Sucursal Incorrecta")
                Exit Sub
            End If
            ' Only existence is checked here, so a blank department passes or fails on whatever
            ' ExisteDeptoCompra returns for empty text.
            If ExisteDeptoCompra(Trim(CmbDepartamento.Text)) <= 0 Then
                MsgBox("El Departamento Especificado no existe en la base de datos para Realizar el Pedido, Verifica Departamento " + Pedido, MsgBoxStyle.Information, "Departamento Incorrecto")
                Exit Sub
            End If
            ' For UNICO orders a relation type must be chosen; the combo it names decides which
            ' extra field is required further down.
            If (Trim(CmbTipoPedido.Text) = "UNICO" And Len(Trim(cboTipoRelCli.Text)) <= 0) Then
                MsgBox("Debes Especificar el Tipo de Relacion del pedido UNICO (Servicio Taller,Cotizacion), Verifica la informacion " + Pedido, MsgBoxStyle.Information, "Tipo de Relacion Incorrecto")
                Exit Sub

            End If

            ' The client is optional: "0" or blank skips the lookup, and any other value must
            ' exist; on failure the text is selected and focused so the user can retype it.
            If Trim(TxtIdCliente.Text) <> "0" And Trim(TxtIdCliente.Text) <> "" And Len(Trim(TxtIdCliente.Text)) > 0 Then
                If ExisteCliente(Trim(TxtIdCliente.Text), "", "") <= 0 Then
                    MsgBox("El Codigo de Cliente no se Localizo en la Base de Datos, Verifica Datos de Cliente", MsgBoxStyle.Information, "Cliente no Existe")
                    TxtIdCliente.SelectionStart = 0
                    TxtIdCliente.SelectionLength = Len(TxtIdCliente.Text)
                    TxtIdCliente.Focus()
                    Exit Sub
                End If
            End If

            ' Blank VAT fields are set to 0 so they hold a number rather than empty text when the
            ' order is saved.
            If Len(Trim(txtIvaDHL.Text)) <= 0 Then
                txtIvaDHL.Text = 0
            End If
            If Len(Trim(txtIvaAduanal.Text)) <= 0 Then
                txtIvaAduanal.Text = 0
            End If
            If Len(Trim(txtIvaPedimento.Text)) <= 0 Then
                txtIvaPedimento.Text = 0
            End If
            If Len(Trim(txtIvaNoDeducible.Text)) <= 0 Then
                txtIvaNoDeducible.Text = 0
            End If

            'Verifica que la operacion Especificada este autorizada para la Empresa y sucursal designadas ---------------
            If (ExisteOperacion(NetVariables.Glb_Id_Empresa, CmbSucursal.Text, CmbTipoPedido.Text.Trim()) <= 0) Then
                ' When no operation series exists for this company, branch and order type, the
                ' user may create one with InsertaOperacionOfi; declining or a failed insert
                ' aborts, while a successful insert falls through to the save.
                MsgBox("La Operacion : " + CmbTipoPedido.Text.Trim + ", Para la Empresa : " + Trim(NetVariables.Glb_Id_Empresa) + " y Sucursal : " + Trim(CmbSucursal.Text) + " No Existe en la Base De Datos", MsgBoxStyle.Critical, "Operacion no Existe")
                If MsgBox("Deseas Generar la Serie Automatica Para Esta Operacion :" + CmbTipoPedido.Text.Trim + ", de la Empresa : " + Trim(NetVariables.Glb_Id_Empresa) + " y de la Sucursal : " + Trim(CmbSucursal.Text), vbQuestion + vbYesNo, "Agregar Serie de Operaciones") = vbYes Then
                    If Not InsertaOperacionOfi(Trim(NetVariables.Glb_Id_Empresa), Trim(CmbSucursal.Text), CmbTipoPedido.Text.Trim()) Then
                        Call MsgBox("Ocurrio un error al insertar la serie de operaciones de la empresa y sucursal solicitadas ", MsgBoxStyle.Critical, "Operacion no Existe")
                        Exit Sub
                    End If
                Else
                    Call MsgBox("Imposible Continuar Sin el Folio de Operacion Correspondiente, Verifica Operaciones", MsgBoxStyle.Critical, "Operacion no Existe")
                    Exit Sub
                End If

            End If
        End If
        'Verifica que traiga persona que solicita++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        If (NetVariables.AccionPedidos = 1 Or NetVariables.AccionPedidos = 2) Then

            ' The requester is required for both new and modified orders, since this block runs
            ' for modes 1 and 2.
            If Len(Trim(CmbSolicitaPedido.Text)) <= 0 Then
                MsgBox("Debes Seleccionar la Persona Que Solicita el Pedido de Compras, Selecciona Perona Que Solicita " + Pedido, MsgBoxStyle.Information, "Selecciona Persona Que Solicita")
                Exit Sub
            End If
            ' UNICO orders need a client name, the record matching the relation type, a valid
            ' provider and, when articles are to be created, an article type.
            If (Trim(CmbTipoPedido.Text) = "UNICO") Then
                If (TxtNomCliente.Text.Trim.Length <= 0) Then
                    MsgBox("Debes especificar el Cliente al que se esta dando serivicio", MsgBoxStyle.Information, "Cliente No Especificado")
                    Exit Sub
                End If
                ' The relation type is trimmed and uppercased before comparing, so "Servicio
                ' Taller" matches; each type requires only its own combo.
                If (cboTipoRelCli.Text.Trim().ToUpper() = "SERVICIO TALLER" AndAlso CboServicioTaller.Text.Trim.Length <= 0) Then
                    MsgBox("Debes Seleccionar el Servicio de Taller en el que se Asignara la OC", MsgBoxStyle.Information, "Servicio de Taller No Especificado")
                    Exit Sub
                End If
                If (cboTipoRelCli.Text.Trim().ToUpper() = "COTIZACION" AndAlso cboCotizacion.Text.Trim.Length <= 0) Then
                    MsgBox("Debes Seleccionar la Cotizacion en la que se Asignara la OC", MsgBoxStyle.Information, "Cotizacion No Especificada")
                    Exit Sub
                End If
                ' Fails when the provider text is blank, the lookup of the selected value returns
                ' zero or less, or no value is selected.
                If (Len(Trim(cboProveedor.Text)) <= 0 Or ExisteProveedor(Trim(cboProveedor.SelectedValue)) <= 0 Or cboProveedor.SelectedValue = Nothing) Then
                    MsgBox("El proveedor Especificado no existe en la base de datos para Realizar el Pedido, Verifica Proveedor " + Pedido, MsgBoxStyle.Information, "Proveedor Incorrecto")
                    Exit Sub
                End If
                ' The article type is only required when the create-articles box is ticked.
                If (ChkCreaArt.Checked() = True AndAlso CboTIpoArticulo.Text.Trim.Length <= 0) Then
                    MsgBox("Debes Seleccionar el Tipo de Articulo que se generara para  la OC", MsgBoxStyle.Information, "Tipo de Articulo  No Especificado")
                    Exit Sub
                End If

            End If

        End If

        ' Cases 4 and 7 do nothing; the other cases either save, cancel or return the form to its
        ' idle state.
        Select Case NetVariables.AccionPedidos

            Case 1 'NUEVO'--------------------------------------------------------------
                ' After a successful insert the branch serial from AutoNumSuc is shown, Accept is
                ' disabled so the same order cannot be inserted twice, and the article buttons
                ' open so the user goes straight to adding lines.
                If (InsertaPedido() = True) Then
                    TxtAutoNumSuc.Text = AutoNumSuc
                    MsgBox("El Pedido Ha Sido Dado De Alta " + TxtPedido.Text, MsgBoxStyle.Information, "Pedido")
                    Me.Cursor = Cursors.Default
                    CmdAceptar.Enabled = False

                    CmdAgregaArticulos.Enabled = True
                    CmdModificaArticulos.Enabled = True
                    CmdConsultaArticulos.Enabled = True
                    CmdQuitaArticulos.Enabled = True
                    ResetTABS()
                    CmdAgregaArticulos_Click(sender, e) 'SEGUIMOS AGREGANDO ARTICULOS AL PEDIDO RECIEN CREADO
                End If
            Case 2 'MODIFICAR'------------------------------------------------------------------------------------
                ' A No answer leaves the form in modify mode with the edits intact.
                If (MsgBox("Deseas modificar el pedido de compra : " + Trim(TxtPedido.Text) + " ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirmar") = vbNo) Then
                    Exit Sub
                End If
                ' An intermediary provider with a name but no debtor account blocks the save.
                If (Len(Trim(txt_NomProvdd.Text)) > 0 And Len(Trim(txt_ctactbdd.Text)) <= 0) Then
                    MsgBox("El Proveedor intermediario no tiene una cuenta deudora asignada ,revise su informacion con el Contador", vbInformation, "Imposible Continuar")
                    Exit Sub
                End If

                ' On success the form goes back to idle: fields reset, toolbar restored, mode set
                ' to Ninguno and the grid reloaded.
                If (ModificaPedido(Trim(NetVariables.Glb_Id_Empresa), Trim(CmbSucursal.Text), Trim(TxtPedido.Text)) = True) Then
                    MsgBox("El pedido de compra : " + Trim(Pedido) + ", de la Empresa : " + Trim(NetVariables.Glb_Id_Empresa) + vbCr + "sucursal : " + Trim(CmbSucursal.Text) + " se ha modificado correctamente", MsgBoxStyle.Information, "Pedido : " + Trim(TxtPedido.Text) + " Modificado Correctamente")
                    Reset()
                    ActivaAcciones()
                    DesActivaOpciones()
                    DesActivaControles()
                    NetVariables.AccionPedidos = Accion.Ninguno
                    ResetTABS()
                    RellenaGrid()
                End If
            ' Same idle reset as CmdCancela_Click, without its message.
            Case 3 '-----------------------------------------------------------'CANCELAR   
                Reset()
                ActivaAcciones()
                DesActivaOpciones()
                DesActivaControles()
                NetVariables.AccionPedidos = Accion.Ninguno
                RellenaGrid()
                ResetTABS()
            Case 4
            ' Reached from CmdCancelar_Click, which has already filled sSucursal and Pedido from
            ' the grid row. The procedure's array reports success with a zero in element 0 and
            ' carries a message in element 1 otherwise.
            Case 5 'ANULAR---------------------------------------------------------------------------------------
                Dim DatosCancelacioncompra(4) As String
                DatosCancelacioncompra = Conexiones.PRO_SP_CancelaPedidosCompras(Trim(NetVariables.Glb_Id_Empresa), Trim(sSucursal), Trim(Pedido))
                If (Val(DatosCancelacioncompra(0)) = 0) Then
                    MsgBox("El Pedido de Compra : " + Trim(Pedido) + " Ha Sido Cancelado", MsgBoxStyle.Information, "Pedido Cancelado")
                    ' The current row is updated in place instead of reloading the grid: the
                    ' status cell takes NetVariables.EstatusPedidoNew, or "" if it is Nothing, and
                    ' the row turns pink.
                    Grid.Rows(Grid.CurrentCell.RowIndex).Cells.Item("ColEstatus").Value = If(NetVariables.EstatusPedidoNew, "")

                    Grid.Rows(Grid.CurrentCell.RowIndex).DefaultCellStyle.BackColor = Color.LightPink
                    Pedido = ""

                Else
                    MsgBox(DatosCancelacioncompra(1), MsgBoxStyle.Information, "Pedido De Compras")
                    Exit Sub
                End If

            ' Delegates to BtnActualiza.
            Case 6 'ACTUALIZAR
                BtnActualiza()

            Case 7 ' REPORTE

            ' Same idle reset as case 3.
            Case 8
                Reset()
                ActivaAcciones()
                DesActivaOpciones()
                DesActivaControles()
                NetVariables.AccionPedidos = Accion.Ninguno
                RellenaGrid()
                ResetTABS()
        End Select

    End Sub
    ''' <summary>
    ''' With On Error Resume Next any failing step is skipped and the next one still runs. After the
    ''' modal picker closes the global client id is copied in, its data loaded and its workshop
    ''' services put into CboServicioTaller.
    ''' </summary>
    Private Sub BtnBuscaCli_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscaCli.Click
        On Error Resume Next
        frmSelCliente.ShowDialog()
        TxtIdCliente.Text = Glb_IdCliente
        CLI_SP_TraerDatosxCliente(Trim(TxtIdCliente.Text))
        TxtNomCliente.Text = " " + Glb_NombreCliente
        CargaServiciosTallerxCliente(Me.CboServicioTaller, Trim(TxtIdCliente.Text), "")
        CmdRefrescar.Focus()
    End Sub

    ''' <summary>
    ''' Runs every time focus leaves the box, reloading the name, workshop services and quotations
    ''' even when the id did not change.
    ''' </summary>
    Private Sub TxtIdCliente_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtIdCliente.LostFocus
        On Error Resume Next

        CLI_SP_TraerDatosxCliente(Trim(TxtIdCliente.Text))
        TxtNomCliente.Text = " " + Glb_NombreCliente
        CargaServiciosTallerxCliente(Me.CboServicioTaller, Trim(TxtIdCliente.Text), "")
        CargaCotizacionrxClienteSPedido(Me.cboCotizacion, Trim(TxtIdCliente.Text), "")

    End Sub
    ''' <summary>
    ''' The workshop service combo is disabled only when the selected value of the article type is
    ''' "ADIT".
    ''' </summary>
    Private Sub CboTIpoArticulo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboTIpoArticulo.LostFocus
        If (CboTIpoArticulo.SelectedValue = "ADIT") Then
            CboServicioTaller.Enabled = False
        Else
            CboServicioTaller.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Non-numeric freight text becomes "0" before totals are recalculated, so CalculaTotalGastos
    ''' always sees a number.
    ''' </summary>
    Private Sub txtFleteVOR_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFleteVOR.LostFocus
        If (Not IsNumeric(txtFleteVOR.Text)) Then
            txtFleteVOR.Text = "0"
        End If
        CalculaTotalGastos()
    End Sub
    ''' <summary>
    ''' Choosing UNICO shows its group, selects the first relation type, ticks create-articles and
    ''' tints the panel; any other type hides the group.
    ''' </summary>
    Private Sub CmbTipoPedido_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbTipoPedido.SelectedIndexChanged
        If CmbTipoPedido.Text.Trim().ToUpper() = "UNICO" Then
            gpbUnico.Visible = True
            cboTipoRelCli.SelectedIndex = 0
            ChkCreaArt.Checked = True
            gpbInf.BackColor = Color.BlanchedAlmond
        Else
            gpbInf.BackColor = Color.Azure
            gpbUnico.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Each grid is sized from the current form height minus its panel and a fixed margin of 40 or
    ''' 60; On Error Resume Next ignores errors raised while resizing.
    ''' </summary>
    Private Sub FrmPedComp_InterCias_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        On Error Resume Next
        SSTab.Height = Me.Height - FrameOpciones.Height - 40
        Grid.Height = SSTab.Height - FrameConsultas.Height - 40

        GridArti.Height = SSTab.Height - FrameAccionesArticulos.Height - 60
        GridFacturas.Height = SSTab.Height - gbRef.Height - 60
    End Sub

    Private Sub CmdRefrescar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdRefrescar.Click
        RellenaGrid()
    End Sub
    ''' <summary>
    ''' Mode 1 is set first, then controls are enabled and cleared; user, buyer, timestamp (for
    ''' example "05/03/2024 14:07:09" in dd/MM/yyyy HH:mm:ss) and status "Captura" are written after
    ''' Reset and ResetTABS, so they are the last values set.
    ''' </summary>
    Private Sub CmdNuevo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdNuevo.Click
        NetVariables.AccionPedidos = 1
        DesActivaAcciones()
        ActivaOpciones()
        ActivaControles("NUEVO")
        Reset()
        ResetTABS()
        txtUsuario.Text = NetVariables.Glb_Usuario
        txtComprador.Text = NetVariables.Glb_NombreUsuario
        txtFum.Text = Format(Date.Now, "dd/MM/yyyy HH:mm:ss")
        TxtEstatus.Text = "Captura"
        CmbTipoDocto.SelectedIndex = 0
        Me.Text = " ( Nuevo Pedido De Compra ) "

    End Sub
    ''' <summary>
    ''' Only orders in CAPTURA status can be edited freely; any other status needs supervisor
    ''' approval for MODIFICA_PEDINV and is still refused if the order was already received.
    ''' </summary>
    Private Sub CmdModificar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdModificar.Click
        Dim Estatus As Integer
        ' An empty grid has no current row to read, so the action is refused.
        If Grid.Rows.Count < 1 Then
            MsgBox("Selecciona Una Celda Valida e Intenta de Nuevo La Funcion", MsgBoxStyle.Information, "Celda Invalida")
            Exit Sub
        End If
        NetVariables.AccionPedidos = 2
        Pedido = Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells.Item("ColPedido").Value.ToString)
        TipoPedido = Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells.Item("ColTipo").Value.ToString)
        NetVariables.Fila = Grid.CurrentCell.RowIndex
        NetVariables.Columna = Grid.CurrentCell.ColumnIndex
        Estatus = 1
        ' The status is read again through DameValorPedido and compared uppercased, so the check
        ' does not depend on the grid text.
        EstatusPedido = UCase(DameValorPedido(Trim(Pedido), "ESTATUS"))
        If (UCase(Trim(EstatusPedido)) <> "CAPTURA") Then
            MsgBox("El Pedido Seleccionado : " + Pedido + " No Presenta un Estatus de Captura, no es Posible Modificarlo", MsgBoxStyle.Critical, "Estatus Incorrecto")
            Estatus = 0
        End If

        If Estatus = 0 Then 'Si ya fue recepcionado lo mostramos y verificamos si el usuario tiene permiso de reimprimir.
            frmSupervisor.txtPermisoAutorizacion.Text = "MODIFICA_PEDINV"
            frmSupervisor.ShowDialog()
            If (NetVariables.Supervisor <> "SI") Then
                MsgBox("No Tienes Permiso de Realizar Esta Operacion (Modificacion de Pedidos De Compra) ", MsgBoxStyle.Critical, "Permiso Denegado")
                Reset()
                Exit Sub
            Else
                ' The approval flag is reset to "NO" right after use so the next protected action
                ' must ask again.
                NetVariables.Supervisor = "NO"
                If (PedidoRecibido(Trim(Pedido)) = True) Then
                    MsgBox("El Pedido Seleccionado : " + Pedido + " Ya Fue Recepcionado, no es Posible Modificarlo", MsgBoxStyle.Critical, "Estatus Incorrecto")
                    Estatus = 0
                    Reset()
                    Exit Sub
                End If
                Estatus = 1
            End If
        End If
        ResetTABS()
        ' The order's data is loaded before any edit controls open; if it cannot be found the form
        ' stays as it was, only the tabs having been reset.
        If (TraerDatosPedido(Pedido, TipoPedido) = True) Then
            CmdAgregaArticulos.Enabled = True
            CmdModificaArticulos.Enabled = True
            CmdConsultaArticulos.Enabled = True
            CmdQuitaArticulos.Enabled = True
            ActivaControles("MODIFICAR")
            ActivaOpciones()
            DesActivaAcciones()
            CmbConceptoGastos.Focus()
            Me.Text = " ( Modificar Pedido : " + Pedido + " ) "
        Else
            MsgBox("El Pedido : " + Trim(Pedido) + " No Ha Sido Localizado, Refresca Los Datos", MsgBoxStyle.Critical, "Pedido no Localizado")
        End If
    End Sub
    ''' <summary>
    ''' The picker is opened with the provider type already chosen here; the selected id comes back
    ''' through Glb_Proveedor.
    ''' </summary>
    Private Sub cmdBuscaProvConsulta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBuscaProvConsulta.Click
        On Error Resume Next
        frmSelProveedor.CboTipo.Text = CboTipoProv.Text
        frmSelProveedor.ShowDialog()
        txtProveedorConsulta.Text = Trim(Glb_Proveedor)
        txtNomProveedorConsulta.Text = " " + TraeProveedor(Trim(txtProveedorConsulta.Text), "", "PROVEEDOR")
        CmdRefrescar.Focus()
    End Sub
    ''' <summary>
    ''' The purchase limit list is not refilled while NetVariables.BtnCancelar is set.
    ''' </summary>
    Private Sub CboSucursalConsulta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboSucursalConsulta.Click
        If Not NetVariables.BtnCancelar Then
            pubRellenarCboLimiteCompras(CboLimiteComprasConsulta, Trim(NetVariables.Glb_Id_Empresa), Trim(CboSucursalConsulta.Text), True)
        End If
    End Sub
    ''' <summary>
    ''' In consult mode (3) Cancel is the normal way out, so the "cancelled" message is only shown
    ''' for other modes; the title goes back to the product name.
    ''' </summary>
    Private Sub CmdCancela_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdCancela.Click
        If NetVariables.AccionPedidos <> 3 Then
            Call MsgBox("Accion Cancelada", MsgBoxStyle.Exclamation, "Cancelar")
        End If
        Reset()
        ActivaAcciones()
        DesActivaOpciones()
        DesActivaControles()
        NetVariables.AccionPedidos = Accion.Ninguno
        RellenaGrid()
        ResetTABS()
        Text = My.Application.Info.ProductName
    End Sub
    ''' <summary>
    ''' The mode is cleared before the form is disposed so no pending action remains.
    ''' </summary>
    Private Sub CmdSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSalir.Click
        NetVariables.AccionPedidos = Accion.Ninguno
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Non-numeric ids clear both the id and the name; numeric ids are looked up using the provider
    ''' type in CboTipoProv.
    ''' </summary>
    Private Sub txtProveedorConsulta_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProveedorConsulta.LostFocus
        On Error Resume Next
        If Not IsNumeric(txtProveedorConsulta.Text) Then
            txtProveedorConsulta.Text = ""
            txtNomProveedorConsulta.Text = ""

        Else

            txtNomProveedorConsulta.Text = TraeProveedor(Trim(txtProveedorConsulta.Text), "", Trim(CboTipoProv.Text))
        End If
    End Sub
    ''' <summary>
    ''' Requires more than one grid row. Mode 3 loads the order read-only: the edit controls stay
    ''' disabled and only article viewing is enabled.
    ''' </summary>
    Private Sub CmdConsultar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdConsultar.Click
        If (Grid.Rows.Count <= 1) Then
            MsgBox("Selecciona Una Celda Valida e Intenta de Nuevo La Funcion", MsgBoxStyle.Information, "Celda Invalida")
            Exit Sub
        End If
        NetVariables.AccionPedidos = 3
        Pedido = Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells.Item("ColPedido").Value.ToString)
        TipoPedido = Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells.Item("ColTipo").Value.ToString)
        NetVariables.Fila = Grid.CurrentCell.RowIndex
        NetVariables.Columna = Grid.CurrentCell.ColumnIndex
        ResetTABS()
        If (TraerDatosPedido(Pedido, TipoPedido) = True) Then
            ActivaOpciones()
            DesActivaAcciones()
            CmdConsultaArticulos.Enabled = True
            DesActivaControles()
            Text = My.Application.Info.ProductName + "( Consultando Pedido " + Trim(Pedido) + " )"
        Else
            MsgBox("El Pedido : " + Trim(Pedido) + " No Ha Sido Localizado, Refresca Los Datos", MsgBoxStyle.Critical, "Pedido no Localizado")
        End If
    End Sub
    ''' <summary>
    ''' Orders in CAPTURA status are deleted outright and the grid reloaded; already cancelled
    ''' orders are refused; any other status is cancelled through mode 5 after confirmation and a
    ''' warehouse receipt check.
    ''' </summary>
    Private Sub CmdCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdCancelar.Click
        Dim DatosCancelacioncompra(4) As String
        If Grid.Rows.Count < 1 Then
            MsgBox("Selecciona Una Celda Valida e Intenta de Nuevo La Funcion", MsgBoxStyle.Information, "Celda Invalida")
            Exit Sub
        End If
        NetVariables.AccionPedidos = 5
        Pedido = Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells.Item("ColPedido").Value.ToString)
        TipoPedido = Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells.Item("ColTipo").Value.ToString)
        ' Unlike the modify path, the status here is taken from the grid cell as shown.
        EstatusPedido = Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells.Item("ColEstatus").Value.ToString)
        sSucursal = Trim(Grid.Rows(Grid.CurrentCell.RowIndex).Cells.Item("ColSucursal").Value.ToString)
        TxtPedido.Text = Pedido
        NetVariables.Fila = Grid.CurrentCell.RowIndex
        NetVariables.Columna = Grid.CurrentCell.ColumnIndex
        If (EstatusPedido.Trim().ToUpper() = "CANCELADO") Then
            Call MsgBox("El Pedido  : " + Pedido + " ya ha sido cancelado anteriormente", MsgBoxStyle.Information, "Cancelacion de Pedido")
            Exit Sub
        End If
        If (EstatusPedido.Trim().ToUpper() = "CAPTURA") Then
            If MsgBox("Deseas Cancelar  el Pedido : " + Trim(Pedido) + " ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirmar") = vbNo Then
                Exit Sub
            End If
            ' Element 0 equal to zero means the delete succeeded; otherwise element 1 holds the
            ' message shown below.
            DatosCancelacioncompra = Conexiones.PRO_SP_EliminaPedidosCompras(Trim(NetVariables.Glb_Id_Empresa), Trim(sSucursal), Trim(Pedido))
            If (Val(DatosCancelacioncompra(0)) = 0) Then
                MsgBox("El Pedido de Compra : " + Trim(Pedido) + " Ha Sido Eliminado ", MsgBoxStyle.Information, "Pedido Cancelado")
                RellenaGrid()
                Exit Sub
            End If
            MsgBox(DatosCancelacioncompra(1), MsgBoxStyle.Critical, "Pedido No Eliminado")
        Else
            If (MsgBox("El Pedido  : " + Pedido + " Presenta un Estatus de : " + Trim(EstatusPedido) + " , Estas Seguro de Querer Cancelarlo?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo, "Cancelacion de Pedido")) = vbYes Then
                'VEMOS SI YA FUE RECIBIDO EN ALMACEN, SI ES EL CASO NO LO PODEMOS CANCELAR, DEBEMOS HACER NUEVO MOVIMIENTO
                If (RevizarSiHayRecPed(NetVariables.Glb_Id_Empresa, Pedido)) Then
                    Call MsgBox("El Pedido  : " + Pedido + " ya ha sido Recibido en Almacen no Puede ser Cancelado", MsgBoxStyle.Information, "Cancelacion de Pedido")
                    Exit Sub
                End If
                Text = My.Application.Info.ProductName + " ( Cancelar Pedido : " + Trim(Pedido) + " )"
                ' Accept's validation blocks run only for modes 1 and 2, so with mode 5 it goes
                ' straight to the cancel procedure.
                CmdAceptar_Click(sender, e)

            End If
        End If
    End Sub
    Private Sub CmdActualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdActualizar.Click

        ' Uses Actualiza, whereas Accept's case 6 calls BtnActualiza.
        Actualiza()
    End Sub
    Private Sub CmdReporte_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdReporte.Click
        GenerarReporte()
    End Sub
    Private Sub TxtConcepto_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtConcepto.GotFocus
        ' Highlights the concept box whenever it receives focus.
        pubResalta(TxtConcepto)
    End Sub
End Class
