' Drives the intercompany purchase-order form: loading its lookup combos and grids, switching
' which buttons and fields are editable, clearing the capture area, and sending an edited order to
' PRO_SP_ModificaPedidosCompras. The shared pieces are dtRelacionPedidoFacturas, which gets its
' columns once at load and is only emptied and rebound afterwards, and AccionPedidos, which Load
' resets and DesActivaControles reads to decide what stays editable. Load must call
' CrearDtelacionPedidoFacturas before Reset binds GridFacturas, because Reset only clears rows.
' ModificaPedido reads every value from the controls and globals into a positional string array.
#Region "IMPORTACIONES"
Imports System.Data
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.ComponentModel
Imports System.Web.UI.WebControls

#End Region
Partial Public Class FrmPedComp_InterCias
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Form initialisation runs in a fixed order: permissions, grid formats, lookup combos, default
    ''' selections, action state, invoice-relation schema, then tabs.
    ''' </summary>
    Private Sub FrmPedComp_InterCias_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The profile check runs before On Error is set, so an exception from EvaluarAcciones
        ' leaves Load without the ErrLoad message box.
        If UCase(Trim(Glb_TipoPerfil)) = "INCLUYENTE" Then
            EvaluarAcciones(Me.Name, CmdNuevo, CmdModificar, CmdConsultar, CmdCancelar)
        End If
        ' From here, any failing step jumps straight to ErrLoad and every later step is skipped.
        ' For example, a failed combo load leaves AccionPedidos unset and the relation table
        ' without columns.
        On Error GoTo ErrLoad

        btnMostrar(CmdRefrescar)
        FormateaGrid()
        CboLimiteComprasConsulta.Text = "TODOS"
        CargaProveedorInterCias(cboProveedor, False)
        CargaEmpleados(CmbSolicitaPedido, False, "", "")
        ' Set after CargaEmpleados fills the combo, so the logged-in employee can be matched as
        ' the default requester.
        CmbSolicitaPedido.SelectedValue = Glb_Id_Empleado_Logueado

        CargaEmpleados(CboSolicitaPedidoConsulta, True, "", "")
        CboSolicitaPedidoConsulta.Text = "TODOS"

        pubRellenarCboCompradores(CboCompradorConsulta, True)
        txtComprador.Text = Glb_NombreUsuario

        CargaDeptosPedidos_Resurtido(CmbDepartamento, False)

        pubRellenarCboSucursales(CboSucursalConsulta, True, New String() {})
        pubRellenarCboSucursales(CmbSucursal, False, New String() {})

        CboConsultaPedidoCheque.SelectedIndex = 0


        ' A one-row table feeds the article-type combo, so "TRABAJOS EXTERNOS" with key "TEXT" is
        ' the only choice offered.
        Dim tablaTIAR As New DataTable
        tablaTIAR.Columns.Add("CveFamilia", GetType(String))
        tablaTIAR.Columns.Add("Familia", GetType(String))
        tablaTIAR.Rows.Add("TEXT", "TRABAJOS EXTERNOS")
        CboTIpoArticulo.DataSource = tablaTIAR
        ' Caption defaults to the column name when none is set, so DisplayMember resolves to
        ' "Familia" and ValueMember to "CveFamilia".
        CboTIpoArticulo.DisplayMember = tablaTIAR.Columns(1).Caption
        CboTIpoArticulo.ValueMember = tablaTIAR.Columns(0).Caption.Trim

        ' Guarded because SelectedIndex = 0 on an empty combo throws. The two lines below have no
        ' guard, so they need items already in place, or Load jumps to ErrLoad.
        If CboSucursalConsulta.Items.Count > 0 Then CboSucursalConsulta.SelectedIndex = 0
        CboEstatusConsulta.SelectedIndex = 0
        CboEstatusAutorizacionConsulta.SelectedIndex = 0
        CboTipoProv.Text = "PROVEEDOR"

        ' Starts with no pending action. DesActivaControles later checks this value for the
        ' ModificarGastos case.
        AccionPedidos = Accion.Ninguno
        ' Adds the relation table's columns. This must run only once per table instance, because
        ' adding an existing column name throws.
        CrearDtelacionPedidoFacturas()

        ResetTABS()

        Exit Sub
' After the message the form still opens, but with whatever setup finished before the failure.
ErrLoad:

        MsgBox(Err.Description, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Error al Cargar Valores")
    End Sub

    ''' <summary>
    ''' Defines the 11-column schema that GridFacturas shows through Reset: invoice identity, VAT,
    ''' invoice totals, order totals and exchange rate. A second call on the same table throws
    ''' DuplicateNameException.
    ''' </summary>
    Public Sub CrearDtelacionPedidoFacturas()
        dtRelacionPedidoFacturas.Columns.Add("Pedido", GetType(String))
        dtRelacionPedidoFacturas.Columns.Add("Factura", GetType(String))
        dtRelacionPedidoFacturas.Columns.Add("Fecha", GetType(Date))
        dtRelacionPedidoFacturas.Columns.Add("Iva", GetType(Double))
        dtRelacionPedidoFacturas.Columns.Add("SubTotal_Factura", GetType(Double))
        dtRelacionPedidoFacturas.Columns.Add("Impuestos_Factura", GetType(Double))
        dtRelacionPedidoFacturas.Columns.Add("Total_Factura", GetType(Double))
        dtRelacionPedidoFacturas.Columns.Add("SubTotal_Pedido", GetType(Double))
        dtRelacionPedidoFacturas.Columns.Add("Impuestos_Pedido", GetType(Double))
        dtRelacionPedidoFacturas.Columns.Add("Total_Pedido", GetType(Double))
        dtRelacionPedidoFacturas.Columns.Add("TC", GetType(Double))
    End Sub

    ''' <summary>
    ''' Applies alignment, colours and fonts to the three grids. It has its own handler, so a
    ''' formatting failure does not stop Load.
    ''' </summary>
    Private Sub FormateaGrid()
        On Error GoTo ErrFormato

        ' GridFacturas columns are addressed by position, so it needs at least four columns at
        ' load time. The other grids are addressed by column name.
        GridFacturas.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        GridFacturas.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridFacturas.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridFacturas.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 8.25, System.Drawing.FontStyle.Regular)

        GridArti.Columns("ColRecPed").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        GridArti.Columns("ColCosto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridArti.Columns("ColRenglon").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        GridArti.Columns("ColArticulo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        GridArti.Columns("ColImporte").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridArti.Columns("ColIva").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridArti.Columns("ColNeto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridArti.Columns("ColPedida").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridArti.Columns("ColPendiente").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridArti.Columns("ColRecibida").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridArti.Columns("ColRechazada").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Colour-codes the quantity columns: ordered in yellow, pending in white, received in
        ' green and rejected in salmon, each with a matching dark text colour.
        GridArti.Columns("ColPedida").DefaultCellStyle.BackColor = Color.LightYellow
        GridArti.Columns("ColPendiente").DefaultCellStyle.BackColor = Color.White
        GridArti.Columns("ColRecibida").DefaultCellStyle.BackColor = Color.LightGreen
        GridArti.Columns("ColRechazada").DefaultCellStyle.BackColor = Color.LightSalmon

        GridArti.Columns("ColPedida").DefaultCellStyle.ForeColor = Color.DarkBlue
        GridArti.Columns("ColPendiente").DefaultCellStyle.ForeColor = Color.DarkRed
        GridArti.Columns("ColRecibida").DefaultCellStyle.ForeColor = Color.DarkGreen
        GridArti.Columns("ColRechazada").DefaultCellStyle.ForeColor = Color.Maroon

        GridArti.Columns("ColDescuento").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridArti.DefaultCellStyle.Font = New System.Drawing.Font("Calibri", 8.25, System.Drawing.FontStyle.Regular)


        Grid.Columns("ColCaso").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Grid.Columns("ColEstatusImp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Grid.Columns("ColAutorizado").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        Grid.Columns("ColFecha").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Grid.Columns("ColPedido").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Grid.Columns("ColTipo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Grid.Columns("ColTipoDocto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        Grid.Columns("ColProveedor").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Grid.Columns("ColRfc").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Grid.Columns("ColArticulos").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Grid.Columns("ColFum").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Grid.Columns("ColLogistica").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Grid.Columns("ColGastos").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Grid.Columns("ColCantidad").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Grid.DefaultCellStyle.Font = New System.Drawing.Font("Calibri", 8.25, System.Drawing.FontStyle.Regular)

        Exit Sub
' Reports the error and returns. Any alignment lines after the failing column are left unapplied.
ErrFormato:
        MsgBox(Err.Description, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Error ( FormateaGrid )")
    End Sub

    ''' <summary>
    ''' Turns on the same seven toolbar buttons that DesActivaAcciones turns off.
    ''' </summary>
    Private Sub ActivaAcciones()
        CmdNuevo.Enabled = True
        CmdModificar.Enabled = True
        CmdConsultar.Enabled = True
        CmdCancelar.Enabled = True
        CmdActualizar.Enabled = True
        CmdRefrescar.Enabled = True
        CmdReporte.Enabled = True
    End Sub

    Private Sub DesActivaAcciones()
        CmdNuevo.Enabled = False
        CmdModificar.Enabled = False
        CmdConsultar.Enabled = False
        CmdCancelar.Enabled = False
        CmdActualizar.Enabled = False
        CmdReporte.Enabled = False
        CmdRefrescar.Enabled = False
    End Sub

    ''' <summary>
    ''' Accept and cancel are toggled as a pair by this method and DesActivaOpciones.
    ''' </summary>
    Private Sub ActivaOpciones()

        CmdAceptar.Enabled = True
        CmdCancela.Enabled = True
    End Sub

    Private Sub DesActivaOpciones()

        CmdAceptar.Enabled = False
        CmdCancela.Enabled = False
    End Sub

    ''' <summary>
    ''' Returns the capture area to a blank order: re-enables the header selectors, clears the
    ''' article and invoice grids, empties the text fields, and sets defaults for the requester,
    ''' date, currency and exchange rate.
    ''' </summary>
    Private Sub Reset()

        CmbSucursal.Enabled = True
        CmbTipoDocto.Enabled = True
        CmbMoneda.Enabled = True
        ChkCreaArt.Enabled = True
        CboServicioTaller.Enabled = True
        CboTIpoArticulo.Enabled = True
        CmbTipoPedido.Enabled = True
        gpbUnico.Enabled = True
        CmbConceptoGastos.Enabled = True

        ' Article rows are cleared directly in the grid, so it is not data-bound.
        GridArti.Rows.Clear()

        ' Clear removes rows but keeps the schema from CrearDtelacionPedidoFacturas. Rebinding
        ' then shows an empty invoice grid with the same columns.
        dtRelacionPedidoFacturas.Clear()
        GridFacturas.DataSource = dtRelacionPedidoFacturas

        TxtPedido.Text = ""
        TxtFolio.Text = ""
        TxtArtPed.Text = ""
        TxtArtRec.Text = ""
        TxtCantPed.Text = ""
        TxtCantRec.Text = ""
        TxtNetoPed.Text = ""
        TxtNetoRec.Text = ""
        TxtCostoPed.Text = ""
        TxtCostoRec.Text = ""
        ' Stamps the current moment as day/month/year with 24-hour time.
        txtFum.Text = Format(Date.Now, "dd/MM/yyyy HH:mm:ss")
        txtUsuario.Text = ""

        ' The text is cleared first, then SelectedValue is reassigned, so the requester defaults
        ' back to the logged-in employee.
        CmbSolicitaPedido.Text = ""
        CmbSolicitaPedido.SelectedValue = Glb_Id_Empleado_Logueado
        CmbTipoDocto.SelectedIndex = 0
        DpFecha.Value = Date.Today

        txt_NumProvaa.Text = ""
        txt_NomProvaa.Text = ""
        txt_ctactbaa.Text = ""
        txt_NumProvdd.Text = ""
        txt_NomProvdd.Text = ""
        txt_ctactbdd.Text = ""


        TxtIdCliente.Text = ""
        TxtNomCliente.Text = ""
        ChkCreaArt.Checked = False
        CboServicioTaller.DataSource = Nothing

        CmbMoneda.SelectedIndex = 0
        CmbMonedaFact.SelectedIndex = 0
        ' Val(1) is written as the text "1", the same default ModificaPedido applies when the
        ' exchange-rate box is blank.
        txtTC.Text = Val(1)
        CmbTipoDocto.SelectedIndex = 0

        TxtFolio.Text = ""

        TxtConcepto.Text = ""
        TxtAutoNumSuc.Text = ""

        ' Amount fields are reset to "0" rather than empty, because ModificaPedido copies most of
        ' these texts into its array without an empty check.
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
        txtTOTALGTOS.Text = 0
        txtDif_PagoProvFletes.Text = 0
        txtDif_TotalPagoIntImp.Text = 0
        txtDif_TotalFacturas.Text = 0
        txtTotalPagoIntImp.Text = 0
        txtTotalPagoProvFletes.Text = 0
        txtIvaDHL.Text = 0
        txtIvaNoDeducible.Text = 0
        txtIvaAduanal.Text = 0
        txtIvaPedimento.Text = 0
        txtIvaCompras.Text = 0
        txtIvaRetenido.Text = 0
        txtIvaFlete.Text = 0
        txtFleteVOR.Text = 0
        txtGtosProrrateados.Text = 0
        txtGtosSinProrratar.Text = 0
        txtTotalCostoSinGastos.Text = 0
        txtTotalCostoconGastos.Text = 0

        txt_Pedimento.Text = ""
        txt_Referencia.Text = ""
        txt_GUIA.Text = ""

        txtTotalesFacturas.Text = 0
        txtTotalesPedido.Text = 0

    End Sub




    ''' <summary>
    ''' Opcion is compared exactly and case-sensitively. "MODIFICAR" locks the fields that define
    ''' the order (branch, document type, currency, order type, article creation) and opens invoice
    ''' capture. Any other value reverses this, except the document type, which stays disabled in
    ''' both branches.
    ''' </summary>
    Private Sub ActivaControles(Opcion As String)
        If Opcion = "MODIFICAR" Then
            CmbSucursal.Enabled = False
            CmbTipoDocto.Enabled = False
            CmbMoneda.Enabled = False
            ChkCreaArt.Enabled = False
            CboServicioTaller.Enabled = True
            CboTIpoArticulo.Enabled = True
            CmbTipoPedido.Enabled = False
            gpbUnico.Enabled = True
            txt_Factura.Enabled = True
            txtSubtotalFact.Enabled = True
            txtTC.Enabled = True
            CmbIvaFact.Enabled = True
            txtTotalFactura.Enabled = False
            btnAgregaFact.Enabled = True
            btnElminaFact.Enabled = True
            txt_NumProvaa.Enabled = True
            txt_NumProvdd.Enabled = True
            btn_buscaProvaa.Enabled = True
            btn_buscaProvdd.Enabled = True
        Else
            CmbTipoPedido.Enabled = True
            CboTIpoArticulo.Enabled = True
            CboServicioTaller.Enabled = True
            ChkCreaArt.Enabled = True
            CmbSucursal.Enabled = True
            CmbTipoDocto.Enabled = False
            CmbMoneda.Enabled = True
            CmbMonedaFact.Enabled = True
            txtTC.Enabled = True
            txt_Factura.Enabled = False
            CmbIvaFact.Enabled = False
            txtSubtotalFact.Enabled = False
            txtTotalFactura.Enabled = False
            btnAgregaFact.Enabled = False
            btnElminaFact.Enabled = False
            txt_NumProvaa.Enabled = False
            txt_NumProvdd.Enabled = False
            btn_buscaProvaa.Enabled = False
            btn_buscaProvdd.Enabled = False

        End If
        ' The fields from here down are enabled whichever branch ran.
        txt_Referencia.Enabled = True
        txt_GUIA.Enabled = True
        txt_Pedimento.Enabled = True

        CmbConceptoGastos.Enabled = True
        DpFecha.Enabled = True
        cboProveedor.Enabled = True
        TxtIdCliente.Enabled = True
        BtnBuscaCli.Enabled = True

        CmbSolicitaPedido.Enabled = True
        CmbDepartamento.Enabled = True
        TxtConcepto.Enabled = True
        txtDTA.Enabled = True
        txtPREV.Enabled = True
        txtHONS.Enabled = True
        txtFLETE.Enabled = True
        txtCTAA.Enabled = True
        txtDSCN.Enabled = True
        txtMAOB.Enabled = True
        txtPaqueteria.Enabled = True
        txtIGI.Enabled = True
        txtSEG.Enabled = True
        txtFleteVOR.Enabled = True
        txtTotalPagoIntImp.Enabled = True
        txtTotalPagoProvFletes.Enabled = True
        txtOTGA.Enabled = True
        chkEsT1.Enabled = True
        txtIvaPedimento.Enabled = True
        txtIvaDHL.Enabled = True
        txtIvaNoDeducible.Enabled = True
        txtIvaCompras.Enabled = True
        txtIvaRetenido.Enabled = True
        txtIvaFlete.Enabled = True
        txtIvaAduanal.Enabled = True


    End Sub

    ''' <summary>
    ''' Locks the form for viewing: every editable field and the article buttons are disabled first.
    ''' </summary>
    Private Sub DesActivaControles()

        CmbSucursal.Enabled = False
        CmbConceptoGastos.Enabled = False
        DpFecha.Enabled = False
        cboProveedor.Enabled = False
        TxtIdCliente.Enabled = False
        BtnBuscaCli.Enabled = False


        txt_Referencia.Enabled = False
        txt_GUIA.Enabled = False
        txt_Pedimento.Enabled = False

        CmbMoneda.Enabled = False

        CmdAgregaArticulos.Enabled = False
        CmdModificaArticulos.Enabled = False
        CmdConsultaArticulos.Enabled = False
        CmdQuitaArticulos.Enabled = False

        TxtFolio.Enabled = False
        CmbTipoDocto.Enabled = False
        CmbSolicitaPedido.Enabled = False
        CmbDepartamento.Enabled = False
        TxtConcepto.Enabled = False
        txtDTA.Enabled = False
        txtPREV.Enabled = False
        txtHONS.Enabled = False
        txtFLETE.Enabled = False
        txtCTAA.Enabled = False
        txtDSCN.Enabled = False
        txtMAOB.Enabled = False
        txtPaqueteria.Enabled = False
        txtIGI.Enabled = False
        txtSEG.Enabled = False
        txtFleteVOR.Enabled = False
        txtTotalPagoIntImp.Enabled = False
        gpbUnico.Enabled = False
        txtOTGA.Enabled = False
        ChkCreaArt.Enabled = False
        chkEsT1.Enabled = False
        txtIvaPedimento.Enabled = False
        txtIvaDHL.Enabled = False
        txtIvaNoDeducible.Enabled = False
        txtIvaCompras.Enabled = False
        txtIvaRetenido.Enabled = False
        txtIvaFlete.Enabled = False
        txtIvaAduanal.Enabled = False


        txtTotalPagoIntImp.Enabled = False
        txtTotalPagoProvFletes.Enabled = False

        ' Must stay after the blanket disable. Under ModificarGastos it re-enables only the header
        ' fields needed to edit expenses and keeps the order type locked.
        If AccionPedidos = Accion.ModificarGastos Then
            CmbTipoPedido.Enabled = False
            CmbConceptoGastos.Enabled = True
            DpFecha.Enabled = True
            cboProveedor.Enabled = True
            TxtIdCliente.Enabled = True
            BtnBuscaCli.Enabled = True
            TxtConcepto.Enabled = True
            CmbDepartamento.Enabled = True
        End If


    End Sub

    ''' <summary>
    ''' Returns True only when the stored procedure's first result reads as zero. Rejections and
    ''' runtime errors both return False after showing a message, with different titles.
    ''' </summary>
    Private Function ModificaPedido(Empresa As String, Sucursal As String, Pedido As String) As Boolean
        On Error GoTo ErrModificarPedido

        ' Fills the shared field dFechaMovto from the date picker, and _Datos(4) reuses it.
        dFechaMovto = Pub_FechayHora_Str(DpFecha.Value, 0)

        ' The array is positional: each index is what PRO_SP_ModificaPedidosCompras reads, so
        ' inserting or reordering entries shifts every later field. Dim (42) gives indexes 0 to
        ' 42, and 42 is never assigned.
        Dim _Datos(42) As String
        Dim _Tabla(4) As String
        ' The company, branch and order number come from the global, CmbSucursal.Text and
        ' TxtPedido.Text, not from the method's arguments.
        _Datos(0) = Glb_Id_Empresa.Trim
        _Datos(1) = CmbSucursal.Text.Trim
        _Datos(2) = cboProveedor.SelectedValue
        _Datos(3) = TxtIdCliente.Text.Trim.ToUpper


        _Datos(4) = dFechaMovto
        _Datos(5) = CmbDepartamento.Text
        ' The buyer sent is the logged-in employee's id, not the name shown in txtComprador.
        _Datos(6) = Glb_Id_Empleado_Logueado 'comprador
        _Datos(7) = CmbConceptoGastos.Text
        _Datos(8) = CmbSolicitaPedido.SelectedValue
        _Datos(9) = TxtConcepto.Text.Trim
        _Datos(10) = ""
        _Datos(11) = txt_Pedimento.Text 'aduana
        _Datos(12) = txt_GUIA.Text 'guia
        _Datos(13) = txt_Referencia.Text 'referencia
        _Datos(14) = CmbMoneda.Text
        ' A blank box gives Val(1) = 1, and "17.5" gives 17.5. Text that Val cannot read gives 0.
        _Datos(15) = Val(IIf(Len(Trim(txtTC.Text)) <= 0, 1, txtTC.Text))
        _Datos(16) = txtDTA.Text
        _Datos(17) = txtPREV.Text
        _Datos(18) = txtHONS.Text
        _Datos(19) = txtFLETE.Text
        _Datos(20) = txtCTAA.Text
        _Datos(21) = txtDSCN.Text
        _Datos(22) = txtMAOB.Text
        _Datos(23) = txtPaqueteria.Text
        _Datos(24) = txtIGI.Text
        _Datos(25) = txtSEG.Text
        _Datos(26) = txtOTGA.Text
        _Datos(27) = txtFleteVOR.Text
        _Datos(28) = txtTOTALGTOS.Text
        _Datos(29) = TxtPedido.Text
        ' The checkbox is sent as 1 or 0.
        _Datos(30) = IIf(chkEsT1.Checked = True, 1, 0)


        ' Blank or whitespace-only VAT boxes are sent as 0. Any other text is passed as typed,
        ' without a numeric check.
        _Datos(31) = IIf(Len(Trim(txtIvaPedimento.Text)) <= 0, 0, txtIvaPedimento.Text)
        _Datos(32) = IIf(Len(Trim(txtIvaAduanal.Text)) <= 0, 0, txtIvaAduanal.Text)
        _Datos(33) = IIf(Len(Trim(txtIvaDHL.Text)) <= 0, 0, txtIvaDHL.Text)
        _Datos(34) = IIf(Len(Trim(txtIvaNoDeducible.Text)) <= 0, 0, txtIvaNoDeducible.Text)
        _Datos(35) = IIf(Len(Trim(txtIvaCompras.Text)) <= 0, 0, txtIvaCompras.Text)
        _Datos(36) = IIf(Len(Trim(txtIvaRetenido.Text)) <= 0, 0, txtIvaRetenido.Text)
        _Datos(37) = IIf(Len(Trim(txtIvaFlete.Text)) <= 0, 0, txtIvaFlete.Text)
        ' Supplier numbers are trimmed but may be empty.
        _Datos(38) = Trim(txt_NumProvaa.Text)
        _Datos(39) = Trim(txt_NumProvdd.Text)

        _Datos(40) = txtTotalPagoIntImp.Text
        _Datos(41) = txtTotalPagoProvFletes.Text

        Dim Resultado = PRO_SP_ModificaPedidosCompras(_Datos)

        ' The first result element is read with Val, so "0", or anything Val reads as 0, counts as
        ' success. Any other value shows the warning and returns False.
        If Val(Resultado(0)) = 0 Then
            ModificaPedido = True
        Else
            MsgBox("El Pedido  no pudo actualizarse Correctamente, verifique informacion e intente nuevamente ", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Pedido De Compras")
            ModificaPedido = False
        End If

        Exit Function
' A runtime error anywhere above also returns False, after showing the error text.
ErrModificarPedido:
        ModificaPedido = False
        MsgBox(Err.Description, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Error ( ModificaPedido )")
        Exit Function
    End Function

End Class
