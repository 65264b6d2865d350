Partial Class FrmPedComp_InterCias
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.SSTab = New System.Windows.Forms.TabControl()
        Me.FrameOpciones = New System.Windows.Forms.GroupBox()
        Me.CmdNuevo = New System.Windows.Forms.Button()
        Me.CmdModificar = New System.Windows.Forms.Button()
        Me.CmdConsultar = New System.Windows.Forms.Button()
        Me.CmdCancelar = New System.Windows.Forms.Button()
        Me.CmdActualizar = New System.Windows.Forms.Button()
        Me.CmdAceptar = New System.Windows.Forms.Button()
        Me.CmdCancela = New System.Windows.Forms.Button()
        Me.CmdSalir = New System.Windows.Forms.Button()
        Me.TabIndice = New System.Windows.Forms.TabPage()
        Me.TabPedidos = New System.Windows.Forms.TabPage()
        Me.TabArticulos = New System.Windows.Forms.TabPage()
        Me.TabReferencias = New System.Windows.Forms.TabPage()
        Me.TabGastos = New System.Windows.Forms.TabPage()
        Me.TabComprobacion = New System.Windows.Forms.TabPage()
        Me.Grid = New System.Windows.Forms.DataGridView()
        Me.FrameConsultas = New System.Windows.Forms.GroupBox()
        Me.Barra = New System.Windows.Forms.ProgressBar()
        Me.CboTipoProv = New System.Windows.Forms.ComboBox()
        Me.txtProveedorConsulta = New System.Windows.Forms.TextBox()
        Me.cmdBuscaProvConsulta = New System.Windows.Forms.Button()
        Me.txtNomProveedorConsulta = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txt_Id_ClienteConsulta = New System.Windows.Forms.TextBox()
        Me.cmdBuscaClienteConsulta = New System.Windows.Forms.Button()
        Me.txtNomClienteConsulta = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CboSucursalConsulta = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CboLimiteComprasConsulta = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CboEstatusConsulta = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CboEstatusAutorizacionConsulta = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CboSolicitaPedidoConsulta = New System.Windows.Forms.ComboBox()
        Me.DpFechaIni = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.DpFechaFin = New System.Windows.Forms.DateTimePicker()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.CboFiltrar = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TxtFiltro = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CboConsultaPedidoCheque = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.CboCompradorConsulta = New System.Windows.Forms.ComboBox()
        Me.CmdRefrescar = New System.Windows.Forms.Button()
        Me.CmdReporte = New System.Windows.Forms.Button()
        Me.CmdReporteResumido = New System.Windows.Forms.Button()
        Me.CmdReporteDetallado = New System.Windows.Forms.Button()
        Me.Fra_Pedidos = New System.Windows.Forms.GroupBox()
        Me.gpbInf = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TxtPedido = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TxtFolio = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TxtEstatus = New System.Windows.Forms.TextBox()
        Me.TxtAutoNumSuc = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.CmbSucursal = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.CmbTipoPedido = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.CmbTipoDocto = New System.Windows.Forms.ComboBox()
        Me.DpFecha = New System.Windows.Forms.DateTimePicker()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.CmbMoneda = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtTC = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.CmbSolicitaPedido = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtComprador = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.CmbDepartamento = New System.Windows.Forms.ComboBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.CmbConceptoGastos = New System.Windows.Forms.ComboBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.cboProveedor = New System.Windows.Forms.ComboBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.TxtConcepto = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txt_Pedimento = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txt_GUIA = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txt_Referencia = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtUsuario = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtFum = New System.Windows.Forms.TextBox()
        Me.gpbUnico = New System.Windows.Forms.GroupBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.TxtIdCliente = New System.Windows.Forms.TextBox()
        Me.BtnBuscaCli = New System.Windows.Forms.Button()
        Me.TxtNomCliente = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.cboTipoRelCli = New System.Windows.Forms.ComboBox()
        Me.lblT = New System.Windows.Forms.Label()
        Me.CboServicioTaller = New System.Windows.Forms.ComboBox()
        Me.cboCotizacion = New System.Windows.Forms.ComboBox()
        Me.ChkCreaArt = New System.Windows.Forms.CheckBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.CboTIpoArticulo = New System.Windows.Forms.ComboBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.TxtArtPed = New System.Windows.Forms.TextBox()
        Me.TxtArtRec = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.TxtCantPed = New System.Windows.Forms.TextBox()
        Me.TxtCantRec = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.TxtNetoPed = New System.Windows.Forms.TextBox()
        Me.TxtNetoRec = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.TxtCostoPed = New System.Windows.Forms.TextBox()
        Me.TxtCostoRec = New System.Windows.Forms.TextBox()
        Me.cmdGenOC = New System.Windows.Forms.Button()
        Me.GridArti = New System.Windows.Forms.DataGridView()
        Me.FrameAccionesArticulos = New System.Windows.Forms.GroupBox()
        Me.CmdAgregaArticulos = New System.Windows.Forms.Button()
        Me.CmdModificaArticulos = New System.Windows.Forms.Button()
        Me.CmdConsultaArticulos = New System.Windows.Forms.Button()
        Me.CmdQuitaArticulos = New System.Windows.Forms.Button()
        Me.btnInfoLogistica = New System.Windows.Forms.Button()
        Me.btnInfoLogisticaDet = New System.Windows.Forms.Button()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.txtTotalCostoSinGastos = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.txtTotalGastosArt = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.txtTotalCostoconGastos = New System.Windows.Forms.TextBox()
        Me.GridFacturas = New System.Windows.Forms.DataGridView()
        Me.gbRef = New System.Windows.Forms.GroupBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.txt_Factura = New System.Windows.Forms.TextBox()
        Me.dpFechaFactura = New System.Windows.Forms.DateTimePicker()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.CmbMonedaFact = New System.Windows.Forms.ComboBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.txt_TC = New System.Windows.Forms.TextBox()
        Me.txt_MonedaFactura = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.txtSubtotalFact = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.CmbIvaFact = New System.Windows.Forms.ComboBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.txtImpuestosFact = New System.Windows.Forms.TextBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.txtTotalFactura = New System.Windows.Forms.TextBox()
        Me.btnAgregaFact = New System.Windows.Forms.Button()
        Me.btnElminaFact = New System.Windows.Forms.Button()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.txt_NumProvaa = New System.Windows.Forms.TextBox()
        Me.btn_buscaProvaa = New System.Windows.Forms.Button()
        Me.txt_NomProvaa = New System.Windows.Forms.TextBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.txt_ctactbaa = New System.Windows.Forms.TextBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.txt_NumProvdd = New System.Windows.Forms.TextBox()
        Me.btn_buscaProvdd = New System.Windows.Forms.Button()
        Me.txt_NomProvdd = New System.Windows.Forms.TextBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.txt_ctactbdd = New System.Windows.Forms.TextBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.txtTotalesFacturas = New System.Windows.Forms.TextBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.txtTotalesPedido = New System.Windows.Forms.TextBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.txtDTA = New System.Windows.Forms.TextBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.txtPREV = New System.Windows.Forms.TextBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.txtHONS = New System.Windows.Forms.TextBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.txtFLETE = New System.Windows.Forms.TextBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.txtCTAA = New System.Windows.Forms.TextBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.txtDSCN = New System.Windows.Forms.TextBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.txtMAOB = New System.Windows.Forms.TextBox()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.txtPaqueteria = New System.Windows.Forms.TextBox()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.txtIGI = New System.Windows.Forms.TextBox()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.txtSEG = New System.Windows.Forms.TextBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.txtOTGA = New System.Windows.Forms.TextBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.txtFleteVOR = New System.Windows.Forms.TextBox()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.txtTOTALGTOS = New System.Windows.Forms.TextBox()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.txtGtosProrrateados = New System.Windows.Forms.TextBox()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.txtGtosSinProrratar = New System.Windows.Forms.TextBox()
        Me.chkEsT1 = New System.Windows.Forms.CheckBox()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.txtIvaPedimento = New System.Windows.Forms.TextBox()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.txtIvaAduanal = New System.Windows.Forms.TextBox()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.txtIvaDHL = New System.Windows.Forms.TextBox()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.txtIvaNoDeducible = New System.Windows.Forms.TextBox()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.txtIvaCompras = New System.Windows.Forms.TextBox()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.txtIvaRetenido = New System.Windows.Forms.TextBox()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.txtIvaFlete = New System.Windows.Forms.TextBox()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.txtTotalPagoIntImp = New System.Windows.Forms.TextBox()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.txtTotalPagoProvFletes = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.txtC_HONS = New System.Windows.Forms.TextBox()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.txtC_DSCN = New System.Windows.Forms.TextBox()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.txtC_MAOB = New System.Windows.Forms.TextBox()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.txtC_Paqueteria = New System.Windows.Forms.TextBox()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.txtC_IvaPedimento = New System.Windows.Forms.TextBox()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.txtC_IvaDHL = New System.Windows.Forms.TextBox()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.txtC_IvaAduanal = New System.Windows.Forms.TextBox()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.txtC_IvaNoDeducible = New System.Windows.Forms.TextBox()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.txtC_DTA = New System.Windows.Forms.TextBox()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.txtC_PREV = New System.Windows.Forms.TextBox()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.txtC_CTAA = New System.Windows.Forms.TextBox()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.txtC_IGI = New System.Windows.Forms.TextBox()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.txtC_SEG = New System.Windows.Forms.TextBox()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.txtC_OTGA = New System.Windows.Forms.TextBox()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.txtC_TotalPagoIntImp = New System.Windows.Forms.TextBox()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.txtDif_TotalPagoIntImp = New System.Windows.Forms.TextBox()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.txtC_FLETE = New System.Windows.Forms.TextBox()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.txtC_IvaFlete = New System.Windows.Forms.TextBox()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.txtC_IvaRetenido = New System.Windows.Forms.TextBox()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.txtC_TotalPagoProvFletes = New System.Windows.Forms.TextBox()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.txtDif_PagoProvFletes = New System.Windows.Forms.TextBox()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.txtC_TotalesFacturas = New System.Windows.Forms.TextBox()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.txtC_TotalCostoSinGastos = New System.Windows.Forms.TextBox()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.txtC_FleteVOR = New System.Windows.Forms.TextBox()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.txtC_IvaCompras = New System.Windows.Forms.TextBox()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.txtDif_TotalFacturas = New System.Windows.Forms.TextBox()
        Me.ColAccion = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.ColAutorizado = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.ColEstatusImp = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.ColLogistica = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTipoRecepcion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPedido = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColId_Autorizacion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCaso = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColRelPago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColSucursal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColDepartamento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.C_Gasto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColFecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTipo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTipoDocto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColEstatus = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColProveedor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColNombreProveedor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColRfc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColComprador = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColArticulos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCantidad = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCostoSinGatos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColGastos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCostoConGatos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColImpIvaCostoGastos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColVOR = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColImpIvaVOR = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColSubtotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColImpuestos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColObserv1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPedimento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColGUIA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColReferencia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColSolicita = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColFum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColUsuario = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColRenglon = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColIdRastreo = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.colRecPed = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColSucOri = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColSucDes = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColArticulo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColDescripcion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPedida = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColRechazada = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColRecibida = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPendiente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColEstatusMercancia = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.ColCosto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColIva = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColNeto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColImporte = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColDescuento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPedidoFact = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColFactura = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColFechaFact = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColSubtotalFact = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColImpuestosFact = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTotalFactura = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColSubtotal_Pedido = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColImpuestosPedido = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTotal_Pedido = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Reporte = New CrystalDecisions.CrystalReports.Engine.ReportDocument()
        Me.SSTab.SuspendLayout()
        Me.FrameOpciones.SuspendLayout()
        Me.TabIndice.SuspendLayout()
        Me.TabPedidos.SuspendLayout()
        Me.TabArticulos.SuspendLayout()
        Me.TabReferencias.SuspendLayout()
        Me.TabGastos.SuspendLayout()
        Me.TabComprobacion.SuspendLayout()
        Me.FrameConsultas.SuspendLayout()
        Me.Fra_Pedidos.SuspendLayout()
        Me.gpbInf.SuspendLayout()
        Me.gpbUnico.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.FrameAccionesArticulos.SuspendLayout()
        Me.gbRef.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridArti, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridFacturas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SSTab
        '
        Me.SSTab.Controls.Add(Me.TabIndice)
        Me.SSTab.Controls.Add(Me.TabPedidos)
        Me.SSTab.Controls.Add(Me.TabArticulos)
        Me.SSTab.Controls.Add(Me.TabReferencias)
        Me.SSTab.Controls.Add(Me.TabGastos)
        Me.SSTab.Controls.Add(Me.TabComprobacion)
        Me.SSTab.Location = New System.Drawing.Point(0, 0)
        Me.SSTab.Name = "SSTab"
        Me.SSTab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SSTab.Size = New System.Drawing.Size(1100, 578)
        Me.SSTab.TabIndex = 0
        '
        'FrameOpciones
        '
        Me.FrameOpciones.Controls.Add(Me.CmdNuevo)
        Me.FrameOpciones.Controls.Add(Me.CmdModificar)
        Me.FrameOpciones.Controls.Add(Me.CmdConsultar)
        Me.FrameOpciones.Controls.Add(Me.CmdCancelar)
        Me.FrameOpciones.Controls.Add(Me.CmdActualizar)
        Me.FrameOpciones.Controls.Add(Me.CmdAceptar)
        Me.FrameOpciones.Controls.Add(Me.CmdCancela)
        Me.FrameOpciones.Controls.Add(Me.CmdSalir)
        Me.FrameOpciones.Location = New System.Drawing.Point(0, 578)
        Me.FrameOpciones.Name = "FrameOpciones"
        Me.FrameOpciones.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FrameOpciones.TabStop = False
        Me.FrameOpciones.Size = New System.Drawing.Size(1100, 62)
        Me.FrameOpciones.TabIndex = 1
        '
        'CmdNuevo
        '
        Me.CmdNuevo.Location = New System.Drawing.Point(10, 11)
        Me.CmdNuevo.Name = "CmdNuevo"
        Me.CmdNuevo.BackColor = System.Drawing.Color.White
        Me.CmdNuevo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdNuevo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.CmdNuevo.Size = New System.Drawing.Size(65, 40)
        Me.CmdNuevo.TabIndex = 0
        Me.CmdNuevo.Text = "&Nuevo"
        '
        'CmdModificar
        '
        Me.CmdModificar.Location = New System.Drawing.Point(81, 11)
        Me.CmdModificar.Name = "CmdModificar"
        Me.CmdModificar.BackColor = System.Drawing.Color.White
        Me.CmdModificar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdModificar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.CmdModificar.Size = New System.Drawing.Size(65, 40)
        Me.CmdModificar.TabIndex = 1
        Me.CmdModificar.Text = "&Modificar"
        '
        'CmdConsultar
        '
        Me.CmdConsultar.Location = New System.Drawing.Point(152, 11)
        Me.CmdConsultar.Name = "CmdConsultar"
        Me.CmdConsultar.BackColor = System.Drawing.Color.White
        Me.CmdConsultar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdConsultar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.CmdConsultar.Size = New System.Drawing.Size(65, 40)
        Me.CmdConsultar.TabIndex = 2
        Me.CmdConsultar.Text = "&Consultar"
        '
        'CmdCancelar
        '
        Me.CmdCancelar.Location = New System.Drawing.Point(223, 11)
        Me.CmdCancelar.Name = "CmdCancelar"
        Me.CmdCancelar.BackColor = System.Drawing.Color.White
        Me.CmdCancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdCancelar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.CmdCancelar.Size = New System.Drawing.Size(65, 40)
        Me.CmdCancelar.TabIndex = 3
        Me.CmdCancelar.Text = "Ca&ncelar"
        '
        'CmdActualizar
        '
        Me.CmdActualizar.Location = New System.Drawing.Point(294, 11)
        Me.CmdActualizar.Name = "CmdActualizar"
        Me.CmdActualizar.BackColor = System.Drawing.Color.White
        Me.CmdActualizar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdActualizar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.CmdActualizar.Size = New System.Drawing.Size(65, 40)
        Me.CmdActualizar.TabIndex = 4
        Me.CmdActualizar.Text = "Ac&tualizar"
        '
        'CmdAceptar
        '
        Me.CmdAceptar.Location = New System.Drawing.Point(883, 11)
        Me.CmdAceptar.Name = "CmdAceptar"
        Me.CmdAceptar.BackColor = System.Drawing.Color.White
        Me.CmdAceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdAceptar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.CmdAceptar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdAceptar.Enabled = False
        Me.CmdAceptar.Size = New System.Drawing.Size(65, 40)
        Me.CmdAceptar.TabIndex = 5
        Me.CmdAceptar.Text = "&Aceptar"
        '
        'CmdCancela
        '
        Me.CmdCancela.Location = New System.Drawing.Point(954, 11)
        Me.CmdCancela.Name = "CmdCancela"
        Me.CmdCancela.BackColor = System.Drawing.Color.White
        Me.CmdCancela.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdCancela.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.CmdCancela.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdCancela.Enabled = False
        Me.CmdCancela.Size = New System.Drawing.Size(65, 40)
        Me.CmdCancela.TabIndex = 6
        Me.CmdCancela.Text = "Cance&la"
        '
        'CmdSalir
        '
        Me.CmdSalir.Location = New System.Drawing.Point(1025, 11)
        Me.CmdSalir.Name = "CmdSalir"
        Me.CmdSalir.BackColor = System.Drawing.Color.White
        Me.CmdSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.CmdSalir.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdSalir.Size = New System.Drawing.Size(65, 40)
        Me.CmdSalir.TabIndex = 7
        Me.CmdSalir.Text = "&Salir"
        '
        'TabIndice
        '
        Me.TabIndice.Controls.Add(Me.Grid)
        Me.TabIndice.Controls.Add(Me.FrameConsultas)
        Me.TabIndice.Location = New System.Drawing.Point(4, 22)
        Me.TabIndice.Name = "TabIndice"
        Me.TabIndice.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabIndice.Padding = New System.Windows.Forms.Padding(2)
        Me.TabIndice.Size = New System.Drawing.Size(1092, 552)
        Me.TabIndice.TabIndex = 0
        Me.TabIndice.Text = "Indice"
        '
        'TabPedidos
        '
        Me.TabPedidos.Controls.Add(Me.Fra_Pedidos)
        Me.TabPedidos.Location = New System.Drawing.Point(4, 22)
        Me.TabPedidos.Name = "TabPedidos"
        Me.TabPedidos.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPedidos.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPedidos.Size = New System.Drawing.Size(1092, 552)
        Me.TabPedidos.TabIndex = 1
        Me.TabPedidos.Text = "Pedido"
        '
        'TabArticulos
        '
        Me.TabArticulos.Controls.Add(Me.GridArti)
        Me.TabArticulos.Controls.Add(Me.FrameAccionesArticulos)
        Me.TabArticulos.Location = New System.Drawing.Point(4, 22)
        Me.TabArticulos.Name = "TabArticulos"
        Me.TabArticulos.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabArticulos.Padding = New System.Windows.Forms.Padding(2)
        Me.TabArticulos.Size = New System.Drawing.Size(1092, 552)
        Me.TabArticulos.TabIndex = 2
        Me.TabArticulos.Text = "Articulos"
        '
        'TabReferencias
        '
        Me.TabReferencias.Controls.Add(Me.GridFacturas)
        Me.TabReferencias.Controls.Add(Me.gbRef)
        Me.TabReferencias.Location = New System.Drawing.Point(4, 22)
        Me.TabReferencias.Name = "TabReferencias"
        Me.TabReferencias.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabReferencias.Padding = New System.Windows.Forms.Padding(2)
        Me.TabReferencias.Size = New System.Drawing.Size(1092, 552)
        Me.TabReferencias.TabIndex = 3
        Me.TabReferencias.Text = "Facturas"
        '
        'TabGastos
        '
        Me.TabGastos.Controls.Add(Me.Label58)
        Me.TabGastos.Controls.Add(Me.txtDTA)
        Me.TabGastos.Controls.Add(Me.Label59)
        Me.TabGastos.Controls.Add(Me.txtPREV)
        Me.TabGastos.Controls.Add(Me.Label60)
        Me.TabGastos.Controls.Add(Me.txtHONS)
        Me.TabGastos.Controls.Add(Me.Label61)
        Me.TabGastos.Controls.Add(Me.txtFLETE)
        Me.TabGastos.Controls.Add(Me.Label62)
        Me.TabGastos.Controls.Add(Me.txtCTAA)
        Me.TabGastos.Controls.Add(Me.Label63)
        Me.TabGastos.Controls.Add(Me.txtDSCN)
        Me.TabGastos.Controls.Add(Me.Label64)
        Me.TabGastos.Controls.Add(Me.txtMAOB)
        Me.TabGastos.Controls.Add(Me.Label65)
        Me.TabGastos.Controls.Add(Me.txtPaqueteria)
        Me.TabGastos.Controls.Add(Me.Label66)
        Me.TabGastos.Controls.Add(Me.txtIGI)
        Me.TabGastos.Controls.Add(Me.Label67)
        Me.TabGastos.Controls.Add(Me.txtSEG)
        Me.TabGastos.Controls.Add(Me.Label68)
        Me.TabGastos.Controls.Add(Me.txtOTGA)
        Me.TabGastos.Controls.Add(Me.Label69)
        Me.TabGastos.Controls.Add(Me.txtFleteVOR)
        Me.TabGastos.Controls.Add(Me.Label70)
        Me.TabGastos.Controls.Add(Me.txtTOTALGTOS)
        Me.TabGastos.Controls.Add(Me.Label71)
        Me.TabGastos.Controls.Add(Me.txtGtosProrrateados)
        Me.TabGastos.Controls.Add(Me.Label72)
        Me.TabGastos.Controls.Add(Me.txtGtosSinProrratar)
        Me.TabGastos.Controls.Add(Me.chkEsT1)
        Me.TabGastos.Controls.Add(Me.Label73)
        Me.TabGastos.Controls.Add(Me.txtIvaPedimento)
        Me.TabGastos.Controls.Add(Me.Label74)
        Me.TabGastos.Controls.Add(Me.txtIvaAduanal)
        Me.TabGastos.Controls.Add(Me.Label75)
        Me.TabGastos.Controls.Add(Me.txtIvaDHL)
        Me.TabGastos.Controls.Add(Me.Label76)
        Me.TabGastos.Controls.Add(Me.txtIvaNoDeducible)
        Me.TabGastos.Controls.Add(Me.Label77)
        Me.TabGastos.Controls.Add(Me.txtIvaCompras)
        Me.TabGastos.Controls.Add(Me.Label78)
        Me.TabGastos.Controls.Add(Me.txtIvaRetenido)
        Me.TabGastos.Controls.Add(Me.Label79)
        Me.TabGastos.Controls.Add(Me.txtIvaFlete)
        Me.TabGastos.Controls.Add(Me.Label80)
        Me.TabGastos.Controls.Add(Me.txtTotalPagoIntImp)
        Me.TabGastos.Controls.Add(Me.Label81)
        Me.TabGastos.Controls.Add(Me.txtTotalPagoProvFletes)
        Me.TabGastos.Location = New System.Drawing.Point(4, 22)
        Me.TabGastos.Name = "TabGastos"
        Me.TabGastos.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabGastos.Padding = New System.Windows.Forms.Padding(2)
        Me.TabGastos.Size = New System.Drawing.Size(1092, 552)
        Me.TabGastos.TabIndex = 4
        Me.TabGastos.Text = "Gastos"
        '
        'TabComprobacion
        '
        Me.TabComprobacion.Controls.Add(Me.Panel1)
        Me.TabComprobacion.Controls.Add(Me.Panel2)
        Me.TabComprobacion.Controls.Add(Me.Panel3)
        Me.TabComprobacion.Location = New System.Drawing.Point(4, 22)
        Me.TabComprobacion.Name = "TabComprobacion"
        Me.TabComprobacion.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabComprobacion.Padding = New System.Windows.Forms.Padding(2)
        Me.TabComprobacion.Size = New System.Drawing.Size(1092, 552)
        Me.TabComprobacion.TabIndex = 5
        Me.TabComprobacion.Text = "Comprobacion"
        '
        'Grid
        '
        Me.Grid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColAccion, Me.ColAutorizado, Me.ColEstatusImp, Me.ColLogistica, Me.ColTipoRecepcion, Me.ColPedido, Me.ColId_Autorizacion, Me.ColCaso, Me.ColRelPago, Me.ColSucursal, Me.ColDepartamento, Me.C_Gasto, Me.ColFecha, Me.ColTipo, Me.ColTipoDocto, Me.ColEstatus, Me.ColProveedor, Me.ColNombreProveedor, Me.ColRfc, Me.ColComprador, Me.ColArticulos, Me.ColCantidad, Me.ColCostoSinGatos, Me.ColGastos, Me.ColCostoConGatos, Me.ColImpIvaCostoGastos, Me.ColVOR, Me.ColImpIvaVOR, Me.ColSubtotal, Me.ColImpuestos, Me.ColTotal, Me.ColObserv1, Me.ColPedimento, Me.ColGUIA, Me.ColReferencia, Me.ColSolicita, Me.ColFum, Me.ColUsuario})
        Me.Grid.Location = New System.Drawing.Point(2, 2)
        Me.Grid.Name = "Grid"
        Me.Grid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid.AllowUserToAddRows = False
        Me.Grid.AllowUserToDeleteRows = False
        Me.Grid.BackgroundColor = System.Drawing.Color.White
        Me.Grid.RowHeadersVisible = False
        Me.Grid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.Grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Grid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.Grid.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.RoyalBlue
        Me.Grid.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.White
        Me.Grid.Size = New System.Drawing.Size(1088, 398)
        Me.Grid.TabIndex = 0
        '
        'FrameConsultas
        '
        Me.FrameConsultas.Controls.Add(Me.Barra)
        Me.FrameConsultas.Controls.Add(Me.CboTipoProv)
        Me.FrameConsultas.Controls.Add(Me.txtProveedorConsulta)
        Me.FrameConsultas.Controls.Add(Me.cmdBuscaProvConsulta)
        Me.FrameConsultas.Controls.Add(Me.txtNomProveedorConsulta)
        Me.FrameConsultas.Controls.Add(Me.Label1)
        Me.FrameConsultas.Controls.Add(Me.txt_Id_ClienteConsulta)
        Me.FrameConsultas.Controls.Add(Me.cmdBuscaClienteConsulta)
        Me.FrameConsultas.Controls.Add(Me.txtNomClienteConsulta)
        Me.FrameConsultas.Controls.Add(Me.Label2)
        Me.FrameConsultas.Controls.Add(Me.CboSucursalConsulta)
        Me.FrameConsultas.Controls.Add(Me.Label3)
        Me.FrameConsultas.Controls.Add(Me.CboLimiteComprasConsulta)
        Me.FrameConsultas.Controls.Add(Me.Label4)
        Me.FrameConsultas.Controls.Add(Me.CboEstatusConsulta)
        Me.FrameConsultas.Controls.Add(Me.Label5)
        Me.FrameConsultas.Controls.Add(Me.CboEstatusAutorizacionConsulta)
        Me.FrameConsultas.Controls.Add(Me.Label6)
        Me.FrameConsultas.Controls.Add(Me.CboSolicitaPedidoConsulta)
        Me.FrameConsultas.Controls.Add(Me.DpFechaIni)
        Me.FrameConsultas.Controls.Add(Me.Label7)
        Me.FrameConsultas.Controls.Add(Me.DpFechaFin)
        Me.FrameConsultas.Controls.Add(Me.Label8)
        Me.FrameConsultas.Controls.Add(Me.CboFiltrar)
        Me.FrameConsultas.Controls.Add(Me.Label9)
        Me.FrameConsultas.Controls.Add(Me.TxtFiltro)
        Me.FrameConsultas.Controls.Add(Me.Label10)
        Me.FrameConsultas.Controls.Add(Me.CboConsultaPedidoCheque)
        Me.FrameConsultas.Controls.Add(Me.Label11)
        Me.FrameConsultas.Controls.Add(Me.CboCompradorConsulta)
        Me.FrameConsultas.Controls.Add(Me.CmdRefrescar)
        Me.FrameConsultas.Controls.Add(Me.CmdReporte)
        Me.FrameConsultas.Controls.Add(Me.CmdReporteResumido)
        Me.FrameConsultas.Controls.Add(Me.CmdReporteDetallado)
        Me.FrameConsultas.Location = New System.Drawing.Point(2, 400)
        Me.FrameConsultas.Name = "FrameConsultas"
        Me.FrameConsultas.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FrameConsultas.TabStop = False
        Me.FrameConsultas.Size = New System.Drawing.Size(1088, 150)
        Me.FrameConsultas.TabIndex = 1
        '
        'Barra
        '
        Me.Barra.Location = New System.Drawing.Point(2, 8)
        Me.Barra.Name = "Barra"
        Me.Barra.Size = New System.Drawing.Size(1084, 9)
        Me.Barra.TabIndex = 0
        '
        'CboTipoProv
        '
        Me.CboTipoProv.Items.AddRange(New Object() {"PROVEEDOR", "ACREEDOR"})
        Me.CboTipoProv.Location = New System.Drawing.Point(3, 24)
        Me.CboTipoProv.Name = "CboTipoProv"
        Me.CboTipoProv.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboTipoProv.Size = New System.Drawing.Size(89, 21)
        Me.CboTipoProv.TabIndex = 1
        '
        'txtProveedorConsulta
        '
        Me.txtProveedorConsulta.Location = New System.Drawing.Point(94, 24)
        Me.txtProveedorConsulta.Name = "txtProveedorConsulta"
        Me.txtProveedorConsulta.Size = New System.Drawing.Size(45, 20)
        Me.txtProveedorConsulta.TabIndex = 2
        '
        'cmdBuscaProvConsulta
        '
        Me.cmdBuscaProvConsulta.Location = New System.Drawing.Point(141, 23)
        Me.cmdBuscaProvConsulta.Name = "cmdBuscaProvConsulta"
        Me.cmdBuscaProvConsulta.Size = New System.Drawing.Size(22, 22)
        Me.cmdBuscaProvConsulta.TabIndex = 3
        Me.cmdBuscaProvConsulta.Text = "..."
        '
        'txtNomProveedorConsulta
        '
        Me.txtNomProveedorConsulta.Location = New System.Drawing.Point(165, 24)
        Me.txtNomProveedorConsulta.Name = "txtNomProveedorConsulta"
        Me.txtNomProveedorConsulta.ReadOnly = True
        Me.txtNomProveedorConsulta.Size = New System.Drawing.Size(270, 20)
        Me.txtNomProveedorConsulta.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Cliente"
        '
        'txt_Id_ClienteConsulta
        '
        Me.txt_Id_ClienteConsulta.Location = New System.Drawing.Point(94, 49)
        Me.txt_Id_ClienteConsulta.Name = "txt_Id_ClienteConsulta"
        Me.txt_Id_ClienteConsulta.Size = New System.Drawing.Size(45, 20)
        Me.txt_Id_ClienteConsulta.TabIndex = 6
        '
        'cmdBuscaClienteConsulta
        '
        Me.cmdBuscaClienteConsulta.Location = New System.Drawing.Point(141, 48)
        Me.cmdBuscaClienteConsulta.Name = "cmdBuscaClienteConsulta"
        Me.cmdBuscaClienteConsulta.Size = New System.Drawing.Size(22, 22)
        Me.cmdBuscaClienteConsulta.TabIndex = 7
        Me.cmdBuscaClienteConsulta.Text = "..."
        '
        'txtNomClienteConsulta
        '
        Me.txtNomClienteConsulta.Location = New System.Drawing.Point(165, 49)
        Me.txtNomClienteConsulta.Name = "txtNomClienteConsulta"
        Me.txtNomClienteConsulta.ReadOnly = True
        Me.txtNomClienteConsulta.Size = New System.Drawing.Size(270, 20)
        Me.txtNomClienteConsulta.TabIndex = 8
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 77)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Sucursal"
        '
        'CboSucursalConsulta
        '
        Me.CboSucursalConsulta.Location = New System.Drawing.Point(94, 74)
        Me.CboSucursalConsulta.Name = "CboSucursalConsulta"
        Me.CboSucursalConsulta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboSucursalConsulta.Size = New System.Drawing.Size(110, 21)
        Me.CboSucursalConsulta.TabIndex = 10
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(245, 77)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Limite"
        '
        'CboLimiteComprasConsulta
        '
        Me.CboLimiteComprasConsulta.Location = New System.Drawing.Point(290, 74)
        Me.CboLimiteComprasConsulta.Name = "CboLimiteComprasConsulta"
        Me.CboLimiteComprasConsulta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.CboLimiteComprasConsulta.Size = New System.Drawing.Size(145, 21)
        Me.CboLimiteComprasConsulta.TabIndex = 12
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 102)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Estatus"
        '
        'CboEstatusConsulta
        '
        Me.CboEstatusConsulta.Items.AddRange(New Object() {"TODOS", "CAPTURA", "CANCELADO", "ACTUALIZAD"})
        Me.CboEstatusConsulta.Location = New System.Drawing.Point(94, 99)
        Me.CboEstatusConsulta.Name = "CboEstatusConsulta"
        Me.CboEstatusConsulta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboEstatusConsulta.Size = New System.Drawing.Size(110, 21)
        Me.CboEstatusConsulta.TabIndex = 14
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(228, 102)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Autorizado"
        '
        'CboEstatusAutorizacionConsulta
        '
        Me.CboEstatusAutorizacionConsulta.Items.AddRange(New Object() {"TODOS", "SI", "NO", "PENDIENTE", "CANCPOS"})
        Me.CboEstatusAutorizacionConsulta.Location = New System.Drawing.Point(290, 99)
        Me.CboEstatusAutorizacionConsulta.Name = "CboEstatusAutorizacionConsulta"
        Me.CboEstatusAutorizacionConsulta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboEstatusAutorizacionConsulta.Size = New System.Drawing.Size(145, 21)
        Me.CboEstatusAutorizacionConsulta.TabIndex = 16
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 127)
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "Solicita"
        '
        'CboSolicitaPedidoConsulta
        '
        Me.CboSolicitaPedidoConsulta.Location = New System.Drawing.Point(94, 124)
        Me.CboSolicitaPedidoConsulta.Name = "CboSolicitaPedidoConsulta"
        Me.CboSolicitaPedidoConsulta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboSolicitaPedidoConsulta.Size = New System.Drawing.Size(341, 21)
        Me.CboSolicitaPedidoConsulta.TabIndex = 18
        '
        'DpFechaIni
        '
        Me.DpFechaIni.Location = New System.Drawing.Point(490, 24)
        Me.DpFechaIni.Name = "DpFechaIni"
        Me.DpFechaIni.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DpFechaIni.Size = New System.Drawing.Size(95, 21)
        Me.DpFechaIni.TabIndex = 19
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(448, 28)
        Me.Label7.Name = "Label7"
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "Del :"
        '
        'DpFechaFin
        '
        Me.DpFechaFin.Location = New System.Drawing.Point(490, 49)
        Me.DpFechaFin.Name = "DpFechaFin"
        Me.DpFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DpFechaFin.Size = New System.Drawing.Size(95, 21)
        Me.DpFechaFin.TabIndex = 21
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(448, 53)
        Me.Label8.Name = "Label8"
        Me.Label8.TabIndex = 22
        Me.Label8.Text = "Al :"
        '
        'CboFiltrar
        '
        Me.CboFiltrar.Items.AddRange(New Object() {"PEDIDO", "SERVICIOTALLER"})
        Me.CboFiltrar.Location = New System.Drawing.Point(448, 99)
        Me.CboFiltrar.Name = "CboFiltrar"
        Me.CboFiltrar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboFiltrar.Size = New System.Drawing.Size(137, 21)
        Me.CboFiltrar.TabIndex = 23
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(448, 80)
        Me.Label9.Name = "Label9"
        Me.Label9.TabIndex = 24
        Me.Label9.Text = "Buscar por"
        '
        'TxtFiltro
        '
        Me.TxtFiltro.Location = New System.Drawing.Point(448, 124)
        Me.TxtFiltro.Name = "TxtFiltro"
        Me.TxtFiltro.Size = New System.Drawing.Size(137, 20)
        Me.TxtFiltro.TabIndex = 25
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(600, 27)
        Me.Label10.Name = "Label10"
        Me.Label10.TabIndex = 26
        Me.Label10.Text = "Prog Chequ :"
        '
        'CboConsultaPedidoCheque
        '
        Me.CboConsultaPedidoCheque.Items.AddRange(New Object() {"TODAS", "PAGADAS", "PENDIENTES"})
        Me.CboConsultaPedidoCheque.Location = New System.Drawing.Point(680, 24)
        Me.CboConsultaPedidoCheque.Name = "CboConsultaPedidoCheque"
        Me.CboConsultaPedidoCheque.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboConsultaPedidoCheque.Size = New System.Drawing.Size(207, 21)
        Me.CboConsultaPedidoCheque.TabIndex = 27
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(600, 52)
        Me.Label11.Name = "Label11"
        Me.Label11.TabIndex = 28
        Me.Label11.Text = "Comprador"
        '
        'CboCompradorConsulta
        '
        Me.CboCompradorConsulta.Location = New System.Drawing.Point(680, 49)
        Me.CboCompradorConsulta.Name = "CboCompradorConsulta"
        Me.CboCompradorConsulta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboCompradorConsulta.Size = New System.Drawing.Size(207, 21)
        Me.CboCompradorConsulta.TabIndex = 29
        '
        'CmdRefrescar
        '
        Me.CmdRefrescar.Location = New System.Drawing.Point(600, 80)
        Me.CmdRefrescar.Name = "CmdRefrescar"
        Me.CmdRefrescar.BackColor = System.Drawing.Color.White
        Me.CmdRefrescar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdRefrescar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.CmdRefrescar.Size = New System.Drawing.Size(70, 35)
        Me.CmdRefrescar.TabIndex = 30
        Me.CmdRefrescar.Text = "Refrescar"
        '
        'CmdReporte
        '
        Me.CmdReporte.Location = New System.Drawing.Point(676, 80)
        Me.CmdReporte.Name = "CmdReporte"
        Me.CmdReporte.BackColor = System.Drawing.Color.White
        Me.CmdReporte.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdReporte.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.CmdReporte.Size = New System.Drawing.Size(70, 35)
        Me.CmdReporte.TabIndex = 31
        Me.CmdReporte.Text = "Pedido"
        '
        'CmdReporteResumido
        '
        Me.CmdReporteResumido.Location = New System.Drawing.Point(752, 80)
        Me.CmdReporteResumido.Name = "CmdReporteResumido"
        Me.CmdReporteResumido.BackColor = System.Drawing.Color.White
        Me.CmdReporteResumido.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdReporteResumido.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.CmdReporteResumido.Size = New System.Drawing.Size(70, 35)
        Me.CmdReporteResumido.TabIndex = 32
        Me.CmdReporteResumido.Text = "Resumido"
        '
        'CmdReporteDetallado
        '
        Me.CmdReporteDetallado.Location = New System.Drawing.Point(828, 80)
        Me.CmdReporteDetallado.Name = "CmdReporteDetallado"
        Me.CmdReporteDetallado.BackColor = System.Drawing.Color.White
        Me.CmdReporteDetallado.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdReporteDetallado.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.CmdReporteDetallado.Size = New System.Drawing.Size(70, 35)
        Me.CmdReporteDetallado.TabIndex = 33
        Me.CmdReporteDetallado.Text = "Detallado"
        '
        'Fra_Pedidos
        '
        Me.Fra_Pedidos.Controls.Add(Me.gpbInf)
        Me.Fra_Pedidos.Controls.Add(Me.gpbUnico)
        Me.Fra_Pedidos.Controls.Add(Me.GroupBox5)
        Me.Fra_Pedidos.Controls.Add(Me.cmdGenOC)
        Me.Fra_Pedidos.Location = New System.Drawing.Point(2, 2)
        Me.Fra_Pedidos.Name = "Fra_Pedidos"
        Me.Fra_Pedidos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Fra_Pedidos.BackColor = System.Drawing.Color.Azure
        Me.Fra_Pedidos.TabStop = False
        Me.Fra_Pedidos.Size = New System.Drawing.Size(1088, 548)
        Me.Fra_Pedidos.TabIndex = 0
        '
        'gpbInf
        '
        Me.gpbInf.Controls.Add(Me.Label12)
        Me.gpbInf.Controls.Add(Me.TxtPedido)
        Me.gpbInf.Controls.Add(Me.Label13)
        Me.gpbInf.Controls.Add(Me.TxtFolio)
        Me.gpbInf.Controls.Add(Me.Label14)
        Me.gpbInf.Controls.Add(Me.TxtEstatus)
        Me.gpbInf.Controls.Add(Me.TxtAutoNumSuc)
        Me.gpbInf.Controls.Add(Me.Label15)
        Me.gpbInf.Controls.Add(Me.CmbSucursal)
        Me.gpbInf.Controls.Add(Me.Label16)
        Me.gpbInf.Controls.Add(Me.CmbTipoPedido)
        Me.gpbInf.Controls.Add(Me.Label17)
        Me.gpbInf.Controls.Add(Me.CmbTipoDocto)
        Me.gpbInf.Controls.Add(Me.DpFecha)
        Me.gpbInf.Controls.Add(Me.Label18)
        Me.gpbInf.Controls.Add(Me.Label19)
        Me.gpbInf.Controls.Add(Me.CmbMoneda)
        Me.gpbInf.Controls.Add(Me.Label20)
        Me.gpbInf.Controls.Add(Me.txtTC)
        Me.gpbInf.Controls.Add(Me.Label21)
        Me.gpbInf.Controls.Add(Me.CmbSolicitaPedido)
        Me.gpbInf.Controls.Add(Me.Label22)
        Me.gpbInf.Controls.Add(Me.txtComprador)
        Me.gpbInf.Controls.Add(Me.Label23)
        Me.gpbInf.Controls.Add(Me.CmbDepartamento)
        Me.gpbInf.Controls.Add(Me.Label24)
        Me.gpbInf.Controls.Add(Me.CmbConceptoGastos)
        Me.gpbInf.Controls.Add(Me.Label25)
        Me.gpbInf.Controls.Add(Me.cboProveedor)
        Me.gpbInf.Controls.Add(Me.Label26)
        Me.gpbInf.Controls.Add(Me.TxtConcepto)
        Me.gpbInf.Controls.Add(Me.Label27)
        Me.gpbInf.Controls.Add(Me.txt_Pedimento)
        Me.gpbInf.Controls.Add(Me.Label28)
        Me.gpbInf.Controls.Add(Me.txt_GUIA)
        Me.gpbInf.Controls.Add(Me.Label29)
        Me.gpbInf.Controls.Add(Me.txt_Referencia)
        Me.gpbInf.Controls.Add(Me.Label30)
        Me.gpbInf.Controls.Add(Me.txtUsuario)
        Me.gpbInf.Controls.Add(Me.Label31)
        Me.gpbInf.Controls.Add(Me.txtFum)
        Me.gpbInf.Location = New System.Drawing.Point(8, 10)
        Me.gpbInf.Name = "gpbInf"
        Me.gpbInf.BackColor = System.Drawing.Color.Azure
        Me.gpbInf.TabStop = False
        Me.gpbInf.Size = New System.Drawing.Size(640, 420)
        Me.gpbInf.TabIndex = 0
        Me.gpbInf.Text = "Datos del Pedido"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(10, 25)
        Me.Label12.Name = "Label12"
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Pedido"
        '
        'TxtPedido
        '
        Me.TxtPedido.Location = New System.Drawing.Point(100, 22)
        Me.TxtPedido.Name = "TxtPedido"
        Me.TxtPedido.ReadOnly = True
        Me.TxtPedido.Size = New System.Drawing.Size(110, 20)
        Me.TxtPedido.TabIndex = 1
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(240, 25)
        Me.Label13.Name = "Label13"
        Me.Label13.TabIndex = 2
        Me.Label13.Text = "Folio"
        '
        'TxtFolio
        '
        Me.TxtFolio.Location = New System.Drawing.Point(290, 22)
        Me.TxtFolio.Name = "TxtFolio"
        Me.TxtFolio.ReadOnly = True
        Me.TxtFolio.Size = New System.Drawing.Size(90, 20)
        Me.TxtFolio.TabIndex = 3
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(390, 25)
        Me.Label14.Name = "Label14"
        Me.Label14.TabIndex = 4
        Me.Label14.Text = "Estatus"
        '
        'TxtEstatus
        '
        Me.TxtEstatus.Location = New System.Drawing.Point(450, 22)
        Me.TxtEstatus.Name = "TxtEstatus"
        Me.TxtEstatus.ReadOnly = True
        Me.TxtEstatus.Size = New System.Drawing.Size(100, 20)
        Me.TxtEstatus.TabIndex = 5
        '
        'TxtAutoNumSuc
        '
        Me.TxtAutoNumSuc.Location = New System.Drawing.Point(580, 22)
        Me.TxtAutoNumSuc.Name = "TxtAutoNumSuc"
        Me.TxtAutoNumSuc.ReadOnly = True
        Me.TxtAutoNumSuc.Size = New System.Drawing.Size(50, 20)
        Me.TxtAutoNumSuc.TabIndex = 6
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(10, 53)
        Me.Label15.Name = "Label15"
        Me.Label15.TabIndex = 7
        Me.Label15.Text = "Sucursal"
        '
        'CmbSucursal
        '
        Me.CmbSucursal.Location = New System.Drawing.Point(100, 50)
        Me.CmbSucursal.Name = "CmbSucursal"
        Me.CmbSucursal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbSucursal.Size = New System.Drawing.Size(110, 21)
        Me.CmbSucursal.TabIndex = 8
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(240, 53)
        Me.Label16.Name = "Label16"
        Me.Label16.TabIndex = 9
        Me.Label16.Text = "Tipo"
        '
        'CmbTipoPedido
        '
        Me.CmbTipoPedido.Items.AddRange(New Object() {"UNICO", "RESURTIDO"})
        Me.CmbTipoPedido.Location = New System.Drawing.Point(290, 50)
        Me.CmbTipoPedido.Name = "CmbTipoPedido"
        Me.CmbTipoPedido.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbTipoPedido.Size = New System.Drawing.Size(110, 21)
        Me.CmbTipoPedido.TabIndex = 10
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(410, 53)
        Me.Label17.Name = "Label17"
        Me.Label17.TabIndex = 11
        Me.Label17.Text = "Documento"
        '
        'CmbTipoDocto
        '
        Me.CmbTipoDocto.Items.AddRange(New Object() {"PEDIDO", "ORDEN"})
        Me.CmbTipoDocto.Location = New System.Drawing.Point(480, 50)
        Me.CmbTipoDocto.Name = "CmbTipoDocto"
        Me.CmbTipoDocto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbTipoDocto.Size = New System.Drawing.Size(90, 21)
        Me.CmbTipoDocto.TabIndex = 12
        '
        'DpFecha
        '
        Me.DpFecha.Location = New System.Drawing.Point(100, 78)
        Me.DpFecha.Name = "DpFecha"
        Me.DpFecha.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DpFecha.Size = New System.Drawing.Size(110, 21)
        Me.DpFecha.TabIndex = 13
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(10, 81)
        Me.Label18.Name = "Label18"
        Me.Label18.TabIndex = 14
        Me.Label18.Text = "Fecha"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(240, 81)
        Me.Label19.Name = "Label19"
        Me.Label19.TabIndex = 15
        Me.Label19.Text = "Moneda"
        '
        'CmbMoneda
        '
        Me.CmbMoneda.Items.AddRange(New Object() {"PESOS", "DOLARES"})
        Me.CmbMoneda.Location = New System.Drawing.Point(290, 78)
        Me.CmbMoneda.Name = "CmbMoneda"
        Me.CmbMoneda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbMoneda.Size = New System.Drawing.Size(110, 21)
        Me.CmbMoneda.TabIndex = 16
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(410, 81)
        Me.Label20.Name = "Label20"
        Me.Label20.TabIndex = 17
        Me.Label20.Text = "T. Cambio"
        '
        'txtTC
        '
        Me.txtTC.Location = New System.Drawing.Point(480, 78)
        Me.txtTC.Name = "txtTC"
        Me.txtTC.Size = New System.Drawing.Size(90, 20)
        Me.txtTC.TabIndex = 18
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(10, 109)
        Me.Label21.Name = "Label21"
        Me.Label21.TabIndex = 19
        Me.Label21.Text = "Solicita"
        '
        'CmbSolicitaPedido
        '
        Me.CmbSolicitaPedido.Location = New System.Drawing.Point(100, 106)
        Me.CmbSolicitaPedido.Name = "CmbSolicitaPedido"
        Me.CmbSolicitaPedido.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbSolicitaPedido.Size = New System.Drawing.Size(300, 21)
        Me.CmbSolicitaPedido.TabIndex = 20
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(410, 109)
        Me.Label22.Name = "Label22"
        Me.Label22.TabIndex = 21
        Me.Label22.Text = "Comprador"
        '
        'txtComprador
        '
        Me.txtComprador.Location = New System.Drawing.Point(480, 106)
        Me.txtComprador.Name = "txtComprador"
        Me.txtComprador.ReadOnly = True
        Me.txtComprador.Size = New System.Drawing.Size(150, 20)
        Me.txtComprador.TabIndex = 22
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(10, 137)
        Me.Label23.Name = "Label23"
        Me.Label23.TabIndex = 23
        Me.Label23.Text = "Departamento"
        '
        'CmbDepartamento
        '
        Me.CmbDepartamento.Location = New System.Drawing.Point(100, 134)
        Me.CmbDepartamento.Name = "CmbDepartamento"
        Me.CmbDepartamento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbDepartamento.Size = New System.Drawing.Size(300, 21)
        Me.CmbDepartamento.TabIndex = 24
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(10, 165)
        Me.Label24.Name = "Label24"
        Me.Label24.TabIndex = 25
        Me.Label24.Text = "Concepto Gasto"
        '
        'CmbConceptoGastos
        '
        Me.CmbConceptoGastos.Location = New System.Drawing.Point(100, 162)
        Me.CmbConceptoGastos.Name = "CmbConceptoGastos"
        Me.CmbConceptoGastos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.CmbConceptoGastos.Size = New System.Drawing.Size(300, 21)
        Me.CmbConceptoGastos.TabIndex = 26
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(10, 193)
        Me.Label25.Name = "Label25"
        Me.Label25.TabIndex = 27
        Me.Label25.Text = "Proveedor"
        '
        'cboProveedor
        '
        Me.cboProveedor.Location = New System.Drawing.Point(100, 190)
        Me.cboProveedor.Name = "cboProveedor"
        Me.cboProveedor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.cboProveedor.Size = New System.Drawing.Size(530, 21)
        Me.cboProveedor.TabIndex = 28
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(10, 221)
        Me.Label26.Name = "Label26"
        Me.Label26.TabIndex = 29
        Me.Label26.Text = "Concepto"
        '
        'TxtConcepto
        '
        Me.TxtConcepto.Location = New System.Drawing.Point(100, 218)
        Me.TxtConcepto.Name = "TxtConcepto"
        Me.TxtConcepto.Size = New System.Drawing.Size(530, 20)
        Me.TxtConcepto.TabIndex = 30
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(10, 249)
        Me.Label27.Name = "Label27"
        Me.Label27.TabIndex = 31
        Me.Label27.Text = "Pedimento"
        '
        'txt_Pedimento
        '
        Me.txt_Pedimento.Location = New System.Drawing.Point(100, 246)
        Me.txt_Pedimento.Name = "txt_Pedimento"
        Me.txt_Pedimento.Size = New System.Drawing.Size(140, 20)
        Me.txt_Pedimento.TabIndex = 32
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(240, 249)
        Me.Label28.Name = "Label28"
        Me.Label28.TabIndex = 33
        Me.Label28.Text = "Guia"
        '
        'txt_GUIA
        '
        Me.txt_GUIA.Location = New System.Drawing.Point(290, 246)
        Me.txt_GUIA.Name = "txt_GUIA"
        Me.txt_GUIA.Size = New System.Drawing.Size(140, 20)
        Me.txt_GUIA.TabIndex = 34
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(10, 277)
        Me.Label29.Name = "Label29"
        Me.Label29.TabIndex = 35
        Me.Label29.Text = "Referencia"
        '
        'txt_Referencia
        '
        Me.txt_Referencia.Location = New System.Drawing.Point(100, 274)
        Me.txt_Referencia.Name = "txt_Referencia"
        Me.txt_Referencia.Size = New System.Drawing.Size(330, 20)
        Me.txt_Referencia.TabIndex = 36
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(10, 305)
        Me.Label30.Name = "Label30"
        Me.Label30.TabIndex = 37
        Me.Label30.Text = "Usuario"
        '
        'txtUsuario
        '
        Me.txtUsuario.Location = New System.Drawing.Point(100, 302)
        Me.txtUsuario.Name = "txtUsuario"
        Me.txtUsuario.ReadOnly = True
        Me.txtUsuario.Size = New System.Drawing.Size(140, 20)
        Me.txtUsuario.TabIndex = 38
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(270, 305)
        Me.Label31.Name = "Label31"
        Me.Label31.TabIndex = 39
        Me.Label31.Text = "Ult. Modif."
        '
        'txtFum
        '
        Me.txtFum.Location = New System.Drawing.Point(340, 302)
        Me.txtFum.Name = "txtFum"
        Me.txtFum.ReadOnly = True
        Me.txtFum.Size = New System.Drawing.Size(150, 20)
        Me.txtFum.TabIndex = 40
        '
        'gpbUnico
        '
        Me.gpbUnico.Controls.Add(Me.Label32)
        Me.gpbUnico.Controls.Add(Me.TxtIdCliente)
        Me.gpbUnico.Controls.Add(Me.BtnBuscaCli)
        Me.gpbUnico.Controls.Add(Me.TxtNomCliente)
        Me.gpbUnico.Controls.Add(Me.Label33)
        Me.gpbUnico.Controls.Add(Me.cboTipoRelCli)
        Me.gpbUnico.Controls.Add(Me.lblT)
        Me.gpbUnico.Controls.Add(Me.CboServicioTaller)
        Me.gpbUnico.Controls.Add(Me.cboCotizacion)
        Me.gpbUnico.Controls.Add(Me.ChkCreaArt)
        Me.gpbUnico.Controls.Add(Me.Label34)
        Me.gpbUnico.Controls.Add(Me.CboTIpoArticulo)
        Me.gpbUnico.Location = New System.Drawing.Point(656, 10)
        Me.gpbUnico.Name = "gpbUnico"
        Me.gpbUnico.TabStop = False
        Me.gpbUnico.Size = New System.Drawing.Size(420, 200)
        Me.gpbUnico.TabIndex = 1
        Me.gpbUnico.Text = "Pedido UNICO"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(10, 25)
        Me.Label32.Name = "Label32"
        Me.Label32.TabIndex = 0
        Me.Label32.Text = "Cliente"
        '
        'TxtIdCliente
        '
        Me.TxtIdCliente.Location = New System.Drawing.Point(90, 22)
        Me.TxtIdCliente.Name = "TxtIdCliente"
        Me.TxtIdCliente.Size = New System.Drawing.Size(70, 20)
        Me.TxtIdCliente.TabIndex = 1
        '
        'BtnBuscaCli
        '
        Me.BtnBuscaCli.Location = New System.Drawing.Point(162, 21)
        Me.BtnBuscaCli.Name = "BtnBuscaCli"
        Me.BtnBuscaCli.Size = New System.Drawing.Size(24, 22)
        Me.BtnBuscaCli.TabIndex = 2
        Me.BtnBuscaCli.Text = "..."
        '
        'TxtNomCliente
        '
        Me.TxtNomCliente.Location = New System.Drawing.Point(188, 22)
        Me.TxtNomCliente.Name = "TxtNomCliente"
        Me.TxtNomCliente.ReadOnly = True
        Me.TxtNomCliente.Size = New System.Drawing.Size(222, 20)
        Me.TxtNomCliente.TabIndex = 3
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(10, 53)
        Me.Label33.Name = "Label33"
        Me.Label33.TabIndex = 4
        Me.Label33.Text = "Relacion"
        '
        'cboTipoRelCli
        '
        Me.cboTipoRelCli.Items.AddRange(New Object() {"Servicio Taller", "Cotizacion"})
        Me.cboTipoRelCli.Location = New System.Drawing.Point(90, 50)
        Me.cboTipoRelCli.Name = "cboTipoRelCli"
        Me.cboTipoRelCli.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTipoRelCli.Size = New System.Drawing.Size(150, 21)
        Me.cboTipoRelCli.TabIndex = 5
        '
        'lblT
        '
        Me.lblT.AutoSize = True
        Me.lblT.Location = New System.Drawing.Point(10, 81)
        Me.lblT.Name = "lblT"
        Me.lblT.TabIndex = 6
        Me.lblT.Text = "Servicio Taller"
        '
        'CboServicioTaller
        '
        Me.CboServicioTaller.Location = New System.Drawing.Point(120, 78)
        Me.CboServicioTaller.Name = "CboServicioTaller"
        Me.CboServicioTaller.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboServicioTaller.Size = New System.Drawing.Size(290, 21)
        Me.CboServicioTaller.TabIndex = 7
        '
        'cboCotizacion
        '
        Me.cboCotizacion.Location = New System.Drawing.Point(120, 78)
        Me.cboCotizacion.Name = "cboCotizacion"
        Me.cboCotizacion.Visible = False
        Me.cboCotizacion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCotizacion.Size = New System.Drawing.Size(290, 21)
        Me.cboCotizacion.TabIndex = 8
        '
        'ChkCreaArt
        '
        Me.ChkCreaArt.Location = New System.Drawing.Point(10, 108)
        Me.ChkCreaArt.Name = "ChkCreaArt"
        Me.ChkCreaArt.TabStop = True
        Me.ChkCreaArt.Size = New System.Drawing.Size(150, 20)
        Me.ChkCreaArt.TabIndex = 9
        Me.ChkCreaArt.Text = "Crear Articulo"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(10, 137)
        Me.Label34.Name = "Label34"
        Me.Label34.TabIndex = 10
        Me.Label34.Text = "Tipo Articulo"
        '
        'CboTIpoArticulo
        '
        Me.CboTIpoArticulo.Location = New System.Drawing.Point(120, 134)
        Me.CboTIpoArticulo.Name = "CboTIpoArticulo"
        Me.CboTIpoArticulo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboTIpoArticulo.Size = New System.Drawing.Size(290, 21)
        Me.CboTIpoArticulo.TabIndex = 11
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label35)
        Me.GroupBox5.Controls.Add(Me.Label36)
        Me.GroupBox5.Controls.Add(Me.Label37)
        Me.GroupBox5.Controls.Add(Me.TxtArtPed)
        Me.GroupBox5.Controls.Add(Me.TxtArtRec)
        Me.GroupBox5.Controls.Add(Me.Label38)
        Me.GroupBox5.Controls.Add(Me.TxtCantPed)
        Me.GroupBox5.Controls.Add(Me.TxtCantRec)
        Me.GroupBox5.Controls.Add(Me.Label39)
        Me.GroupBox5.Controls.Add(Me.TxtNetoPed)
        Me.GroupBox5.Controls.Add(Me.TxtNetoRec)
        Me.GroupBox5.Controls.Add(Me.Label40)
        Me.GroupBox5.Controls.Add(Me.TxtCostoPed)
        Me.GroupBox5.Controls.Add(Me.TxtCostoRec)
        Me.GroupBox5.Location = New System.Drawing.Point(656, 216)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Size = New System.Drawing.Size(420, 150)
        Me.GroupBox5.TabIndex = 2
        Me.GroupBox5.Text = "Pedido / Recibido"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(110, 18)
        Me.Label35.Name = "Label35"
        Me.Label35.TabIndex = 0
        Me.Label35.Text = "Pedido"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(230, 18)
        Me.Label36.Name = "Label36"
        Me.Label36.TabIndex = 1
        Me.Label36.Text = "Recibido"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(10, 39)
        Me.Label37.Name = "Label37"
        Me.Label37.TabIndex = 2
        Me.Label37.Text = "Articulos"
        '
        'TxtArtPed
        '
        Me.TxtArtPed.Location = New System.Drawing.Point(110, 36)
        Me.TxtArtPed.Name = "TxtArtPed"
        Me.TxtArtPed.ReadOnly = True
        Me.TxtArtPed.Size = New System.Drawing.Size(110, 20)
        Me.TxtArtPed.TabIndex = 3
        '
        'TxtArtRec
        '
        Me.TxtArtRec.Location = New System.Drawing.Point(230, 36)
        Me.TxtArtRec.Name = "TxtArtRec"
        Me.TxtArtRec.ReadOnly = True
        Me.TxtArtRec.Size = New System.Drawing.Size(110, 20)
        Me.TxtArtRec.TabIndex = 4
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(10, 65)
        Me.Label38.Name = "Label38"
        Me.Label38.TabIndex = 5
        Me.Label38.Text = "Cantidad"
        '
        'TxtCantPed
        '
        Me.TxtCantPed.Location = New System.Drawing.Point(110, 62)
        Me.TxtCantPed.Name = "TxtCantPed"
        Me.TxtCantPed.ReadOnly = True
        Me.TxtCantPed.Size = New System.Drawing.Size(110, 20)
        Me.TxtCantPed.TabIndex = 6
        '
        'TxtCantRec
        '
        Me.TxtCantRec.Location = New System.Drawing.Point(230, 62)
        Me.TxtCantRec.Name = "TxtCantRec"
        Me.TxtCantRec.ReadOnly = True
        Me.TxtCantRec.Size = New System.Drawing.Size(110, 20)
        Me.TxtCantRec.TabIndex = 7
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(10, 91)
        Me.Label39.Name = "Label39"
        Me.Label39.TabIndex = 8
        Me.Label39.Text = "Neto"
        '
        'TxtNetoPed
        '
        Me.TxtNetoPed.Location = New System.Drawing.Point(110, 88)
        Me.TxtNetoPed.Name = "TxtNetoPed"
        Me.TxtNetoPed.ReadOnly = True
        Me.TxtNetoPed.Size = New System.Drawing.Size(110, 20)
        Me.TxtNetoPed.TabIndex = 9
        '
        'TxtNetoRec
        '
        Me.TxtNetoRec.Location = New System.Drawing.Point(230, 88)
        Me.TxtNetoRec.Name = "TxtNetoRec"
        Me.TxtNetoRec.ReadOnly = True
        Me.TxtNetoRec.Size = New System.Drawing.Size(110, 20)
        Me.TxtNetoRec.TabIndex = 10
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(10, 117)
        Me.Label40.Name = "Label40"
        Me.Label40.TabIndex = 11
        Me.Label40.Text = "Costo"
        '
        'TxtCostoPed
        '
        Me.TxtCostoPed.Location = New System.Drawing.Point(110, 114)
        Me.TxtCostoPed.Name = "TxtCostoPed"
        Me.TxtCostoPed.ReadOnly = True
        Me.TxtCostoPed.Size = New System.Drawing.Size(110, 20)
        Me.TxtCostoPed.TabIndex = 12
        '
        'TxtCostoRec
        '
        Me.TxtCostoRec.Location = New System.Drawing.Point(230, 114)
        Me.TxtCostoRec.Name = "TxtCostoRec"
        Me.TxtCostoRec.ReadOnly = True
        Me.TxtCostoRec.Size = New System.Drawing.Size(110, 20)
        Me.TxtCostoRec.TabIndex = 13
        '
        'cmdGenOC
        '
        Me.cmdGenOC.Location = New System.Drawing.Point(656, 372)
        Me.cmdGenOC.Name = "cmdGenOC"
        Me.cmdGenOC.BackColor = System.Drawing.Color.White
        Me.cmdGenOC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdGenOC.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdGenOC.Size = New System.Drawing.Size(100, 30)
        Me.cmdGenOC.TabIndex = 3
        Me.cmdGenOC.Text = "Generar OC"
        '
        'GridArti
        '
        Me.GridArti.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColRenglon, Me.ColIdRastreo, Me.colRecPed, Me.ColSucOri, Me.ColSucDes, Me.ColArticulo, Me.ColDescripcion, Me.ColPedida, Me.ColRechazada, Me.ColRecibida, Me.ColPendiente, Me.ColEstatusMercancia, Me.ColCosto, Me.ColIva, Me.ColNeto, Me.ColImporte, Me.ColDescuento})
        Me.GridArti.Location = New System.Drawing.Point(2, 2)
        Me.GridArti.Name = "GridArti"
        Me.GridArti.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridArti.AllowUserToAddRows = False
        Me.GridArti.AllowUserToDeleteRows = False
        Me.GridArti.BackgroundColor = System.Drawing.Color.White
        Me.GridArti.RowHeadersVisible = False
        Me.GridArti.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.GridArti.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridArti.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.GridArti.Size = New System.Drawing.Size(1088, 468)
        Me.GridArti.TabIndex = 0
        '
        'FrameAccionesArticulos
        '
        Me.FrameAccionesArticulos.Controls.Add(Me.CmdAgregaArticulos)
        Me.FrameAccionesArticulos.Controls.Add(Me.CmdModificaArticulos)
        Me.FrameAccionesArticulos.Controls.Add(Me.CmdConsultaArticulos)
        Me.FrameAccionesArticulos.Controls.Add(Me.CmdQuitaArticulos)
        Me.FrameAccionesArticulos.Controls.Add(Me.btnInfoLogistica)
        Me.FrameAccionesArticulos.Controls.Add(Me.btnInfoLogisticaDet)
        Me.FrameAccionesArticulos.Controls.Add(Me.Label41)
        Me.FrameAccionesArticulos.Controls.Add(Me.txtTotalCostoSinGastos)
        Me.FrameAccionesArticulos.Controls.Add(Me.Label42)
        Me.FrameAccionesArticulos.Controls.Add(Me.txtTotalGastosArt)
        Me.FrameAccionesArticulos.Controls.Add(Me.Label43)
        Me.FrameAccionesArticulos.Controls.Add(Me.txtTotalCostoconGastos)
        Me.FrameAccionesArticulos.Location = New System.Drawing.Point(2, 470)
        Me.FrameAccionesArticulos.Name = "FrameAccionesArticulos"
        Me.FrameAccionesArticulos.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FrameAccionesArticulos.BackColor = System.Drawing.Color.WhiteSmoke
        Me.FrameAccionesArticulos.TabStop = False
        Me.FrameAccionesArticulos.Size = New System.Drawing.Size(1088, 80)
        Me.FrameAccionesArticulos.TabIndex = 1
        '
        'CmdAgregaArticulos
        '
        Me.CmdAgregaArticulos.Location = New System.Drawing.Point(10, 20)
        Me.CmdAgregaArticulos.Name = "CmdAgregaArticulos"
        Me.CmdAgregaArticulos.BackColor = System.Drawing.Color.White
        Me.CmdAgregaArticulos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdAgregaArticulos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.CmdAgregaArticulos.Size = New System.Drawing.Size(70, 40)
        Me.CmdAgregaArticulos.TabIndex = 0
        Me.CmdAgregaArticulos.Text = "Agregar"
        '
        'CmdModificaArticulos
        '
        Me.CmdModificaArticulos.Location = New System.Drawing.Point(86, 20)
        Me.CmdModificaArticulos.Name = "CmdModificaArticulos"
        Me.CmdModificaArticulos.BackColor = System.Drawing.Color.White
        Me.CmdModificaArticulos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdModificaArticulos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.CmdModificaArticulos.Size = New System.Drawing.Size(70, 40)
        Me.CmdModificaArticulos.TabIndex = 1
        Me.CmdModificaArticulos.Text = "Modificar"
        '
        'CmdConsultaArticulos
        '
        Me.CmdConsultaArticulos.Location = New System.Drawing.Point(162, 20)
        Me.CmdConsultaArticulos.Name = "CmdConsultaArticulos"
        Me.CmdConsultaArticulos.BackColor = System.Drawing.Color.White
        Me.CmdConsultaArticulos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdConsultaArticulos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.CmdConsultaArticulos.Size = New System.Drawing.Size(70, 40)
        Me.CmdConsultaArticulos.TabIndex = 2
        Me.CmdConsultaArticulos.Text = "Consultar"
        '
        'CmdQuitaArticulos
        '
        Me.CmdQuitaArticulos.Location = New System.Drawing.Point(238, 20)
        Me.CmdQuitaArticulos.Name = "CmdQuitaArticulos"
        Me.CmdQuitaArticulos.BackColor = System.Drawing.Color.White
        Me.CmdQuitaArticulos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdQuitaArticulos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.CmdQuitaArticulos.Size = New System.Drawing.Size(70, 40)
        Me.CmdQuitaArticulos.TabIndex = 3
        Me.CmdQuitaArticulos.Text = "Quitar"
        '
        'btnInfoLogistica
        '
        Me.btnInfoLogistica.Location = New System.Drawing.Point(314, 20)
        Me.btnInfoLogistica.Name = "btnInfoLogistica"
        Me.btnInfoLogistica.BackColor = System.Drawing.Color.White
        Me.btnInfoLogistica.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnInfoLogistica.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnInfoLogistica.Size = New System.Drawing.Size(70, 40)
        Me.btnInfoLogistica.TabIndex = 4
        Me.btnInfoLogistica.Text = "Logistica"
        '
        'btnInfoLogisticaDet
        '
        Me.btnInfoLogisticaDet.Location = New System.Drawing.Point(390, 20)
        Me.btnInfoLogisticaDet.Name = "btnInfoLogisticaDet"
        Me.btnInfoLogisticaDet.BackColor = System.Drawing.Color.White
        Me.btnInfoLogisticaDet.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnInfoLogisticaDet.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnInfoLogisticaDet.Size = New System.Drawing.Size(70, 40)
        Me.btnInfoLogisticaDet.TabIndex = 5
        Me.btnInfoLogisticaDet.Text = "Ver detalle"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(510, 17)
        Me.Label41.Name = "Label41"
        Me.Label41.TabIndex = 6
        Me.Label41.Text = "Costo sin Gastos"
        '
        'txtTotalCostoSinGastos
        '
        Me.txtTotalCostoSinGastos.Location = New System.Drawing.Point(620, 14)
        Me.txtTotalCostoSinGastos.Name = "txtTotalCostoSinGastos"
        Me.txtTotalCostoSinGastos.ReadOnly = True
        Me.txtTotalCostoSinGastos.Size = New System.Drawing.Size(120, 20)
        Me.txtTotalCostoSinGastos.TabIndex = 7
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(510, 41)
        Me.Label42.Name = "Label42"
        Me.Label42.TabIndex = 8
        Me.Label42.Text = "Gastos"
        '
        'txtTotalGastosArt
        '
        Me.txtTotalGastosArt.Location = New System.Drawing.Point(620, 38)
        Me.txtTotalGastosArt.Name = "txtTotalGastosArt"
        Me.txtTotalGastosArt.ReadOnly = True
        Me.txtTotalGastosArt.Size = New System.Drawing.Size(120, 20)
        Me.txtTotalGastosArt.TabIndex = 9
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(770, 17)
        Me.Label43.Name = "Label43"
        Me.Label43.TabIndex = 10
        Me.Label43.Text = "Costo con Gastos"
        '
        'txtTotalCostoconGastos
        '
        Me.txtTotalCostoconGastos.Location = New System.Drawing.Point(880, 14)
        Me.txtTotalCostoconGastos.Name = "txtTotalCostoconGastos"
        Me.txtTotalCostoconGastos.ReadOnly = True
        Me.txtTotalCostoconGastos.Size = New System.Drawing.Size(120, 20)
        Me.txtTotalCostoconGastos.TabIndex = 11
        '
        'GridFacturas
        '
        Me.GridFacturas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColPedidoFact, Me.ColFactura, Me.ColFechaFact, Me.ColSubtotalFact, Me.ColImpuestosFact, Me.ColTotalFactura, Me.ColTC, Me.ColSubtotal_Pedido, Me.ColImpuestosPedido, Me.ColTotal_Pedido})
        Me.GridFacturas.Location = New System.Drawing.Point(2, 202)
        Me.GridFacturas.Name = "GridFacturas"
        Me.GridFacturas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridFacturas.AllowUserToAddRows = False
        Me.GridFacturas.AllowUserToDeleteRows = False
        Me.GridFacturas.BackgroundColor = System.Drawing.Color.White
        Me.GridFacturas.RowHeadersVisible = False
        Me.GridFacturas.ReadOnly = True
        Me.GridFacturas.AutoGenerateColumns = False
        Me.GridFacturas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GridFacturas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridFacturas.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.GridFacturas.Size = New System.Drawing.Size(1088, 348)
        Me.GridFacturas.TabIndex = 0
        '
        'gbRef
        '
        Me.gbRef.Controls.Add(Me.Label44)
        Me.gbRef.Controls.Add(Me.txt_Factura)
        Me.gbRef.Controls.Add(Me.dpFechaFactura)
        Me.gbRef.Controls.Add(Me.Label45)
        Me.gbRef.Controls.Add(Me.Label46)
        Me.gbRef.Controls.Add(Me.CmbMonedaFact)
        Me.gbRef.Controls.Add(Me.Label47)
        Me.gbRef.Controls.Add(Me.txt_TC)
        Me.gbRef.Controls.Add(Me.txt_MonedaFactura)
        Me.gbRef.Controls.Add(Me.Label48)
        Me.gbRef.Controls.Add(Me.txtSubtotalFact)
        Me.gbRef.Controls.Add(Me.Label49)
        Me.gbRef.Controls.Add(Me.CmbIvaFact)
        Me.gbRef.Controls.Add(Me.Label50)
        Me.gbRef.Controls.Add(Me.txtImpuestosFact)
        Me.gbRef.Controls.Add(Me.Label51)
        Me.gbRef.Controls.Add(Me.txtTotalFactura)
        Me.gbRef.Controls.Add(Me.btnAgregaFact)
        Me.gbRef.Controls.Add(Me.btnElminaFact)
        Me.gbRef.Controls.Add(Me.Label52)
        Me.gbRef.Controls.Add(Me.txt_NumProvaa)
        Me.gbRef.Controls.Add(Me.btn_buscaProvaa)
        Me.gbRef.Controls.Add(Me.txt_NomProvaa)
        Me.gbRef.Controls.Add(Me.Label53)
        Me.gbRef.Controls.Add(Me.txt_ctactbaa)
        Me.gbRef.Controls.Add(Me.Label54)
        Me.gbRef.Controls.Add(Me.txt_NumProvdd)
        Me.gbRef.Controls.Add(Me.btn_buscaProvdd)
        Me.gbRef.Controls.Add(Me.txt_NomProvdd)
        Me.gbRef.Controls.Add(Me.Label55)
        Me.gbRef.Controls.Add(Me.txt_ctactbdd)
        Me.gbRef.Controls.Add(Me.Label56)
        Me.gbRef.Controls.Add(Me.txtTotalesFacturas)
        Me.gbRef.Controls.Add(Me.Label57)
        Me.gbRef.Controls.Add(Me.txtTotalesPedido)
        Me.gbRef.Location = New System.Drawing.Point(2, 2)
        Me.gbRef.Name = "gbRef"
        Me.gbRef.Dock = System.Windows.Forms.DockStyle.Top
        Me.gbRef.BackColor = System.Drawing.Color.WhiteSmoke
        Me.gbRef.TabStop = False
        Me.gbRef.Size = New System.Drawing.Size(1088, 200)
        Me.gbRef.TabIndex = 1
        Me.gbRef.Text = "Facturas del Proveedor y Agentes"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(10, 25)
        Me.Label44.Name = "Label44"
        Me.Label44.TabIndex = 0
        Me.Label44.Text = "Factura"
        '
        'txt_Factura
        '
        Me.txt_Factura.Location = New System.Drawing.Point(90, 22)
        Me.txt_Factura.Name = "txt_Factura"
        Me.txt_Factura.Size = New System.Drawing.Size(120, 20)
        Me.txt_Factura.TabIndex = 1
        '
        'dpFechaFactura
        '
        Me.dpFechaFactura.Location = New System.Drawing.Point(270, 22)
        Me.dpFechaFactura.Name = "dpFechaFactura"
        Me.dpFechaFactura.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dpFechaFactura.Size = New System.Drawing.Size(100, 21)
        Me.dpFechaFactura.TabIndex = 2
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(220, 25)
        Me.Label45.Name = "Label45"
        Me.Label45.TabIndex = 3
        Me.Label45.Text = "Fecha"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(390, 25)
        Me.Label46.Name = "Label46"
        Me.Label46.TabIndex = 4
        Me.Label46.Text = "Moneda"
        '
        'CmbMonedaFact
        '
        Me.CmbMonedaFact.Items.AddRange(New Object() {"PESOS", "DOLARES"})
        Me.CmbMonedaFact.Location = New System.Drawing.Point(450, 22)
        Me.CmbMonedaFact.Name = "CmbMonedaFact"
        Me.CmbMonedaFact.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbMonedaFact.Size = New System.Drawing.Size(90, 21)
        Me.CmbMonedaFact.TabIndex = 5
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(545, 25)
        Me.Label47.Name = "Label47"
        Me.Label47.TabIndex = 6
        Me.Label47.Text = "T. Cambio"
        '
        'txt_TC
        '
        Me.txt_TC.Location = New System.Drawing.Point(610, 22)
        Me.txt_TC.Name = "txt_TC"
        Me.txt_TC.Size = New System.Drawing.Size(70, 20)
        Me.txt_TC.TabIndex = 7
        '
        'txt_MonedaFactura
        '
        Me.txt_MonedaFactura.Location = New System.Drawing.Point(690, 22)
        Me.txt_MonedaFactura.Name = "txt_MonedaFactura"
        Me.txt_MonedaFactura.ReadOnly = True
        Me.txt_MonedaFactura.Size = New System.Drawing.Size(80, 20)
        Me.txt_MonedaFactura.TabIndex = 8
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(10, 53)
        Me.Label48.Name = "Label48"
        Me.Label48.TabIndex = 9
        Me.Label48.Text = "Subtotal"
        '
        'txtSubtotalFact
        '
        Me.txtSubtotalFact.Location = New System.Drawing.Point(90, 50)
        Me.txtSubtotalFact.Name = "txtSubtotalFact"
        Me.txtSubtotalFact.Size = New System.Drawing.Size(120, 20)
        Me.txtSubtotalFact.TabIndex = 10
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(220, 53)
        Me.Label49.Name = "Label49"
        Me.Label49.TabIndex = 11
        Me.Label49.Text = "% IVA"
        '
        'CmbIvaFact
        '
        Me.CmbIvaFact.Items.AddRange(New Object() {"16", "8", "0"})
        Me.CmbIvaFact.Location = New System.Drawing.Point(270, 50)
        Me.CmbIvaFact.Name = "CmbIvaFact"
        Me.CmbIvaFact.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.CmbIvaFact.Size = New System.Drawing.Size(60, 21)
        Me.CmbIvaFact.TabIndex = 12
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(360, 53)
        Me.Label50.Name = "Label50"
        Me.Label50.TabIndex = 13
        Me.Label50.Text = "IVA"
        '
        'txtImpuestosFact
        '
        Me.txtImpuestosFact.Location = New System.Drawing.Point(400, 50)
        Me.txtImpuestosFact.Name = "txtImpuestosFact"
        Me.txtImpuestosFact.ReadOnly = True
        Me.txtImpuestosFact.Size = New System.Drawing.Size(110, 20)
        Me.txtImpuestosFact.TabIndex = 14
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(520, 53)
        Me.Label51.Name = "Label51"
        Me.Label51.TabIndex = 15
        Me.Label51.Text = "Total"
        '
        'txtTotalFactura
        '
        Me.txtTotalFactura.Location = New System.Drawing.Point(570, 50)
        Me.txtTotalFactura.Name = "txtTotalFactura"
        Me.txtTotalFactura.Size = New System.Drawing.Size(110, 20)
        Me.txtTotalFactura.TabIndex = 16
        '
        'btnAgregaFact
        '
        Me.btnAgregaFact.Location = New System.Drawing.Point(700, 44)
        Me.btnAgregaFact.Name = "btnAgregaFact"
        Me.btnAgregaFact.BackColor = System.Drawing.Color.White
        Me.btnAgregaFact.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAgregaFact.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnAgregaFact.Size = New System.Drawing.Size(80, 30)
        Me.btnAgregaFact.TabIndex = 17
        Me.btnAgregaFact.Text = "Agregar"
        '
        'btnElminaFact
        '
        Me.btnElminaFact.Location = New System.Drawing.Point(786, 44)
        Me.btnElminaFact.Name = "btnElminaFact"
        Me.btnElminaFact.BackColor = System.Drawing.Color.White
        Me.btnElminaFact.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnElminaFact.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnElminaFact.Size = New System.Drawing.Size(80, 30)
        Me.btnElminaFact.TabIndex = 18
        Me.btnElminaFact.Text = "Quitar"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(10, 91)
        Me.Label52.Name = "Label52"
        Me.Label52.TabIndex = 19
        Me.Label52.Text = "Agente Aduanal"
        '
        'txt_NumProvaa
        '
        Me.txt_NumProvaa.Location = New System.Drawing.Point(90, 88)
        Me.txt_NumProvaa.Name = "txt_NumProvaa"
        Me.txt_NumProvaa.Size = New System.Drawing.Size(60, 20)
        Me.txt_NumProvaa.TabIndex = 20
        '
        'btn_buscaProvaa
        '
        Me.btn_buscaProvaa.Location = New System.Drawing.Point(152, 87)
        Me.btn_buscaProvaa.Name = "btn_buscaProvaa"
        Me.btn_buscaProvaa.Size = New System.Drawing.Size(24, 22)
        Me.btn_buscaProvaa.TabIndex = 21
        Me.btn_buscaProvaa.Text = "..."
        '
        'txt_NomProvaa
        '
        Me.txt_NomProvaa.Location = New System.Drawing.Point(180, 88)
        Me.txt_NomProvaa.Name = "txt_NomProvaa"
        Me.txt_NomProvaa.ReadOnly = True
        Me.txt_NomProvaa.Size = New System.Drawing.Size(330, 20)
        Me.txt_NomProvaa.TabIndex = 22
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(520, 91)
        Me.Label53.Name = "Label53"
        Me.Label53.TabIndex = 23
        Me.Label53.Text = "Cuenta"
        '
        'txt_ctactbaa
        '
        Me.txt_ctactbaa.Location = New System.Drawing.Point(570, 88)
        Me.txt_ctactbaa.Name = "txt_ctactbaa"
        Me.txt_ctactbaa.ReadOnly = True
        Me.txt_ctactbaa.Size = New System.Drawing.Size(110, 20)
        Me.txt_ctactbaa.TabIndex = 24
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(10, 119)
        Me.Label54.Name = "Label54"
        Me.Label54.TabIndex = 25
        Me.Label54.Text = "Intermediario"
        '
        'txt_NumProvdd
        '
        Me.txt_NumProvdd.Location = New System.Drawing.Point(90, 116)
        Me.txt_NumProvdd.Name = "txt_NumProvdd"
        Me.txt_NumProvdd.Size = New System.Drawing.Size(60, 20)
        Me.txt_NumProvdd.TabIndex = 26
        '
        'btn_buscaProvdd
        '
        Me.btn_buscaProvdd.Location = New System.Drawing.Point(152, 115)
        Me.btn_buscaProvdd.Name = "btn_buscaProvdd"
        Me.btn_buscaProvdd.Size = New System.Drawing.Size(24, 22)
        Me.btn_buscaProvdd.TabIndex = 27
        Me.btn_buscaProvdd.Text = "..."
        '
        'txt_NomProvdd
        '
        Me.txt_NomProvdd.Location = New System.Drawing.Point(180, 116)
        Me.txt_NomProvdd.Name = "txt_NomProvdd"
        Me.txt_NomProvdd.ReadOnly = True
        Me.txt_NomProvdd.Size = New System.Drawing.Size(330, 20)
        Me.txt_NomProvdd.TabIndex = 28
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(520, 119)
        Me.Label55.Name = "Label55"
        Me.Label55.TabIndex = 29
        Me.Label55.Text = "Cuenta"
        '
        'txt_ctactbdd
        '
        Me.txt_ctactbdd.Location = New System.Drawing.Point(570, 116)
        Me.txt_ctactbdd.Name = "txt_ctactbdd"
        Me.txt_ctactbdd.ReadOnly = True
        Me.txt_ctactbdd.Size = New System.Drawing.Size(110, 20)
        Me.txt_ctactbdd.TabIndex = 30
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(10, 163)
        Me.Label56.Name = "Label56"
        Me.Label56.TabIndex = 31
        Me.Label56.Text = "Total Facturas"
        '
        'txtTotalesFacturas
        '
        Me.txtTotalesFacturas.Location = New System.Drawing.Point(90, 160)
        Me.txtTotalesFacturas.Name = "txtTotalesFacturas"
        Me.txtTotalesFacturas.ReadOnly = True
        Me.txtTotalesFacturas.Size = New System.Drawing.Size(120, 20)
        Me.txtTotalesFacturas.TabIndex = 32
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(240, 163)
        Me.Label57.Name = "Label57"
        Me.Label57.TabIndex = 33
        Me.Label57.Text = "Total Pedido"
        '
        'txtTotalesPedido
        '
        Me.txtTotalesPedido.Location = New System.Drawing.Point(330, 160)
        Me.txtTotalesPedido.Name = "txtTotalesPedido"
        Me.txtTotalesPedido.ReadOnly = True
        Me.txtTotalesPedido.Size = New System.Drawing.Size(120, 20)
        Me.txtTotalesPedido.TabIndex = 34
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(10, 23)
        Me.Label58.Name = "Label58"
        Me.Label58.TabIndex = 0
        Me.Label58.Text = "DTA"
        '
        'txtDTA
        '
        Me.txtDTA.Location = New System.Drawing.Point(140, 20)
        Me.txtDTA.Name = "txtDTA"
        Me.txtDTA.Size = New System.Drawing.Size(110, 20)
        Me.txtDTA.TabIndex = 1
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(10, 51)
        Me.Label59.Name = "Label59"
        Me.Label59.TabIndex = 2
        Me.Label59.Text = "Prevalidacion"
        '
        'txtPREV
        '
        Me.txtPREV.Location = New System.Drawing.Point(140, 48)
        Me.txtPREV.Name = "txtPREV"
        Me.txtPREV.Size = New System.Drawing.Size(110, 20)
        Me.txtPREV.TabIndex = 3
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(10, 79)
        Me.Label60.Name = "Label60"
        Me.Label60.TabIndex = 4
        Me.Label60.Text = "Honorarios"
        '
        'txtHONS
        '
        Me.txtHONS.Location = New System.Drawing.Point(140, 76)
        Me.txtHONS.Name = "txtHONS"
        Me.txtHONS.Size = New System.Drawing.Size(110, 20)
        Me.txtHONS.TabIndex = 5
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(10, 107)
        Me.Label61.Name = "Label61"
        Me.Label61.TabIndex = 6
        Me.Label61.Text = "Flete"
        '
        'txtFLETE
        '
        Me.txtFLETE.Location = New System.Drawing.Point(140, 104)
        Me.txtFLETE.Name = "txtFLETE"
        Me.txtFLETE.Size = New System.Drawing.Size(110, 20)
        Me.txtFLETE.TabIndex = 7
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(10, 135)
        Me.Label62.Name = "Label62"
        Me.Label62.TabIndex = 8
        Me.Label62.Text = "Cuenta Americana"
        '
        'txtCTAA
        '
        Me.txtCTAA.Location = New System.Drawing.Point(140, 132)
        Me.txtCTAA.Name = "txtCTAA"
        Me.txtCTAA.Size = New System.Drawing.Size(110, 20)
        Me.txtCTAA.TabIndex = 9
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(10, 163)
        Me.Label63.Name = "Label63"
        Me.Label63.TabIndex = 10
        Me.Label63.Text = "Descarga"
        '
        'txtDSCN
        '
        Me.txtDSCN.Location = New System.Drawing.Point(140, 160)
        Me.txtDSCN.Name = "txtDSCN"
        Me.txtDSCN.Size = New System.Drawing.Size(110, 20)
        Me.txtDSCN.TabIndex = 11
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(10, 191)
        Me.Label64.Name = "Label64"
        Me.Label64.TabIndex = 12
        Me.Label64.Text = "Maniobras"
        '
        'txtMAOB
        '
        Me.txtMAOB.Location = New System.Drawing.Point(140, 188)
        Me.txtMAOB.Name = "txtMAOB"
        Me.txtMAOB.Size = New System.Drawing.Size(110, 20)
        Me.txtMAOB.TabIndex = 13
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(10, 219)
        Me.Label65.Name = "Label65"
        Me.Label65.TabIndex = 14
        Me.Label65.Text = "Paqueteria"
        '
        'txtPaqueteria
        '
        Me.txtPaqueteria.Location = New System.Drawing.Point(140, 216)
        Me.txtPaqueteria.Name = "txtPaqueteria"
        Me.txtPaqueteria.Size = New System.Drawing.Size(110, 20)
        Me.txtPaqueteria.TabIndex = 15
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(10, 247)
        Me.Label66.Name = "Label66"
        Me.Label66.TabIndex = 16
        Me.Label66.Text = "IGI"
        '
        'txtIGI
        '
        Me.txtIGI.Location = New System.Drawing.Point(140, 244)
        Me.txtIGI.Name = "txtIGI"
        Me.txtIGI.Size = New System.Drawing.Size(110, 20)
        Me.txtIGI.TabIndex = 17
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(10, 275)
        Me.Label67.Name = "Label67"
        Me.Label67.TabIndex = 18
        Me.Label67.Text = "Seguros"
        '
        'txtSEG
        '
        Me.txtSEG.Location = New System.Drawing.Point(140, 272)
        Me.txtSEG.Name = "txtSEG"
        Me.txtSEG.Size = New System.Drawing.Size(110, 20)
        Me.txtSEG.TabIndex = 19
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(10, 303)
        Me.Label68.Name = "Label68"
        Me.Label68.TabIndex = 20
        Me.Label68.Text = "Otros Gastos"
        '
        'txtOTGA
        '
        Me.txtOTGA.Location = New System.Drawing.Point(140, 300)
        Me.txtOTGA.Name = "txtOTGA"
        Me.txtOTGA.Size = New System.Drawing.Size(110, 20)
        Me.txtOTGA.TabIndex = 21
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(10, 331)
        Me.Label69.Name = "Label69"
        Me.Label69.TabIndex = 22
        Me.Label69.Text = "Flete VOR"
        '
        'txtFleteVOR
        '
        Me.txtFleteVOR.Location = New System.Drawing.Point(140, 328)
        Me.txtFleteVOR.Name = "txtFleteVOR"
        Me.txtFleteVOR.Size = New System.Drawing.Size(110, 20)
        Me.txtFleteVOR.TabIndex = 23
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(10, 369)
        Me.Label70.Name = "Label70"
        Me.Label70.TabIndex = 24
        Me.Label70.Text = "Total Gastos"
        '
        'txtTOTALGTOS
        '
        Me.txtTOTALGTOS.Location = New System.Drawing.Point(140, 366)
        Me.txtTOTALGTOS.Name = "txtTOTALGTOS"
        Me.txtTOTALGTOS.ReadOnly = True
        Me.txtTOTALGTOS.Size = New System.Drawing.Size(110, 20)
        Me.txtTOTALGTOS.TabIndex = 25
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(10, 397)
        Me.Label71.Name = "Label71"
        Me.Label71.TabIndex = 26
        Me.Label71.Text = "Gastos Prorrateados"
        '
        'txtGtosProrrateados
        '
        Me.txtGtosProrrateados.Location = New System.Drawing.Point(140, 394)
        Me.txtGtosProrrateados.Name = "txtGtosProrrateados"
        Me.txtGtosProrrateados.ReadOnly = True
        Me.txtGtosProrrateados.Size = New System.Drawing.Size(110, 20)
        Me.txtGtosProrrateados.TabIndex = 27
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(10, 425)
        Me.Label72.Name = "Label72"
        Me.Label72.TabIndex = 28
        Me.Label72.Text = "Gastos sin Prorratear"
        '
        'txtGtosSinProrratar
        '
        Me.txtGtosSinProrratar.Location = New System.Drawing.Point(140, 422)
        Me.txtGtosSinProrratar.Name = "txtGtosSinProrratar"
        Me.txtGtosSinProrratar.ReadOnly = True
        Me.txtGtosSinProrratar.Size = New System.Drawing.Size(110, 20)
        Me.txtGtosSinProrratar.TabIndex = 29
        '
        'chkEsT1
        '
        Me.chkEsT1.Location = New System.Drawing.Point(330, 20)
        Me.chkEsT1.Name = "chkEsT1"
        Me.chkEsT1.Size = New System.Drawing.Size(150, 20)
        Me.chkEsT1.TabIndex = 30
        Me.chkEsT1.Text = "Es T1"
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(330, 51)
        Me.Label73.Name = "Label73"
        Me.Label73.TabIndex = 31
        Me.Label73.Text = "IVA Pedimento"
        '
        'txtIvaPedimento
        '
        Me.txtIvaPedimento.Location = New System.Drawing.Point(470, 48)
        Me.txtIvaPedimento.Name = "txtIvaPedimento"
        Me.txtIvaPedimento.Size = New System.Drawing.Size(110, 20)
        Me.txtIvaPedimento.TabIndex = 32
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(330, 79)
        Me.Label74.Name = "Label74"
        Me.Label74.TabIndex = 33
        Me.Label74.Text = "IVA Aduanal"
        '
        'txtIvaAduanal
        '
        Me.txtIvaAduanal.Location = New System.Drawing.Point(470, 76)
        Me.txtIvaAduanal.Name = "txtIvaAduanal"
        Me.txtIvaAduanal.Size = New System.Drawing.Size(110, 20)
        Me.txtIvaAduanal.TabIndex = 34
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(330, 107)
        Me.Label75.Name = "Label75"
        Me.Label75.TabIndex = 35
        Me.Label75.Text = "IVA DHL"
        '
        'txtIvaDHL
        '
        Me.txtIvaDHL.Location = New System.Drawing.Point(470, 104)
        Me.txtIvaDHL.Name = "txtIvaDHL"
        Me.txtIvaDHL.Size = New System.Drawing.Size(110, 20)
        Me.txtIvaDHL.TabIndex = 36
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(330, 135)
        Me.Label76.Name = "Label76"
        Me.Label76.TabIndex = 37
        Me.Label76.Text = "IVA No Deducible"
        '
        'txtIvaNoDeducible
        '
        Me.txtIvaNoDeducible.Location = New System.Drawing.Point(470, 132)
        Me.txtIvaNoDeducible.Name = "txtIvaNoDeducible"
        Me.txtIvaNoDeducible.Size = New System.Drawing.Size(110, 20)
        Me.txtIvaNoDeducible.TabIndex = 38
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(330, 163)
        Me.Label77.Name = "Label77"
        Me.Label77.TabIndex = 39
        Me.Label77.Text = "IVA Compras"
        '
        'txtIvaCompras
        '
        Me.txtIvaCompras.Location = New System.Drawing.Point(470, 160)
        Me.txtIvaCompras.Name = "txtIvaCompras"
        Me.txtIvaCompras.Size = New System.Drawing.Size(110, 20)
        Me.txtIvaCompras.TabIndex = 40
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(330, 191)
        Me.Label78.Name = "Label78"
        Me.Label78.TabIndex = 41
        Me.Label78.Text = "IVA Retenido"
        '
        'txtIvaRetenido
        '
        Me.txtIvaRetenido.Location = New System.Drawing.Point(470, 188)
        Me.txtIvaRetenido.Name = "txtIvaRetenido"
        Me.txtIvaRetenido.Size = New System.Drawing.Size(110, 20)
        Me.txtIvaRetenido.TabIndex = 42
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(330, 219)
        Me.Label79.Name = "Label79"
        Me.Label79.TabIndex = 43
        Me.Label79.Text = "IVA Flete"
        '
        'txtIvaFlete
        '
        Me.txtIvaFlete.Location = New System.Drawing.Point(470, 216)
        Me.txtIvaFlete.Name = "txtIvaFlete"
        Me.txtIvaFlete.Size = New System.Drawing.Size(110, 20)
        Me.txtIvaFlete.TabIndex = 44
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(330, 275)
        Me.Label80.Name = "Label80"
        Me.Label80.TabIndex = 45
        Me.Label80.Text = "Pago Agente Aduanal"
        '
        'txtTotalPagoIntImp
        '
        Me.txtTotalPagoIntImp.Location = New System.Drawing.Point(470, 272)
        Me.txtTotalPagoIntImp.Name = "txtTotalPagoIntImp"
        Me.txtTotalPagoIntImp.Size = New System.Drawing.Size(110, 20)
        Me.txtTotalPagoIntImp.TabIndex = 46
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(330, 303)
        Me.Label81.Name = "Label81"
        Me.Label81.TabIndex = 47
        Me.Label81.Text = "Pago Prov. Fletes"
        '
        'txtTotalPagoProvFletes
        '
        Me.txtTotalPagoProvFletes.Location = New System.Drawing.Point(470, 300)
        Me.txtTotalPagoProvFletes.Name = "txtTotalPagoProvFletes"
        Me.txtTotalPagoProvFletes.Size = New System.Drawing.Size(110, 20)
        Me.txtTotalPagoProvFletes.TabIndex = 48
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label82)
        Me.Panel1.Controls.Add(Me.Label83)
        Me.Panel1.Controls.Add(Me.txtC_HONS)
        Me.Panel1.Controls.Add(Me.Label84)
        Me.Panel1.Controls.Add(Me.txtC_DSCN)
        Me.Panel1.Controls.Add(Me.Label85)
        Me.Panel1.Controls.Add(Me.txtC_MAOB)
        Me.Panel1.Controls.Add(Me.Label86)
        Me.Panel1.Controls.Add(Me.txtC_Paqueteria)
        Me.Panel1.Controls.Add(Me.Label87)
        Me.Panel1.Controls.Add(Me.txtC_IvaPedimento)
        Me.Panel1.Controls.Add(Me.Label88)
        Me.Panel1.Controls.Add(Me.txtC_IvaDHL)
        Me.Panel1.Controls.Add(Me.Label89)
        Me.Panel1.Controls.Add(Me.txtC_IvaAduanal)
        Me.Panel1.Controls.Add(Me.Label90)
        Me.Panel1.Controls.Add(Me.txtC_IvaNoDeducible)
        Me.Panel1.Controls.Add(Me.Label91)
        Me.Panel1.Controls.Add(Me.txtC_DTA)
        Me.Panel1.Controls.Add(Me.Label92)
        Me.Panel1.Controls.Add(Me.txtC_PREV)
        Me.Panel1.Controls.Add(Me.Label93)
        Me.Panel1.Controls.Add(Me.txtC_CTAA)
        Me.Panel1.Controls.Add(Me.Label94)
        Me.Panel1.Controls.Add(Me.txtC_IGI)
        Me.Panel1.Controls.Add(Me.Label95)
        Me.Panel1.Controls.Add(Me.txtC_SEG)
        Me.Panel1.Controls.Add(Me.Label96)
        Me.Panel1.Controls.Add(Me.txtC_OTGA)
        Me.Panel1.Controls.Add(Me.Label97)
        Me.Panel1.Controls.Add(Me.txtC_TotalPagoIntImp)
        Me.Panel1.Controls.Add(Me.Label98)
        Me.Panel1.Controls.Add(Me.txtDif_TotalPagoIntImp)
        Me.Panel1.Location = New System.Drawing.Point(10, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Size = New System.Drawing.Size(330, 470)
        Me.Panel1.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label99)
        Me.Panel2.Controls.Add(Me.Label100)
        Me.Panel2.Controls.Add(Me.txtC_FLETE)
        Me.Panel2.Controls.Add(Me.Label101)
        Me.Panel2.Controls.Add(Me.txtC_IvaFlete)
        Me.Panel2.Controls.Add(Me.Label102)
        Me.Panel2.Controls.Add(Me.txtC_IvaRetenido)
        Me.Panel2.Controls.Add(Me.Label103)
        Me.Panel2.Controls.Add(Me.txtC_TotalPagoProvFletes)
        Me.Panel2.Controls.Add(Me.Label104)
        Me.Panel2.Controls.Add(Me.txtDif_PagoProvFletes)
        Me.Panel2.Location = New System.Drawing.Point(350, 10)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Size = New System.Drawing.Size(330, 250)
        Me.Panel2.TabIndex = 1
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label105)
        Me.Panel3.Controls.Add(Me.Label106)
        Me.Panel3.Controls.Add(Me.txtC_TotalesFacturas)
        Me.Panel3.Controls.Add(Me.Label107)
        Me.Panel3.Controls.Add(Me.txtC_TotalCostoSinGastos)
        Me.Panel3.Controls.Add(Me.Label108)
        Me.Panel3.Controls.Add(Me.txtC_FleteVOR)
        Me.Panel3.Controls.Add(Me.Label109)
        Me.Panel3.Controls.Add(Me.txtC_IvaCompras)
        Me.Panel3.Controls.Add(Me.Label110)
        Me.Panel3.Controls.Add(Me.txtDif_TotalFacturas)
        Me.Panel3.Location = New System.Drawing.Point(690, 10)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Size = New System.Drawing.Size(330, 250)
        Me.Panel3.TabIndex = 2
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(8, 6)
        Me.Label82.Name = "Label82"
        Me.Label82.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label82.TabIndex = 0
        Me.Label82.Text = "Importacion"
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(10, 33)
        Me.Label83.Name = "Label83"
        Me.Label83.TabIndex = 1
        Me.Label83.Text = "Honorarios"
        '
        'txtC_HONS
        '
        Me.txtC_HONS.Location = New System.Drawing.Point(180, 30)
        Me.txtC_HONS.Name = "txtC_HONS"
        Me.txtC_HONS.ReadOnly = True
        Me.txtC_HONS.Size = New System.Drawing.Size(130, 20)
        Me.txtC_HONS.TabIndex = 2
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(10, 60)
        Me.Label84.Name = "Label84"
        Me.Label84.TabIndex = 3
        Me.Label84.Text = "Descarga"
        '
        'txtC_DSCN
        '
        Me.txtC_DSCN.Location = New System.Drawing.Point(180, 57)
        Me.txtC_DSCN.Name = "txtC_DSCN"
        Me.txtC_DSCN.ReadOnly = True
        Me.txtC_DSCN.Size = New System.Drawing.Size(130, 20)
        Me.txtC_DSCN.TabIndex = 4
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Location = New System.Drawing.Point(10, 87)
        Me.Label85.Name = "Label85"
        Me.Label85.TabIndex = 5
        Me.Label85.Text = "Maniobras"
        '
        'txtC_MAOB
        '
        Me.txtC_MAOB.Location = New System.Drawing.Point(180, 84)
        Me.txtC_MAOB.Name = "txtC_MAOB"
        Me.txtC_MAOB.ReadOnly = True
        Me.txtC_MAOB.Size = New System.Drawing.Size(130, 20)
        Me.txtC_MAOB.TabIndex = 6
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Location = New System.Drawing.Point(10, 114)
        Me.Label86.Name = "Label86"
        Me.Label86.TabIndex = 7
        Me.Label86.Text = "Paqueteria"
        '
        'txtC_Paqueteria
        '
        Me.txtC_Paqueteria.Location = New System.Drawing.Point(180, 111)
        Me.txtC_Paqueteria.Name = "txtC_Paqueteria"
        Me.txtC_Paqueteria.ReadOnly = True
        Me.txtC_Paqueteria.Size = New System.Drawing.Size(130, 20)
        Me.txtC_Paqueteria.TabIndex = 8
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Location = New System.Drawing.Point(10, 141)
        Me.Label87.Name = "Label87"
        Me.Label87.TabIndex = 9
        Me.Label87.Text = "IVA Pedimento"
        '
        'txtC_IvaPedimento
        '
        Me.txtC_IvaPedimento.Location = New System.Drawing.Point(180, 138)
        Me.txtC_IvaPedimento.Name = "txtC_IvaPedimento"
        Me.txtC_IvaPedimento.ReadOnly = True
        Me.txtC_IvaPedimento.Size = New System.Drawing.Size(130, 20)
        Me.txtC_IvaPedimento.TabIndex = 10
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Location = New System.Drawing.Point(10, 168)
        Me.Label88.Name = "Label88"
        Me.Label88.TabIndex = 11
        Me.Label88.Text = "IVA DHL"
        '
        'txtC_IvaDHL
        '
        Me.txtC_IvaDHL.Location = New System.Drawing.Point(180, 165)
        Me.txtC_IvaDHL.Name = "txtC_IvaDHL"
        Me.txtC_IvaDHL.ReadOnly = True
        Me.txtC_IvaDHL.Size = New System.Drawing.Size(130, 20)
        Me.txtC_IvaDHL.TabIndex = 12
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Location = New System.Drawing.Point(10, 195)
        Me.Label89.Name = "Label89"
        Me.Label89.TabIndex = 13
        Me.Label89.Text = "IVA Aduanal"
        '
        'txtC_IvaAduanal
        '
        Me.txtC_IvaAduanal.Location = New System.Drawing.Point(180, 192)
        Me.txtC_IvaAduanal.Name = "txtC_IvaAduanal"
        Me.txtC_IvaAduanal.ReadOnly = True
        Me.txtC_IvaAduanal.Size = New System.Drawing.Size(130, 20)
        Me.txtC_IvaAduanal.TabIndex = 14
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.Location = New System.Drawing.Point(10, 222)
        Me.Label90.Name = "Label90"
        Me.Label90.TabIndex = 15
        Me.Label90.Text = "IVA No Deducible"
        '
        'txtC_IvaNoDeducible
        '
        Me.txtC_IvaNoDeducible.Location = New System.Drawing.Point(180, 219)
        Me.txtC_IvaNoDeducible.Name = "txtC_IvaNoDeducible"
        Me.txtC_IvaNoDeducible.ReadOnly = True
        Me.txtC_IvaNoDeducible.Size = New System.Drawing.Size(130, 20)
        Me.txtC_IvaNoDeducible.TabIndex = 16
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Location = New System.Drawing.Point(10, 249)
        Me.Label91.Name = "Label91"
        Me.Label91.TabIndex = 17
        Me.Label91.Text = "DTA"
        '
        'txtC_DTA
        '
        Me.txtC_DTA.Location = New System.Drawing.Point(180, 246)
        Me.txtC_DTA.Name = "txtC_DTA"
        Me.txtC_DTA.ReadOnly = True
        Me.txtC_DTA.Size = New System.Drawing.Size(130, 20)
        Me.txtC_DTA.TabIndex = 18
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Location = New System.Drawing.Point(10, 276)
        Me.Label92.Name = "Label92"
        Me.Label92.TabIndex = 19
        Me.Label92.Text = "Prevalidacion"
        '
        'txtC_PREV
        '
        Me.txtC_PREV.Location = New System.Drawing.Point(180, 273)
        Me.txtC_PREV.Name = "txtC_PREV"
        Me.txtC_PREV.ReadOnly = True
        Me.txtC_PREV.Size = New System.Drawing.Size(130, 20)
        Me.txtC_PREV.TabIndex = 20
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Location = New System.Drawing.Point(10, 303)
        Me.Label93.Name = "Label93"
        Me.Label93.TabIndex = 21
        Me.Label93.Text = "Cuenta Americana"
        '
        'txtC_CTAA
        '
        Me.txtC_CTAA.Location = New System.Drawing.Point(180, 300)
        Me.txtC_CTAA.Name = "txtC_CTAA"
        Me.txtC_CTAA.ReadOnly = True
        Me.txtC_CTAA.Size = New System.Drawing.Size(130, 20)
        Me.txtC_CTAA.TabIndex = 22
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Location = New System.Drawing.Point(10, 330)
        Me.Label94.Name = "Label94"
        Me.Label94.TabIndex = 23
        Me.Label94.Text = "IGI"
        '
        'txtC_IGI
        '
        Me.txtC_IGI.Location = New System.Drawing.Point(180, 327)
        Me.txtC_IGI.Name = "txtC_IGI"
        Me.txtC_IGI.ReadOnly = True
        Me.txtC_IGI.Size = New System.Drawing.Size(130, 20)
        Me.txtC_IGI.TabIndex = 24
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.Location = New System.Drawing.Point(10, 357)
        Me.Label95.Name = "Label95"
        Me.Label95.TabIndex = 25
        Me.Label95.Text = "Seguros"
        '
        'txtC_SEG
        '
        Me.txtC_SEG.Location = New System.Drawing.Point(180, 354)
        Me.txtC_SEG.Name = "txtC_SEG"
        Me.txtC_SEG.ReadOnly = True
        Me.txtC_SEG.Size = New System.Drawing.Size(130, 20)
        Me.txtC_SEG.TabIndex = 26
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.Location = New System.Drawing.Point(10, 384)
        Me.Label96.Name = "Label96"
        Me.Label96.TabIndex = 27
        Me.Label96.Text = "Otros Gastos"
        '
        'txtC_OTGA
        '
        Me.txtC_OTGA.Location = New System.Drawing.Point(180, 381)
        Me.txtC_OTGA.Name = "txtC_OTGA"
        Me.txtC_OTGA.ReadOnly = True
        Me.txtC_OTGA.Size = New System.Drawing.Size(130, 20)
        Me.txtC_OTGA.TabIndex = 28
        '
        'Label97
        '
        Me.Label97.AutoSize = True
        Me.Label97.Location = New System.Drawing.Point(10, 411)
        Me.Label97.Name = "Label97"
        Me.Label97.TabIndex = 29
        Me.Label97.Text = "(-) Pago Agente"
        '
        'txtC_TotalPagoIntImp
        '
        Me.txtC_TotalPagoIntImp.Location = New System.Drawing.Point(180, 408)
        Me.txtC_TotalPagoIntImp.Name = "txtC_TotalPagoIntImp"
        Me.txtC_TotalPagoIntImp.ReadOnly = True
        Me.txtC_TotalPagoIntImp.Size = New System.Drawing.Size(130, 20)
        Me.txtC_TotalPagoIntImp.TabIndex = 30
        '
        'Label98
        '
        Me.Label98.AutoSize = True
        Me.Label98.Location = New System.Drawing.Point(10, 438)
        Me.Label98.Name = "Label98"
        Me.Label98.TabIndex = 31
        Me.Label98.Text = "Diferencia"
        '
        'txtDif_TotalPagoIntImp
        '
        Me.txtDif_TotalPagoIntImp.Location = New System.Drawing.Point(180, 435)
        Me.txtDif_TotalPagoIntImp.Name = "txtDif_TotalPagoIntImp"
        Me.txtDif_TotalPagoIntImp.ReadOnly = True
        Me.txtDif_TotalPagoIntImp.Size = New System.Drawing.Size(130, 20)
        Me.txtDif_TotalPagoIntImp.TabIndex = 32
        '
        'Label99
        '
        Me.Label99.AutoSize = True
        Me.Label99.Location = New System.Drawing.Point(8, 6)
        Me.Label99.Name = "Label99"
        Me.Label99.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label99.TabIndex = 0
        Me.Label99.Text = "Fletes"
        '
        'Label100
        '
        Me.Label100.AutoSize = True
        Me.Label100.Location = New System.Drawing.Point(10, 33)
        Me.Label100.Name = "Label100"
        Me.Label100.TabIndex = 1
        Me.Label100.Text = "Flete"
        '
        'txtC_FLETE
        '
        Me.txtC_FLETE.Location = New System.Drawing.Point(180, 30)
        Me.txtC_FLETE.Name = "txtC_FLETE"
        Me.txtC_FLETE.ReadOnly = True
        Me.txtC_FLETE.Size = New System.Drawing.Size(130, 20)
        Me.txtC_FLETE.TabIndex = 2
        '
        'Label101
        '
        Me.Label101.AutoSize = True
        Me.Label101.Location = New System.Drawing.Point(10, 60)
        Me.Label101.Name = "Label101"
        Me.Label101.TabIndex = 3
        Me.Label101.Text = "IVA Flete"
        '
        'txtC_IvaFlete
        '
        Me.txtC_IvaFlete.Location = New System.Drawing.Point(180, 57)
        Me.txtC_IvaFlete.Name = "txtC_IvaFlete"
        Me.txtC_IvaFlete.ReadOnly = True
        Me.txtC_IvaFlete.Size = New System.Drawing.Size(130, 20)
        Me.txtC_IvaFlete.TabIndex = 4
        '
        'Label102
        '
        Me.Label102.AutoSize = True
        Me.Label102.Location = New System.Drawing.Point(10, 87)
        Me.Label102.Name = "Label102"
        Me.Label102.TabIndex = 5
        Me.Label102.Text = "(-) IVA Retenido"
        '
        'txtC_IvaRetenido
        '
        Me.txtC_IvaRetenido.Location = New System.Drawing.Point(180, 84)
        Me.txtC_IvaRetenido.Name = "txtC_IvaRetenido"
        Me.txtC_IvaRetenido.ReadOnly = True
        Me.txtC_IvaRetenido.Size = New System.Drawing.Size(130, 20)
        Me.txtC_IvaRetenido.TabIndex = 6
        '
        'Label103
        '
        Me.Label103.AutoSize = True
        Me.Label103.Location = New System.Drawing.Point(10, 114)
        Me.Label103.Name = "Label103"
        Me.Label103.TabIndex = 7
        Me.Label103.Text = "(-) Pago Prov. Fletes"
        '
        'txtC_TotalPagoProvFletes
        '
        Me.txtC_TotalPagoProvFletes.Location = New System.Drawing.Point(180, 111)
        Me.txtC_TotalPagoProvFletes.Name = "txtC_TotalPagoProvFletes"
        Me.txtC_TotalPagoProvFletes.ReadOnly = True
        Me.txtC_TotalPagoProvFletes.Size = New System.Drawing.Size(130, 20)
        Me.txtC_TotalPagoProvFletes.TabIndex = 8
        '
        'Label104
        '
        Me.Label104.AutoSize = True
        Me.Label104.Location = New System.Drawing.Point(10, 141)
        Me.Label104.Name = "Label104"
        Me.Label104.TabIndex = 9
        Me.Label104.Text = "Diferencia"
        '
        'txtDif_PagoProvFletes
        '
        Me.txtDif_PagoProvFletes.Location = New System.Drawing.Point(180, 138)
        Me.txtDif_PagoProvFletes.Name = "txtDif_PagoProvFletes"
        Me.txtDif_PagoProvFletes.ReadOnly = True
        Me.txtDif_PagoProvFletes.Size = New System.Drawing.Size(130, 20)
        Me.txtDif_PagoProvFletes.TabIndex = 10
        '
        'Label105
        '
        Me.Label105.AutoSize = True
        Me.Label105.Location = New System.Drawing.Point(8, 6)
        Me.Label105.Name = "Label105"
        Me.Label105.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label105.TabIndex = 0
        Me.Label105.Text = "Facturas"
        '
        'Label106
        '
        Me.Label106.AutoSize = True
        Me.Label106.Location = New System.Drawing.Point(10, 33)
        Me.Label106.Name = "Label106"
        Me.Label106.TabIndex = 1
        Me.Label106.Text = "Total Facturas"
        '
        'txtC_TotalesFacturas
        '
        Me.txtC_TotalesFacturas.Location = New System.Drawing.Point(180, 30)
        Me.txtC_TotalesFacturas.Name = "txtC_TotalesFacturas"
        Me.txtC_TotalesFacturas.ReadOnly = True
        Me.txtC_TotalesFacturas.Size = New System.Drawing.Size(130, 20)
        Me.txtC_TotalesFacturas.TabIndex = 2
        '
        'Label107
        '
        Me.Label107.AutoSize = True
        Me.Label107.Location = New System.Drawing.Point(10, 60)
        Me.Label107.Name = "Label107"
        Me.Label107.TabIndex = 3
        Me.Label107.Text = "(-) Costo sin Gastos"
        '
        'txtC_TotalCostoSinGastos
        '
        Me.txtC_TotalCostoSinGastos.Location = New System.Drawing.Point(180, 57)
        Me.txtC_TotalCostoSinGastos.Name = "txtC_TotalCostoSinGastos"
        Me.txtC_TotalCostoSinGastos.ReadOnly = True
        Me.txtC_TotalCostoSinGastos.Size = New System.Drawing.Size(130, 20)
        Me.txtC_TotalCostoSinGastos.TabIndex = 4
        '
        'Label108
        '
        Me.Label108.AutoSize = True
        Me.Label108.Location = New System.Drawing.Point(10, 87)
        Me.Label108.Name = "Label108"
        Me.Label108.TabIndex = 5
        Me.Label108.Text = "(-) Flete VOR"
        '
        'txtC_FleteVOR
        '
        Me.txtC_FleteVOR.Location = New System.Drawing.Point(180, 84)
        Me.txtC_FleteVOR.Name = "txtC_FleteVOR"
        Me.txtC_FleteVOR.ReadOnly = True
        Me.txtC_FleteVOR.Size = New System.Drawing.Size(130, 20)
        Me.txtC_FleteVOR.TabIndex = 6
        '
        'Label109
        '
        Me.Label109.AutoSize = True
        Me.Label109.Location = New System.Drawing.Point(10, 114)
        Me.Label109.Name = "Label109"
        Me.Label109.TabIndex = 7
        Me.Label109.Text = "(-) IVA Compras"
        '
        'txtC_IvaCompras
        '
        Me.txtC_IvaCompras.Location = New System.Drawing.Point(180, 111)
        Me.txtC_IvaCompras.Name = "txtC_IvaCompras"
        Me.txtC_IvaCompras.ReadOnly = True
        Me.txtC_IvaCompras.Size = New System.Drawing.Size(130, 20)
        Me.txtC_IvaCompras.TabIndex = 8
        '
        'Label110
        '
        Me.Label110.AutoSize = True
        Me.Label110.Location = New System.Drawing.Point(10, 141)
        Me.Label110.Name = "Label110"
        Me.Label110.TabIndex = 9
        Me.Label110.Text = "Diferencia"
        '
        'txtDif_TotalFacturas
        '
        Me.txtDif_TotalFacturas.Location = New System.Drawing.Point(180, 138)
        Me.txtDif_TotalFacturas.Name = "txtDif_TotalFacturas"
        Me.txtDif_TotalFacturas.ReadOnly = True
        Me.txtDif_TotalFacturas.Size = New System.Drawing.Size(130, 20)
        Me.txtDif_TotalFacturas.TabIndex = 10
        '
        'ColAccion
        '
        Me.ColAccion.HeaderText = "Accion"
        Me.ColAccion.Name = "ColAccion"
        '
        'ColAutorizado
        '
        Me.ColAutorizado.HeaderText = "Autorizado"
        Me.ColAutorizado.Name = "ColAutorizado"
        '
        'ColEstatusImp
        '
        Me.ColEstatusImp.HeaderText = "Impreso"
        Me.ColEstatusImp.Name = "ColEstatusImp"
        '
        'ColLogistica
        '
        Me.ColLogistica.HeaderText = "Logistica"
        Me.ColLogistica.Name = "ColLogistica"
        Me.ColLogistica.ReadOnly = True
        '
        'ColTipoRecepcion
        '
        Me.ColTipoRecepcion.HeaderText = "Recepcion"
        Me.ColTipoRecepcion.Name = "ColTipoRecepcion"
        Me.ColTipoRecepcion.ReadOnly = True
        '
        'ColPedido
        '
        Me.ColPedido.HeaderText = "Pedido"
        Me.ColPedido.Name = "ColPedido"
        Me.ColPedido.ReadOnly = True
        '
        'ColId_Autorizacion
        '
        Me.ColId_Autorizacion.HeaderText = "Id Autorizacion"
        Me.ColId_Autorizacion.Name = "ColId_Autorizacion"
        Me.ColId_Autorizacion.ReadOnly = True
        '
        'ColCaso
        '
        Me.ColCaso.HeaderText = "Caso"
        Me.ColCaso.Name = "ColCaso"
        Me.ColCaso.ReadOnly = True
        '
        'ColRelPago
        '
        Me.ColRelPago.HeaderText = "Pagos"
        Me.ColRelPago.Name = "ColRelPago"
        Me.ColRelPago.ReadOnly = True
        '
        'ColSucursal
        '
        Me.ColSucursal.HeaderText = "Sucursal"
        Me.ColSucursal.Name = "ColSucursal"
        Me.ColSucursal.ReadOnly = True
        '
        'ColDepartamento
        '
        Me.ColDepartamento.HeaderText = "Depto"
        Me.ColDepartamento.Name = "ColDepartamento"
        Me.ColDepartamento.ReadOnly = True
        '
        'C_Gasto
        '
        Me.C_Gasto.HeaderText = "Concepto Gasto"
        Me.C_Gasto.Name = "C_Gasto"
        Me.C_Gasto.ReadOnly = True
        '
        'ColFecha
        '
        Me.ColFecha.HeaderText = "Fecha"
        Me.ColFecha.Name = "ColFecha"
        Me.ColFecha.ReadOnly = True
        '
        'ColTipo
        '
        Me.ColTipo.HeaderText = "Tipo"
        Me.ColTipo.Name = "ColTipo"
        Me.ColTipo.ReadOnly = True
        '
        'ColTipoDocto
        '
        Me.ColTipoDocto.HeaderText = "Documento"
        Me.ColTipoDocto.Name = "ColTipoDocto"
        Me.ColTipoDocto.ReadOnly = True
        '
        'ColEstatus
        '
        Me.ColEstatus.HeaderText = "Estatus"
        Me.ColEstatus.Name = "ColEstatus"
        Me.ColEstatus.ReadOnly = True
        '
        'ColProveedor
        '
        Me.ColProveedor.HeaderText = "Proveedor"
        Me.ColProveedor.Name = "ColProveedor"
        Me.ColProveedor.ReadOnly = True
        '
        'ColNombreProveedor
        '
        Me.ColNombreProveedor.HeaderText = "Nombre Proveedor"
        Me.ColNombreProveedor.Name = "ColNombreProveedor"
        Me.ColNombreProveedor.ReadOnly = True
        '
        'ColRfc
        '
        Me.ColRfc.HeaderText = "RFC"
        Me.ColRfc.Name = "ColRfc"
        Me.ColRfc.ReadOnly = True
        '
        'ColComprador
        '
        Me.ColComprador.HeaderText = "Comprador"
        Me.ColComprador.Name = "ColComprador"
        Me.ColComprador.ReadOnly = True
        '
        'ColArticulos
        '
        Me.ColArticulos.HeaderText = "Articulos"
        Me.ColArticulos.Name = "ColArticulos"
        Me.ColArticulos.ReadOnly = True
        '
        'ColCantidad
        '
        Me.ColCantidad.HeaderText = "Cantidad"
        Me.ColCantidad.Name = "ColCantidad"
        Me.ColCantidad.ReadOnly = True
        '
        'ColCostoSinGatos
        '
        Me.ColCostoSinGatos.HeaderText = "Costo sin Gastos"
        Me.ColCostoSinGatos.Name = "ColCostoSinGatos"
        Me.ColCostoSinGatos.ReadOnly = True
        '
        'ColGastos
        '
        Me.ColGastos.HeaderText = "Gastos"
        Me.ColGastos.Name = "ColGastos"
        Me.ColGastos.ReadOnly = True
        '
        'ColCostoConGatos
        '
        Me.ColCostoConGatos.HeaderText = "Costo con Gastos"
        Me.ColCostoConGatos.Name = "ColCostoConGatos"
        Me.ColCostoConGatos.ReadOnly = True
        '
        'ColImpIvaCostoGastos
        '
        Me.ColImpIvaCostoGastos.HeaderText = "IVA Costo Gastos"
        Me.ColImpIvaCostoGastos.Name = "ColImpIvaCostoGastos"
        Me.ColImpIvaCostoGastos.ReadOnly = True
        '
        'ColVOR
        '
        Me.ColVOR.HeaderText = "VOR"
        Me.ColVOR.Name = "ColVOR"
        Me.ColVOR.ReadOnly = True
        '
        'ColImpIvaVOR
        '
        Me.ColImpIvaVOR.HeaderText = "IVA VOR"
        Me.ColImpIvaVOR.Name = "ColImpIvaVOR"
        Me.ColImpIvaVOR.ReadOnly = True
        '
        'ColSubtotal
        '
        Me.ColSubtotal.HeaderText = "Subtotal"
        Me.ColSubtotal.Name = "ColSubtotal"
        Me.ColSubtotal.ReadOnly = True
        '
        'ColImpuestos
        '
        Me.ColImpuestos.HeaderText = "Impuestos"
        Me.ColImpuestos.Name = "ColImpuestos"
        Me.ColImpuestos.ReadOnly = True
        '
        'ColTotal
        '
        Me.ColTotal.HeaderText = "Total"
        Me.ColTotal.Name = "ColTotal"
        Me.ColTotal.ReadOnly = True
        '
        'ColObserv1
        '
        Me.ColObserv1.HeaderText = "Concepto"
        Me.ColObserv1.Name = "ColObserv1"
        Me.ColObserv1.ReadOnly = True
        '
        'ColPedimento
        '
        Me.ColPedimento.HeaderText = "Pedimento"
        Me.ColPedimento.Name = "ColPedimento"
        Me.ColPedimento.ReadOnly = True
        '
        'ColGUIA
        '
        Me.ColGUIA.HeaderText = "Guia"
        Me.ColGUIA.Name = "ColGUIA"
        Me.ColGUIA.ReadOnly = True
        '
        'ColReferencia
        '
        Me.ColReferencia.HeaderText = "Referencia"
        Me.ColReferencia.Name = "ColReferencia"
        Me.ColReferencia.ReadOnly = True
        '
        'ColSolicita
        '
        Me.ColSolicita.HeaderText = "Solicita"
        Me.ColSolicita.Name = "ColSolicita"
        Me.ColSolicita.ReadOnly = True
        '
        'ColFum
        '
        Me.ColFum.HeaderText = "Ult. Modif."
        Me.ColFum.Name = "ColFum"
        Me.ColFum.ReadOnly = True
        '
        'ColUsuario
        '
        Me.ColUsuario.HeaderText = "Usuario"
        Me.ColUsuario.Name = "ColUsuario"
        Me.ColUsuario.ReadOnly = True
        '
        'ColRenglon
        '
        Me.ColRenglon.HeaderText = "Renglon"
        Me.ColRenglon.Name = "ColRenglon"
        Me.ColRenglon.ReadOnly = True
        '
        'ColIdRastreo
        '
        Me.ColIdRastreo.HeaderText = "Id Rastreo"
        Me.ColIdRastreo.Name = "ColIdRastreo"
        '
        'colRecPed
        '
        Me.colRecPed.HeaderText = "Rec"
        Me.colRecPed.Name = "ColRecPed"
        Me.colRecPed.ReadOnly = True
        '
        'ColSucOri
        '
        Me.ColSucOri.HeaderText = "Suc. Origen"
        Me.ColSucOri.Name = "ColSucOri"
        Me.ColSucOri.ReadOnly = True
        '
        'ColSucDes
        '
        Me.ColSucDes.HeaderText = "Suc. Destino"
        Me.ColSucDes.Name = "ColSucDes"
        Me.ColSucDes.ReadOnly = True
        '
        'ColArticulo
        '
        Me.ColArticulo.HeaderText = "Articulo"
        Me.ColArticulo.Name = "ColArticulo"
        Me.ColArticulo.ReadOnly = True
        '
        'ColDescripcion
        '
        Me.ColDescripcion.HeaderText = "Descripcion"
        Me.ColDescripcion.Name = "ColDescripcion"
        Me.ColDescripcion.ReadOnly = True
        '
        'ColPedida
        '
        Me.ColPedida.HeaderText = "Pedida"
        Me.ColPedida.Name = "ColPedida"
        Me.ColPedida.ReadOnly = True
        '
        'ColRechazada
        '
        Me.ColRechazada.HeaderText = "Rechazada"
        Me.ColRechazada.Name = "ColRechazada"
        Me.ColRechazada.ReadOnly = True
        '
        'ColRecibida
        '
        Me.ColRecibida.HeaderText = "Recibida"
        Me.ColRecibida.Name = "ColRecibida"
        Me.ColRecibida.ReadOnly = True
        '
        'ColPendiente
        '
        Me.ColPendiente.HeaderText = "Pendiente"
        Me.ColPendiente.Name = "ColPendiente"
        Me.ColPendiente.ReadOnly = True
        '
        'ColEstatusMercancia
        '
        Me.ColEstatusMercancia.HeaderText = "Estatus Mercancia"
        Me.ColEstatusMercancia.Name = "ColEstatusMercancia"
        '
        'ColCosto
        '
        Me.ColCosto.HeaderText = "Costo"
        Me.ColCosto.Name = "ColCosto"
        Me.ColCosto.ReadOnly = True
        '
        'ColIva
        '
        Me.ColIva.HeaderText = "IVA"
        Me.ColIva.Name = "ColIva"
        Me.ColIva.ReadOnly = True
        '
        'ColNeto
        '
        Me.ColNeto.HeaderText = "Neto"
        Me.ColNeto.Name = "ColNeto"
        Me.ColNeto.ReadOnly = True
        '
        'ColImporte
        '
        Me.ColImporte.HeaderText = "Importe"
        Me.ColImporte.Name = "ColImporte"
        Me.ColImporte.ReadOnly = True
        '
        'ColDescuento
        '
        Me.ColDescuento.HeaderText = "Descuento"
        Me.ColDescuento.Name = "ColDescuento"
        Me.ColDescuento.ReadOnly = True
        '
        'ColPedidoFact
        '
        Me.ColPedidoFact.DataPropertyName = "Pedido"
        Me.ColPedidoFact.HeaderText = "Pedido"
        Me.ColPedidoFact.Name = "ColPedidoFact"
        '
        'ColFactura
        '
        Me.ColFactura.DataPropertyName = "Factura"
        Me.ColFactura.HeaderText = "Factura"
        Me.ColFactura.Name = "ColFactura"
        '
        'ColFechaFact
        '
        Me.ColFechaFact.DataPropertyName = "Fecha"
        Me.ColFechaFact.HeaderText = "Fecha"
        Me.ColFechaFact.Name = "ColFechaFact"
        '
        'ColSubtotalFact
        '
        Me.ColSubtotalFact.DataPropertyName = "SubTotal_Factura"
        Me.ColSubtotalFact.HeaderText = "Subtotal Factura"
        Me.ColSubtotalFact.Name = "ColSubtotalFact"
        '
        'ColImpuestosFact
        '
        Me.ColImpuestosFact.DataPropertyName = "Impuestos_Factura"
        Me.ColImpuestosFact.HeaderText = "Impuestos Factura"
        Me.ColImpuestosFact.Name = "ColImpuestosFact"
        '
        'ColTotalFactura
        '
        Me.ColTotalFactura.DataPropertyName = "Total_Factura"
        Me.ColTotalFactura.HeaderText = "Total Factura"
        Me.ColTotalFactura.Name = "ColTotalFactura"
        '
        'ColTC
        '
        Me.ColTC.DataPropertyName = "TC"
        Me.ColTC.HeaderText = "T.C."
        Me.ColTC.Name = "ColTC"
        '
        'ColSubtotal_Pedido
        '
        Me.ColSubtotal_Pedido.DataPropertyName = "SubTotal_Pedido"
        Me.ColSubtotal_Pedido.HeaderText = "Subtotal Pedido"
        Me.ColSubtotal_Pedido.Name = "ColSubtotal_Pedido"
        '
        'ColImpuestosPedido
        '
        Me.ColImpuestosPedido.DataPropertyName = "Impuestos_Pedido"
        Me.ColImpuestosPedido.HeaderText = "Impuestos Pedido"
        Me.ColImpuestosPedido.Name = "ColImpuestosPedido"
        '
        'ColTotal_Pedido
        '
        Me.ColTotal_Pedido.DataPropertyName = "Total_Pedido"
        Me.ColTotal_Pedido.HeaderText = "Total Pedido"
        Me.ColTotal_Pedido.Name = "ColTotal_Pedido"
        '
        'FrmPedComp_InterCias
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1100, 640)
        Me.Controls.Add(Me.SSTab)
        Me.Controls.Add(Me.FrameOpciones)
        Me.Name = "FrmPedComp_InterCias"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Pedidos De Compra InterCompañias"
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridArti, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridFacturas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.gbRef.ResumeLayout(False)
        Me.gbRef.PerformLayout()
        Me.FrameAccionesArticulos.ResumeLayout(False)
        Me.FrameAccionesArticulos.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.gpbUnico.ResumeLayout(False)
        Me.gpbUnico.PerformLayout()
        Me.gpbInf.ResumeLayout(False)
        Me.gpbInf.PerformLayout()
        Me.Fra_Pedidos.ResumeLayout(False)
        Me.Fra_Pedidos.PerformLayout()
        Me.FrameConsultas.ResumeLayout(False)
        Me.FrameConsultas.PerformLayout()
        Me.TabComprobacion.ResumeLayout(False)
        Me.TabComprobacion.PerformLayout()
        Me.TabGastos.ResumeLayout(False)
        Me.TabGastos.PerformLayout()
        Me.TabReferencias.ResumeLayout(False)
        Me.TabReferencias.PerformLayout()
        Me.TabArticulos.ResumeLayout(False)
        Me.TabArticulos.PerformLayout()
        Me.TabPedidos.ResumeLayout(False)
        Me.TabPedidos.PerformLayout()
        Me.TabIndice.ResumeLayout(False)
        Me.TabIndice.PerformLayout()
        Me.FrameOpciones.ResumeLayout(False)
        Me.FrameOpciones.PerformLayout()
        Me.SSTab.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TxtPedido As System.Windows.Forms.TextBox
    Friend WithEvents CmbTipoDocto As System.Windows.Forms.ComboBox
    Friend WithEvents DpFecha As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents TabArticulos As System.Windows.Forms.TabPage
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents CmbSolicitaPedido As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents GridFacturas As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents TabReferencias As System.Windows.Forms.TabPage
    Private WithEvents CmdNuevo As System.Windows.Forms.Button
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents TxtCostoRec As System.Windows.Forms.TextBox
    Friend WithEvents TxtArtRec As System.Windows.Forms.TextBox
    Friend WithEvents TxtNetoRec As System.Windows.Forms.TextBox
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents txtGtosSinProrratar As System.Windows.Forms.TextBox
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents txtGtosProrrateados As System.Windows.Forms.TextBox
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents txtFleteVOR As System.Windows.Forms.TextBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Private WithEvents CmdActualizar As System.Windows.Forms.Button
    Private WithEvents CmdConsultar As System.Windows.Forms.Button
    Private WithEvents CmdCancelar As System.Windows.Forms.Button
    Friend WithEvents txtTOTALGTOS As System.Windows.Forms.TextBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents txtOTGA As System.Windows.Forms.TextBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Private WithEvents CmdAceptar As System.Windows.Forms.Button
    Friend WithEvents txtSEG As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents txtIGI As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents txtMAOB As System.Windows.Forms.TextBox
    Private WithEvents CmdCancela As Button
    Friend WithEvents Label37 As Label
    Friend WithEvents txtDSCN As TextBox
    Friend WithEvents Label36 As Label
    Friend WithEvents txtCTAA As TextBox
    Friend WithEvents Label35 As Label
    Friend WithEvents txtFLETE As TextBox
    Friend WithEvents Label33 As Label
    Friend WithEvents txtHONS As TextBox
    Private WithEvents CmdSalir As Button
    Private WithEvents CmdModificar As Button
    Friend WithEvents Label32 As Label
    Friend WithEvents cmdBuscaClienteConsulta As Button
    Private WithEvents CmdRefrescar As Button
    Private WithEvents CmdReporte As Button
    Friend WithEvents cmdBuscaProvConsulta As Button
    Friend WithEvents FrameOpciones As GroupBox
    Friend WithEvents Reporte As CrystalDecisions.CrystalReports.Engine.ReportDocument
    Friend WithEvents txtPREV As TextBox
    Friend WithEvents Label31 As Label
    Friend WithEvents Label88 As Label
    Friend WithEvents Label89 As Label
    Friend WithEvents Label90 As Label
    Friend WithEvents Label91 As Label
    Friend WithEvents Label92 As Label
    Friend WithEvents Label93 As Label
    Friend WithEvents Label94 As Label
    Friend WithEvents Label95 As Label
    Friend WithEvents Label96 As Label
    Friend WithEvents Label97 As Label
    Friend WithEvents Label98 As Label
    Friend WithEvents Label99 As Label
    Friend WithEvents Label100 As Label
    Friend WithEvents Label101 As Label
    Friend WithEvents Label102 As Label
    Friend WithEvents Label103 As Label
    Friend WithEvents Label104 As Label
    Friend WithEvents Label105 As Label
    Friend WithEvents Label106 As Label
    Friend WithEvents Label107 As Label
    Friend WithEvents Label108 As Label
    Friend WithEvents Label109 As Label
    Friend WithEvents Label110 As Label
    Friend WithEvents CmdReporteResumido As Button
    Friend WithEvents CmdReporteDetallado As Button
End Class