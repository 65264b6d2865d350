Partial Class frmPedidosSinInv
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPedidosSinInv))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.FrameOpciones = New System.Windows.Forms.GroupBox()
        Me.BtnExportarAExcel = New System.Windows.Forms.Button()
        Me.CmdActualizar = New System.Windows.Forms.Button()
        Me.CmdConsultar = New System.Windows.Forms.Button()
        Me.CmdCancelar = New System.Windows.Forms.Button()
        Me.CmdCancela = New System.Windows.Forms.Button()
        Me.CmdAceptar = New System.Windows.Forms.Button()
        Me.CmdSalir = New System.Windows.Forms.Button()
        Me.CmdNuevo = New System.Windows.Forms.Button()
        Me.CmdModificar = New System.Windows.Forms.Button()
        Me.SSTab = New System.Windows.Forms.TabControl()
        Me.TabIndice = New System.Windows.Forms.TabPage()
        Me.Grid = New System.Windows.Forms.DataGridView()
        Me.ColAccion = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.ColAutorizado = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.ColEstatusImp = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.ColPedido = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColId_Autorizacion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColRelPago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColSucursal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColFecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPoliza = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.ColCPoliza = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.ColTipo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTipoDocto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColDepartamento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColEstatus = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColProveedor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColNombreProveedor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColRfc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColArticulos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCantidad = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColSubtotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColImpuestos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColImpuestosRet = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Comentarios = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Comprador = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColFum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColUsuario = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FrameConsultas = New System.Windows.Forms.GroupBox()
        Me.BtnGenerarOCMasivo = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TxtFiltro = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.CboTipoProv = New System.Windows.Forms.ComboBox()
        Me.Barra = New System.Windows.Forms.ProgressBar()
        Me.CboEstatusAutorizacionConsulta = New System.Windows.Forms.ComboBox()
        Me.CboConsultaPedidoCheque = New System.Windows.Forms.ComboBox()
        Me.BtnReporteDetallado = New System.Windows.Forms.Button()
        Me.BtnReporteResumido = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CboDepartamentoConsulta = New System.Windows.Forms.ComboBox()
        Me.cmdBuscaProvConsulta = New System.Windows.Forms.Button()
        Me.txtProveedorConsulta = New System.Windows.Forms.TextBox()
        Me.txtProveedor = New System.Windows.Forms.TextBox()
        Me.DpFechaFin = New System.Windows.Forms.DateTimePicker()
        Me.DpFechaIni = New System.Windows.Forms.DateTimePicker()
        Me.CmdRefrescar = New System.Windows.Forms.Button()
        Me.CmdReporte = New System.Windows.Forms.Button()
        Me.CboCompradorConsulta = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CboSucursalConsulta = New System.Windows.Forms.ComboBox()
        Me.CboEstatusConsulta = New System.Windows.Forms.ComboBox()
        Me.TabPedidos = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.pnl_LeftTab = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.gpb_pago = New System.Windows.Forms.GroupBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.btnEliminarXML = New System.Windows.Forms.Button()
        Me.txt_XML_Filename = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.rdb_SinFactura = New System.Windows.Forms.RadioButton()
        Me.rdb_Factura = New System.Windows.Forms.RadioButton()
        Me.cmbTipoOC = New System.Windows.Forms.ComboBox()
        Me.cboSuc = New System.Windows.Forms.ComboBox()
        Me.TxtNomProveedor = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TxtCodProveedor = New System.Windows.Forms.TextBox()
        Me.cmbTipoPedido = New System.Windows.Forms.ComboBox()
        Me.BtnBuscaProv = New System.Windows.Forms.Button()
        Me.TxtEstatus = New System.Windows.Forms.TextBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtTC = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.DpFecha = New System.Windows.Forms.DateTimePicker()
        Me.TxtPedido = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.BtnImportarXML = New System.Windows.Forms.Button()
        Me.CmbMoneda = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.CboTipoProvAcr = New System.Windows.Forms.ComboBox()
        Me.TxtConcepto = New System.Windows.Forms.TextBox()
        Me.pnl_RigthTab = New System.Windows.Forms.Panel()
        Me.TxtRenglones = New System.Windows.Forms.TextBox()
        Me.pnl_conceptos_general = New System.Windows.Forms.Panel()
        Me.picTipMensaje = New System.Windows.Forms.PictureBox()
        Me.txtImporte = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.cboSucDet = New System.Windows.Forms.ComboBox()
        Me.chkSublibro = New System.Windows.Forms.CheckBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtNomEmpleado = New System.Windows.Forms.TextBox()
        Me.txtConceptoDetalle = New System.Windows.Forms.TextBox()
        Me.CmbDepartamento = New System.Windows.Forms.ComboBox()
        Me.TxtCtactb_Concepto = New System.Windows.Forms.TextBox()
        Me.txtCtaCtbEmpleado = New System.Windows.Forms.TextBox()
        Me.chk_Apl_Imp = New System.Windows.Forms.CheckBox()
        Me.txt_Id_Empleado = New System.Windows.Forms.TextBox()
        Me.cmdAgregarDet = New System.Windows.Forms.Button()
        Me.cmdQuitarDet = New System.Windows.Forms.Button()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.chk_Apl_Ret = New System.Windows.Forms.CheckBox()
        Me.BtnBuscarEmpleado = New System.Windows.Forms.Button()
        Me.BtnBuscarConcepto = New System.Windows.Forms.Button()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.gpImp = New System.Windows.Forms.GroupBox()
        Me.txt_CtactbImpuesto = New System.Windows.Forms.TextBox()
        Me.txtConceptoImpuesto = New System.Windows.Forms.TextBox()
        Me.btnBuscarImpuesto = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txt_PorcImp = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.rbtnRetenciones = New System.Windows.Forms.RadioButton()
        Me.rbtnImpuestos = New System.Windows.Forms.RadioButton()
        Me.gridImpuestos = New System.Windows.Forms.DataGridView()
        Me.ColPedidoImp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColctactbImp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTipoImp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColImpuesto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPorcImp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnDel = New System.Windows.Forms.Button()
        Me.TxtSubtotal = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtImpuestos = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.TxtTotal = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtRetenciones = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Pnl_TableDet = New System.Windows.Forms.Panel()
        Me.GridArti = New System.Windows.Forms.DataGridView()
        Me.ColPedidoDet = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColRenglon = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColDepto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColSucDet = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCtaCtb_Concepto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColDescripcion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColSublibro = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Colctactb_Sublibro = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColNombreSublibro = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColImporte = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColImp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColRet = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColSubtotalDet = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Apl_Imp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Apl_Ret = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tipMensaje = New System.Windows.Forms.ToolTip(Me.components)
        Me.FrameOpciones.SuspendLayout()
        Me.SSTab.SuspendLayout()
        Me.TabIndice.SuspendLayout()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FrameConsultas.SuspendLayout()
        Me.TabPedidos.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.pnl_LeftTab.SuspendLayout()
        Me.gpb_pago.SuspendLayout()
        Me.pnl_RigthTab.SuspendLayout()
        Me.pnl_conceptos_general.SuspendLayout()
        CType(Me.picTipMensaje, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpImp.SuspendLayout()
        CType(Me.gridImpuestos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pnl_TableDet.SuspendLayout()
        CType(Me.GridArti, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FrameOpciones
        '
        Me.FrameOpciones.Controls.Add(Me.BtnExportarAExcel)
        Me.FrameOpciones.Controls.Add(Me.CmdActualizar)
        Me.FrameOpciones.Controls.Add(Me.CmdConsultar)
        Me.FrameOpciones.Controls.Add(Me.CmdCancelar)
        Me.FrameOpciones.Controls.Add(Me.CmdCancela)
        Me.FrameOpciones.Controls.Add(Me.CmdAceptar)
        Me.FrameOpciones.Controls.Add(Me.CmdSalir)
        Me.FrameOpciones.Controls.Add(Me.CmdNuevo)
        Me.FrameOpciones.Controls.Add(Me.CmdModificar)
        Me.FrameOpciones.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FrameOpciones.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrameOpciones.Location = New System.Drawing.Point(0, 566)
        Me.FrameOpciones.Name = "FrameOpciones"
        Me.FrameOpciones.Size = New System.Drawing.Size(1043, 62)
        Me.FrameOpciones.TabIndex = 38
        Me.FrameOpciones.TabStop = False
        '
        'BtnExportarAExcel
        '
        Me.BtnExportarAExcel.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.BtnExportarAExcel.BackColor = System.Drawing.Color.White
        Me.BtnExportarAExcel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnExportarAExcel.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.BtnExportarAExcel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BtnExportarAExcel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnExportarAExcel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnExportarAExcel.Image = CType(resources.GetObject("BtnExportarAExcel.Image"), System.Drawing.Image)
        Me.BtnExportarAExcel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnExportarAExcel.Location = New System.Drawing.Point(535, 11)
        Me.BtnExportarAExcel.Name = "BtnExportarAExcel"
        Me.BtnExportarAExcel.Size = New System.Drawing.Size(119, 40)
        Me.BtnExportarAExcel.TabIndex = 264
        Me.BtnExportarAExcel.Text = "Importar Excel"
        Me.BtnExportarAExcel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnExportarAExcel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BtnExportarAExcel.UseVisualStyleBackColor = False
        '
        'CmdActualizar
        '
        Me.CmdActualizar.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.CmdActualizar.BackColor = System.Drawing.Color.White
        Me.CmdActualizar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.CmdActualizar.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmdActualizar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdActualizar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdActualizar.Image = CType(resources.GetObject("CmdActualizar.Image"), System.Drawing.Image)
        Me.CmdActualizar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.CmdActualizar.Location = New System.Drawing.Point(464, 11)
        Me.CmdActualizar.Name = "CmdActualizar"
        Me.CmdActualizar.Size = New System.Drawing.Size(65, 40)
        Me.CmdActualizar.TabIndex = 23
        Me.CmdActualizar.Text = "Act&ualizar"
        Me.CmdActualizar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CmdActualizar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CmdActualizar.UseVisualStyleBackColor = False
        '
        'CmdConsultar
        '
        Me.CmdConsultar.BackColor = System.Drawing.Color.White
        Me.CmdConsultar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.CmdConsultar.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmdConsultar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdConsultar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdConsultar.Image = CType(resources.GetObject("CmdConsultar.Image"), System.Drawing.Image)
        Me.CmdConsultar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.CmdConsultar.Location = New System.Drawing.Point(142, 11)
        Me.CmdConsultar.Name = "CmdConsultar"
        Me.CmdConsultar.Size = New System.Drawing.Size(65, 40)
        Me.CmdConsultar.TabIndex = 20
        Me.CmdConsultar.Text = "C&onsultar"
        Me.CmdConsultar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CmdConsultar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CmdConsultar.UseVisualStyleBackColor = False
        '
        'CmdCancelar
        '
        Me.CmdCancelar.BackColor = System.Drawing.Color.White
        Me.CmdCancelar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.CmdCancelar.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmdCancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdCancelar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdCancelar.Image = CType(resources.GetObject("CmdCancelar.Image"), System.Drawing.Image)
        Me.CmdCancelar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.CmdCancelar.Location = New System.Drawing.Point(210, 11)
        Me.CmdCancelar.Name = "CmdCancelar"
        Me.CmdCancelar.Size = New System.Drawing.Size(65, 40)
        Me.CmdCancelar.TabIndex = 22
        Me.CmdCancelar.Text = "Cance&lar"
        Me.CmdCancelar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CmdCancelar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CmdCancelar.UseVisualStyleBackColor = False
        '
        'CmdCancela
        '
        Me.CmdCancela.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdCancela.BackColor = System.Drawing.Color.White
        Me.CmdCancela.Enabled = False
        Me.CmdCancela.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.CmdCancela.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmdCancela.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdCancela.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdCancela.Image = CType(resources.GetObject("CmdCancela.Image"), System.Drawing.Image)
        Me.CmdCancela.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.CmdCancela.Location = New System.Drawing.Point(908, 11)
        Me.CmdCancela.Name = "CmdCancela"
        Me.CmdCancela.Size = New System.Drawing.Size(65, 40)
        Me.CmdCancela.TabIndex = 21
        Me.CmdCancela.Text = "&Cancelar"
        Me.CmdCancela.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CmdCancela.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CmdCancela.UseVisualStyleBackColor = False
        '
        'CmdAceptar
        '
        Me.CmdAceptar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdAceptar.BackColor = System.Drawing.Color.White
        Me.CmdAceptar.Enabled = False
        Me.CmdAceptar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.CmdAceptar.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmdAceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdAceptar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdAceptar.Image = CType(resources.GetObject("CmdAceptar.Image"), System.Drawing.Image)
        Me.CmdAceptar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.CmdAceptar.Location = New System.Drawing.Point(842, 11)
        Me.CmdAceptar.Name = "CmdAceptar"
        Me.CmdAceptar.Size = New System.Drawing.Size(65, 40)
        Me.CmdAceptar.TabIndex = 20
        Me.CmdAceptar.Text = "&Aceptar"
        Me.CmdAceptar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CmdAceptar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CmdAceptar.UseVisualStyleBackColor = False
        '
        'CmdSalir
        '
        Me.CmdSalir.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdSalir.BackColor = System.Drawing.Color.White
        Me.CmdSalir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CmdSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.CmdSalir.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmdSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdSalir.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdSalir.Image = CType(resources.GetObject("CmdSalir.Image"), System.Drawing.Image)
        Me.CmdSalir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.CmdSalir.Location = New System.Drawing.Point(974, 11)
        Me.CmdSalir.Name = "CmdSalir"
        Me.CmdSalir.Size = New System.Drawing.Size(65, 40)
        Me.CmdSalir.TabIndex = 22
        Me.CmdSalir.Text = "&Salir"
        Me.CmdSalir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CmdSalir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CmdSalir.UseVisualStyleBackColor = False
        '
        'CmdNuevo
        '
        Me.CmdNuevo.BackColor = System.Drawing.Color.White
        Me.CmdNuevo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.CmdNuevo.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmdNuevo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdNuevo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdNuevo.Image = CType(resources.GetObject("CmdNuevo.Image"), System.Drawing.Image)
        Me.CmdNuevo.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.CmdNuevo.Location = New System.Drawing.Point(10, 11)
        Me.CmdNuevo.Name = "CmdNuevo"
        Me.CmdNuevo.Size = New System.Drawing.Size(65, 40)
        Me.CmdNuevo.TabIndex = 18
        Me.CmdNuevo.Text = "&Nuevo"
        Me.CmdNuevo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CmdNuevo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CmdNuevo.UseVisualStyleBackColor = False
        '
        'CmdModificar
        '
        Me.CmdModificar.BackColor = System.Drawing.Color.White
        Me.CmdModificar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.CmdModificar.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmdModificar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdModificar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdModificar.Image = CType(resources.GetObject("CmdModificar.Image"), System.Drawing.Image)
        Me.CmdModificar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.CmdModificar.Location = New System.Drawing.Point(76, 11)
        Me.CmdModificar.Name = "CmdModificar"
        Me.CmdModificar.Size = New System.Drawing.Size(65, 40)
        Me.CmdModificar.TabIndex = 19
        Me.CmdModificar.Text = "&Modificar"
        Me.CmdModificar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CmdModificar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CmdModificar.UseVisualStyleBackColor = False
        '
        'SSTab
        '
        Me.SSTab.Controls.Add(Me.TabIndice)
        Me.SSTab.Controls.Add(Me.TabPedidos)
        Me.SSTab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SSTab.Location = New System.Drawing.Point(0, 0)
        Me.SSTab.Name = "SSTab"
        Me.SSTab.SelectedIndex = 0
        Me.SSTab.Size = New System.Drawing.Size(1043, 566)
        Me.SSTab.TabIndex = 0
        '
        'TabIndice
        '
        Me.TabIndice.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabIndice.Controls.Add(Me.Grid)
        Me.TabIndice.Controls.Add(Me.FrameConsultas)
        Me.TabIndice.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabIndice.Location = New System.Drawing.Point(4, 22)
        Me.TabIndice.Name = "TabIndice"
        Me.TabIndice.Padding = New System.Windows.Forms.Padding(2)
        Me.TabIndice.Size = New System.Drawing.Size(1035, 540)
        Me.TabIndice.TabIndex = 0
        Me.TabIndice.Text = "Indice"
        '
        'Grid
        '
        Me.Grid.AllowUserToAddRows = False
        Me.Grid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.Grid.BackgroundColor = System.Drawing.Color.White
        Me.Grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Grid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColAccion, Me.ColAutorizado, Me.ColEstatusImp, Me.ColPedido, Me.ColId_Autorizacion, Me.ColRelPago, Me.ColSucursal, Me.ColFecha, Me.ColPoliza, Me.ColCPoliza, Me.ColTipo, Me.ColTipoDocto, Me.ColDepartamento, Me.ColEstatus, Me.ColProveedor, Me.ColNombreProveedor, Me.ColRfc, Me.ColArticulos, Me.ColCantidad, Me.ColSubtotal, Me.ColImpuestos, Me.ColImpuestosRet, Me.ColTotal, Me.Comentarios, Me.Comprador, Me.ColFum, Me.ColUsuario})
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Grid.DefaultCellStyle = DataGridViewCellStyle1
        Me.Grid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.Grid.Location = New System.Drawing.Point(2, 2)
        Me.Grid.Name = "Grid"
        Me.Grid.RowHeadersVisible = False
        Me.Grid.RowHeadersWidth = 51
        Me.Grid.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.RoyalBlue
        Me.Grid.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.White
        Me.Grid.Size = New System.Drawing.Size(1031, 416)
        Me.Grid.TabIndex = 0
        '
        'ColAccion
        '
        Me.ColAccion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColAccion.HeaderText = ""
        Me.ColAccion.MinimumWidth = 6
        Me.ColAccion.Name = "ColAccion"
        Me.ColAccion.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColAccion.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ColAccion.Width = 19
        '
        'ColAutorizado
        '
        Me.ColAutorizado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColAutorizado.HeaderText = "Autorizado"
        Me.ColAutorizado.MinimumWidth = 6
        Me.ColAutorizado.Name = "ColAutorizado"
        Me.ColAutorizado.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColAutorizado.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ColAutorizado.Width = 84
        '
        'ColEstatusImp
        '
        Me.ColEstatusImp.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColEstatusImp.HeaderText = "Impr"
        Me.ColEstatusImp.MinimumWidth = 6
        Me.ColEstatusImp.Name = "ColEstatusImp"
        Me.ColEstatusImp.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColEstatusImp.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ColEstatusImp.Width = 54
        '
        'ColPedido
        '
        Me.ColPedido.HeaderText = "Pedido"
        Me.ColPedido.MinimumWidth = 6
        Me.ColPedido.Name = "ColPedido"
        Me.ColPedido.Width = 64
        '
        'ColId_Autorizacion
        '
        Me.ColId_Autorizacion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColId_Autorizacion.HeaderText = "Id_Autorizacion"
        Me.ColId_Autorizacion.MinimumWidth = 6
        Me.ColId_Autorizacion.Name = "ColId_Autorizacion"
        Me.ColId_Autorizacion.Width = 107
        '
        'ColRelPago
        '
        Me.ColRelPago.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColRelPago.HeaderText = "RelPago"
        Me.ColRelPago.MinimumWidth = 6
        Me.ColRelPago.Name = "ColRelPago"
        Me.ColRelPago.Width = 71
        '
        'ColSucursal
        '
        Me.ColSucursal.HeaderText = "Sucursal"
        Me.ColSucursal.MinimumWidth = 6
        Me.ColSucursal.Name = "ColSucursal"
        Me.ColSucursal.Width = 72
        '
        'ColFecha
        '
        Me.ColFecha.HeaderText = "Fecha"
        Me.ColFecha.MinimumWidth = 6
        Me.ColFecha.Name = "ColFecha"
        Me.ColFecha.Width = 61
        '
        'ColPoliza
        '
        Me.ColPoliza.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColPoliza.HeaderText = "Poliza"
        Me.ColPoliza.MinimumWidth = 6
        Me.ColPoliza.Name = "ColPoliza"
        Me.ColPoliza.Width = 40
        '
        'ColCPoliza
        '
        Me.ColCPoliza.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColCPoliza.HeaderText = "CPoliza"
        Me.ColCPoliza.MinimumWidth = 6
        Me.ColCPoliza.Name = "ColCPoliza"
        Me.ColCPoliza.Width = 47
        '
        'ColTipo
        '
        Me.ColTipo.HeaderText = "TipoPedido"
        Me.ColTipo.MinimumWidth = 6
        Me.ColTipo.Name = "ColTipo"
        Me.ColTipo.Width = 84
        '
        'ColTipoDocto
        '
        Me.ColTipoDocto.HeaderText = "Tipo_Docto"
        Me.ColTipoDocto.MinimumWidth = 6
        Me.ColTipoDocto.Name = "ColTipoDocto"
        Me.ColTipoDocto.Width = 86
        '
        'ColDepartamento
        '
        Me.ColDepartamento.HeaderText = "Departamento"
        Me.ColDepartamento.MinimumWidth = 6
        Me.ColDepartamento.Name = "ColDepartamento"
        Me.ColDepartamento.Width = 101
        '
        'ColEstatus
        '
        Me.ColEstatus.HeaderText = "Estatus"
        Me.ColEstatus.MinimumWidth = 6
        Me.ColEstatus.Name = "ColEstatus"
        Me.ColEstatus.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColEstatus.Width = 68
        '
        'ColProveedor
        '
        Me.ColProveedor.HeaderText = "Prove."
        Me.ColProveedor.MinimumWidth = 6
        Me.ColProveedor.Name = "ColProveedor"
        Me.ColProveedor.Width = 64
        '
        'ColNombreProveedor
        '
        Me.ColNombreProveedor.HeaderText = "Nombre_Proveedor"
        Me.ColNombreProveedor.MinimumWidth = 6
        Me.ColNombreProveedor.Name = "ColNombreProveedor"
        Me.ColNombreProveedor.Width = 125
        '
        'ColRfc
        '
        Me.ColRfc.HeaderText = "Rfc Prov"
        Me.ColRfc.MinimumWidth = 6
        Me.ColRfc.Name = "ColRfc"
        Me.ColRfc.Width = 68
        '
        'ColArticulos
        '
        Me.ColArticulos.HeaderText = "#Art"
        Me.ColArticulos.MinimumWidth = 6
        Me.ColArticulos.Name = "ColArticulos"
        Me.ColArticulos.Width = 55
        '
        'ColCantidad
        '
        Me.ColCantidad.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColCantidad.HeaderText = "Cantidad"
        Me.ColCantidad.MinimumWidth = 6
        Me.ColCantidad.Name = "ColCantidad"
        Me.ColCantidad.Width = 75
        '
        'ColSubtotal
        '
        Me.ColSubtotal.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColSubtotal.HeaderText = "Subtotal"
        Me.ColSubtotal.MinimumWidth = 6
        Me.ColSubtotal.Name = "ColSubtotal"
        Me.ColSubtotal.Width = 72
        '
        'ColImpuestos
        '
        Me.ColImpuestos.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColImpuestos.HeaderText = "Impuestos"
        Me.ColImpuestos.MinimumWidth = 6
        Me.ColImpuestos.Name = "ColImpuestos"
        Me.ColImpuestos.Width = 82
        '
        'ColImpuestosRet
        '
        Me.ColImpuestosRet.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColImpuestosRet.HeaderText = "Impuestos Retenidos"
        Me.ColImpuestosRet.MinimumWidth = 6
        Me.ColImpuestosRet.Name = "ColImpuestosRet"
        Me.ColImpuestosRet.Width = 122
        '
        'ColTotal
        '
        Me.ColTotal.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColTotal.HeaderText = "Total"
        Me.ColTotal.MinimumWidth = 6
        Me.ColTotal.Name = "ColTotal"
        Me.ColTotal.Width = 56
        '
        'Comentarios
        '
        Me.Comentarios.HeaderText = "Concepto"
        Me.Comentarios.MinimumWidth = 6
        Me.Comentarios.Name = "Comentarios"
        Me.Comentarios.Width = 78
        '
        'Comprador
        '
        Me.Comprador.HeaderText = "Comprador"
        Me.Comprador.MinimumWidth = 6
        Me.Comprador.Name = "Comprador"
        Me.Comprador.Width = 85
        '
        'ColFum
        '
        Me.ColFum.HeaderText = "Fum"
        Me.ColFum.MinimumWidth = 6
        Me.ColFum.Name = "ColFum"
        Me.ColFum.Width = 52
        '
        'ColUsuario
        '
        Me.ColUsuario.HeaderText = "Id Usuario"
        Me.ColUsuario.MinimumWidth = 6
        Me.ColUsuario.Name = "ColUsuario"
        Me.ColUsuario.Width = 75
        '
        'FrameConsultas
        '
        Me.FrameConsultas.Controls.Add(Me.BtnGenerarOCMasivo)
        Me.FrameConsultas.Controls.Add(Me.Label1)
        Me.FrameConsultas.Controls.Add(Me.TxtFiltro)
        Me.FrameConsultas.Controls.Add(Me.Label49)
        Me.FrameConsultas.Controls.Add(Me.Label5)
        Me.FrameConsultas.Controls.Add(Me.Label33)
        Me.FrameConsultas.Controls.Add(Me.Label51)
        Me.FrameConsultas.Controls.Add(Me.Label50)
        Me.FrameConsultas.Controls.Add(Me.Label9)
        Me.FrameConsultas.Controls.Add(Me.CboTipoProv)
        Me.FrameConsultas.Controls.Add(Me.Barra)
        Me.FrameConsultas.Controls.Add(Me.CboEstatusAutorizacionConsulta)
        Me.FrameConsultas.Controls.Add(Me.CboConsultaPedidoCheque)
        Me.FrameConsultas.Controls.Add(Me.BtnReporteDetallado)
        Me.FrameConsultas.Controls.Add(Me.BtnReporteResumido)
        Me.FrameConsultas.Controls.Add(Me.Label4)
        Me.FrameConsultas.Controls.Add(Me.CboDepartamentoConsulta)
        Me.FrameConsultas.Controls.Add(Me.cmdBuscaProvConsulta)
        Me.FrameConsultas.Controls.Add(Me.txtProveedorConsulta)
        Me.FrameConsultas.Controls.Add(Me.txtProveedor)
        Me.FrameConsultas.Controls.Add(Me.DpFechaFin)
        Me.FrameConsultas.Controls.Add(Me.DpFechaIni)
        Me.FrameConsultas.Controls.Add(Me.CmdRefrescar)
        Me.FrameConsultas.Controls.Add(Me.CmdReporte)
        Me.FrameConsultas.Controls.Add(Me.CboCompradorConsulta)
        Me.FrameConsultas.Controls.Add(Me.Label3)
        Me.FrameConsultas.Controls.Add(Me.CboSucursalConsulta)
        Me.FrameConsultas.Controls.Add(Me.CboEstatusConsulta)
        Me.FrameConsultas.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FrameConsultas.Location = New System.Drawing.Point(2, 418)
        Me.FrameConsultas.Name = "FrameConsultas"
        Me.FrameConsultas.Size = New System.Drawing.Size(1031, 120)
        Me.FrameConsultas.TabIndex = 1
        Me.FrameConsultas.TabStop = False
        '
        'BtnGenerarOCMasivo
        '
        Me.BtnGenerarOCMasivo.BackColor = System.Drawing.Color.White
        Me.BtnGenerarOCMasivo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.BtnGenerarOCMasivo.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BtnGenerarOCMasivo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnGenerarOCMasivo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnGenerarOCMasivo.Image = CType(resources.GetObject("BtnGenerarOCMasivo.Image"), System.Drawing.Image)
        Me.BtnGenerarOCMasivo.Location = New System.Drawing.Point(911, 69)
        Me.BtnGenerarOCMasivo.Name = "BtnGenerarOCMasivo"
        Me.BtnGenerarOCMasivo.Size = New System.Drawing.Size(100, 45)
        Me.BtnGenerarOCMasivo.TabIndex = 583
        Me.BtnGenerarOCMasivo.Text = "Generar OC Seleccionados"
        Me.BtnGenerarOCMasivo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnGenerarOCMasivo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BtnGenerarOCMasivo.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(468, 93)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 582
        Me.Label1.Text = "Pedido"
        '
        'TxtFiltro
        '
        Me.TxtFiltro.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TxtFiltro.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtFiltro.ForeColor = System.Drawing.Color.Maroon
        Me.TxtFiltro.Location = New System.Drawing.Point(513, 87)
        Me.TxtFiltro.MaxLength = 12
        Me.TxtFiltro.Name = "TxtFiltro"
        Me.TxtFiltro.Size = New System.Drawing.Size(99, 20)
        Me.TxtFiltro.TabIndex = 581
        Me.TxtFiltro.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label49.Location = New System.Drawing.Point(626, 29)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(70, 13)
        Me.Label49.TabIndex = 580
        Me.Label49.Text = "Prog Chequ :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label5.Location = New System.Drawing.Point(626, 50)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 13)
        Me.Label5.TabIndex = 578
        Me.Label5.Text = "Comprador"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(491, 53)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(27, 13)
        Me.Label33.TabIndex = 577
        Me.Label33.Text = "Al    :"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.Location = New System.Drawing.Point(482, 34)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(36, 13)
        Me.Label51.TabIndex = 576
        Me.Label51.Text = "Del     :"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label50.Location = New System.Drawing.Point(230, 91)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(59, 13)
        Me.Label50.TabIndex = 575
        Me.Label50.Text = "Autorizado"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(231, 69)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(43, 13)
        Me.Label9.TabIndex = 574
        Me.Label9.Text = "Estatus"
        '
        'CboTipoProv
        '
        Me.CboTipoProv.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CboTipoProv.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CboTipoProv.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.CboTipoProv.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboTipoProv.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboTipoProv.FormattingEnabled = True
        Me.CboTipoProv.Items.AddRange(New Object() {"PROVEEDOR", "ACREEDOR"})
        Me.CboTipoProv.Location = New System.Drawing.Point(3, 31)
        Me.CboTipoProv.Name = "CboTipoProv"
        Me.CboTipoProv.Size = New System.Drawing.Size(89, 21)
        Me.CboTipoProv.TabIndex = 573
        '
        'Barra
        '
        Me.Barra.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Barra.Location = New System.Drawing.Point(2, 7)
        Me.Barra.Name = "Barra"
        Me.Barra.Size = New System.Drawing.Size(1028, 9)
        Me.Barra.Step = 1
        Me.Barra.TabIndex = 0
        '
        'CboEstatusAutorizacionConsulta
        '
        Me.CboEstatusAutorizacionConsulta.BackColor = System.Drawing.Color.White
        Me.CboEstatusAutorizacionConsulta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboEstatusAutorizacionConsulta.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboEstatusAutorizacionConsulta.FormattingEnabled = True
        Me.CboEstatusAutorizacionConsulta.Items.AddRange(New Object() {"TODOS", "SI", "NO", "PENDIENTE", "CANCPOS"})
        Me.CboEstatusAutorizacionConsulta.Location = New System.Drawing.Point(296, 85)
        Me.CboEstatusAutorizacionConsulta.Name = "CboEstatusAutorizacionConsulta"
        Me.CboEstatusAutorizacionConsulta.Size = New System.Drawing.Size(151, 21)
        Me.CboEstatusAutorizacionConsulta.TabIndex = 364
        '
        'CboConsultaPedidoCheque
        '
        Me.CboConsultaPedidoCheque.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CboConsultaPedidoCheque.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CboConsultaPedidoCheque.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CboConsultaPedidoCheque.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboConsultaPedidoCheque.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboConsultaPedidoCheque.FormattingEnabled = True
        Me.CboConsultaPedidoCheque.Items.AddRange(New Object() {"TODAS", "PAGADAS", "PENDIENTES"})
        Me.CboConsultaPedidoCheque.Location = New System.Drawing.Point(698, 24)
        Me.CboConsultaPedidoCheque.Name = "CboConsultaPedidoCheque"
        Me.CboConsultaPedidoCheque.Size = New System.Drawing.Size(207, 21)
        Me.CboConsultaPedidoCheque.TabIndex = 362
        '
        'BtnReporteDetallado
        '
        Me.BtnReporteDetallado.BackColor = System.Drawing.Color.White
        Me.BtnReporteDetallado.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.BtnReporteDetallado.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BtnReporteDetallado.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnReporteDetallado.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnReporteDetallado.Image = CType(resources.GetObject("BtnReporteDetallado.Image"), System.Drawing.Image)
        Me.BtnReporteDetallado.Location = New System.Drawing.Point(840, 79)
        Me.BtnReporteDetallado.Name = "BtnReporteDetallado"
        Me.BtnReporteDetallado.Size = New System.Drawing.Size(65, 35)
        Me.BtnReporteDetallado.TabIndex = 17
        Me.BtnReporteDetallado.Text = "Detallado"
        Me.BtnReporteDetallado.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnReporteDetallado.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BtnReporteDetallado.UseVisualStyleBackColor = False
        Me.BtnReporteDetallado.Visible = False
        '
        'BtnReporteResumido
        '
        Me.BtnReporteResumido.BackColor = System.Drawing.Color.White
        Me.BtnReporteResumido.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.BtnReporteResumido.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BtnReporteResumido.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnReporteResumido.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnReporteResumido.Image = CType(resources.GetObject("BtnReporteResumido.Image"), System.Drawing.Image)
        Me.BtnReporteResumido.Location = New System.Drawing.Point(769, 79)
        Me.BtnReporteResumido.Name = "BtnReporteResumido"
        Me.BtnReporteResumido.Size = New System.Drawing.Size(65, 35)
        Me.BtnReporteResumido.TabIndex = 16
        Me.BtnReporteResumido.Text = "Resumido"
        Me.BtnReporteResumido.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnReporteResumido.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BtnReporteResumido.UseVisualStyleBackColor = False
        Me.BtnReporteResumido.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(6, 89)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(36, 13)
        Me.Label4.TabIndex = 350
        Me.Label4.Text = "Depto"
        '
        'CboDepartamentoConsulta
        '
        Me.CboDepartamentoConsulta.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CboDepartamentoConsulta.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CboDepartamentoConsulta.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CboDepartamentoConsulta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboDepartamentoConsulta.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboDepartamentoConsulta.FormattingEnabled = True
        Me.CboDepartamentoConsulta.Items.AddRange(New Object() {"TODOS", "ACT. FIJOS", "BDP", "SININVENT"})
        Me.CboDepartamentoConsulta.Location = New System.Drawing.Point(72, 85)
        Me.CboDepartamentoConsulta.Name = "CboDepartamentoConsulta"
        Me.CboDepartamentoConsulta.Size = New System.Drawing.Size(151, 21)
        Me.CboDepartamentoConsulta.TabIndex = 13
        '
        'cmdBuscaProvConsulta
        '
        Me.cmdBuscaProvConsulta.Image = CType(resources.GetObject("cmdBuscaProvConsulta.Image"), System.Drawing.Image)
        Me.cmdBuscaProvConsulta.Location = New System.Drawing.Point(141, 29)
        Me.cmdBuscaProvConsulta.Name = "cmdBuscaProvConsulta"
        Me.cmdBuscaProvConsulta.Size = New System.Drawing.Size(20, 23)
        Me.cmdBuscaProvConsulta.TabIndex = 10
        Me.cmdBuscaProvConsulta.UseVisualStyleBackColor = True
        '
        'txtProveedorConsulta
        '
        Me.txtProveedorConsulta.BackColor = System.Drawing.Color.White
        Me.txtProveedorConsulta.Enabled = False
        Me.txtProveedorConsulta.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProveedorConsulta.Location = New System.Drawing.Point(160, 31)
        Me.txtProveedorConsulta.Name = "txtProveedorConsulta"
        Me.txtProveedorConsulta.Size = New System.Drawing.Size(296, 21)
        Me.txtProveedorConsulta.TabIndex = 256
        '
        'txtProveedor
        '
        Me.txtProveedor.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtProveedor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProveedor.Location = New System.Drawing.Point(93, 31)
        Me.txtProveedor.MaxLength = 6
        Me.txtProveedor.Name = "txtProveedor"
        Me.txtProveedor.Size = New System.Drawing.Size(45, 21)
        Me.txtProveedor.TabIndex = 9
        Me.txtProveedor.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'DpFechaFin
        '
        Me.DpFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DpFechaFin.Location = New System.Drawing.Point(517, 57)
        Me.DpFechaFin.Name = "DpFechaFin"
        Me.DpFechaFin.Size = New System.Drawing.Size(95, 21)
        Me.DpFechaFin.TabIndex = 12
        '
        'DpFechaIni
        '
        Me.DpFechaIni.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DpFechaIni.Location = New System.Drawing.Point(517, 31)
        Me.DpFechaIni.Name = "DpFechaIni"
        Me.DpFechaIni.Size = New System.Drawing.Size(95, 21)
        Me.DpFechaIni.TabIndex = 11
        '
        'CmdRefrescar
        '
        Me.CmdRefrescar.BackColor = System.Drawing.Color.White
        Me.CmdRefrescar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.CmdRefrescar.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmdRefrescar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdRefrescar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdRefrescar.Image = CType(resources.GetObject("CmdRefrescar.Image"), System.Drawing.Image)
        Me.CmdRefrescar.Location = New System.Drawing.Point(627, 79)
        Me.CmdRefrescar.Name = "CmdRefrescar"
        Me.CmdRefrescar.Size = New System.Drawing.Size(65, 35)
        Me.CmdRefrescar.TabIndex = 14
        Me.CmdRefrescar.Text = "Refrescar"
        Me.CmdRefrescar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CmdRefrescar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CmdRefrescar.UseVisualStyleBackColor = False
        '
        'CmdReporte
        '
        Me.CmdReporte.BackColor = System.Drawing.Color.White
        Me.CmdReporte.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.CmdReporte.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmdReporte.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdReporte.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdReporte.Image = CType(resources.GetObject("CmdReporte.Image"), System.Drawing.Image)
        Me.CmdReporte.Location = New System.Drawing.Point(698, 79)
        Me.CmdReporte.Name = "CmdReporte"
        Me.CmdReporte.Size = New System.Drawing.Size(65, 35)
        Me.CmdReporte.TabIndex = 15
        Me.CmdReporte.Text = "Pedido"
        Me.CmdReporte.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CmdReporte.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CmdReporte.UseVisualStyleBackColor = False
        '
        'CboCompradorConsulta
        '
        Me.CboCompradorConsulta.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CboCompradorConsulta.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CboCompradorConsulta.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CboCompradorConsulta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboCompradorConsulta.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboCompradorConsulta.FormattingEnabled = True
        Me.CboCompradorConsulta.Location = New System.Drawing.Point(699, 50)
        Me.CboCompradorConsulta.Name = "CboCompradorConsulta"
        Me.CboCompradorConsulta.Size = New System.Drawing.Size(207, 21)
        Me.CboCompradorConsulta.TabIndex = 8
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(5, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 13)
        Me.Label3.TabIndex = 247
        Me.Label3.Text = "Sucursal "
        '
        'CboSucursalConsulta
        '
        Me.CboSucursalConsulta.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CboSucursalConsulta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboSucursalConsulta.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboSucursalConsulta.FormattingEnabled = True
        Me.CboSucursalConsulta.Location = New System.Drawing.Point(72, 62)
        Me.CboSucursalConsulta.Name = "CboSucursalConsulta"
        Me.CboSucursalConsulta.Size = New System.Drawing.Size(151, 21)
        Me.CboSucursalConsulta.TabIndex = 5
        '
        'CboEstatusConsulta
        '
        Me.CboEstatusConsulta.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CboEstatusConsulta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboEstatusConsulta.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboEstatusConsulta.FormattingEnabled = True
        Me.CboEstatusConsulta.Items.AddRange(New Object() {"TODOS", "CAPTURA", "CANCELADO", "ACTUALIZAD"})
        Me.CboEstatusConsulta.Location = New System.Drawing.Point(296, 63)
        Me.CboEstatusConsulta.Name = "CboEstatusConsulta"
        Me.CboEstatusConsulta.Size = New System.Drawing.Size(151, 21)
        Me.CboEstatusConsulta.TabIndex = 7
        '
        'TabPedidos
        '
        Me.TabPedidos.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPedidos.Controls.Add(Me.TableLayoutPanel1)
        Me.TabPedidos.Location = New System.Drawing.Point(4, 22)
        Me.TabPedidos.Name = "TabPedidos"
        Me.TabPedidos.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPedidos.Size = New System.Drawing.Size(1035, 540)
        Me.TabPedidos.TabIndex = 1
        Me.TabPedidos.Text = "Informacion del Pedido de Compra"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Pnl_TableDet, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(2, 2)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 330.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1031, 536)
        Me.TableLayoutPanel1.TabIndex = 558
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.AutoScrollMinSize = New System.Drawing.Size(1023, 0)
        Me.Panel1.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.Panel1.Controls.Add(Me.TableLayoutPanel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1025, 324)
        Me.Panel1.TabIndex = 557
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.pnl_LeftTab, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.pnl_RigthTab, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(1025, 324)
        Me.TableLayoutPanel2.TabIndex = 658
        '
        'pnl_LeftTab
        '
        Me.pnl_LeftTab.Controls.Add(Me.Label10)
        Me.pnl_LeftTab.Controls.Add(Me.gpb_pago)
        Me.pnl_LeftTab.Controls.Add(Me.cboSuc)
        Me.pnl_LeftTab.Controls.Add(Me.TxtNomProveedor)
        Me.pnl_LeftTab.Controls.Add(Me.Label12)
        Me.pnl_LeftTab.Controls.Add(Me.TxtCodProveedor)
        Me.pnl_LeftTab.Controls.Add(Me.cmbTipoPedido)
        Me.pnl_LeftTab.Controls.Add(Me.BtnBuscaProv)
        Me.pnl_LeftTab.Controls.Add(Me.TxtEstatus)
        Me.pnl_LeftTab.Controls.Add(Me.Label56)
        Me.pnl_LeftTab.Controls.Add(Me.Label16)
        Me.pnl_LeftTab.Controls.Add(Me.txtTC)
        Me.pnl_LeftTab.Controls.Add(Me.Label26)
        Me.pnl_LeftTab.Controls.Add(Me.DpFecha)
        Me.pnl_LeftTab.Controls.Add(Me.TxtPedido)
        Me.pnl_LeftTab.Controls.Add(Me.Label13)
        Me.pnl_LeftTab.Controls.Add(Me.BtnImportarXML)
        Me.pnl_LeftTab.Controls.Add(Me.CmbMoneda)
        Me.pnl_LeftTab.Controls.Add(Me.Label17)
        Me.pnl_LeftTab.Controls.Add(Me.Label43)
        Me.pnl_LeftTab.Controls.Add(Me.CboTipoProvAcr)
        Me.pnl_LeftTab.Controls.Add(Me.TxtConcepto)
        Me.pnl_LeftTab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_LeftTab.Location = New System.Drawing.Point(3, 3)
        Me.pnl_LeftTab.Name = "pnl_LeftTab"
        Me.pnl_LeftTab.Size = New System.Drawing.Size(506, 318)
        Me.pnl_LeftTab.TabIndex = 0
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(9, 17)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(54, 13)
        Me.Label10.TabIndex = 638
        Me.Label10.Text = "Sucursal :"
        '
        'gpb_pago
        '
        Me.gpb_pago.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpb_pago.BackColor = System.Drawing.Color.FromArgb(CType(CType(249, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.gpb_pago.Controls.Add(Me.Button2)
        Me.gpb_pago.Controls.Add(Me.btnEliminarXML)
        Me.gpb_pago.Controls.Add(Me.txt_XML_Filename)
        Me.gpb_pago.Controls.Add(Me.Button1)
        Me.gpb_pago.Controls.Add(Me.rdb_SinFactura)
        Me.gpb_pago.Controls.Add(Me.rdb_Factura)
        Me.gpb_pago.Controls.Add(Me.cmbTipoOC)
        Me.gpb_pago.Enabled = False
        Me.gpb_pago.Location = New System.Drawing.Point(12, 173)
        Me.gpb_pago.Name = "gpb_pago"
        Me.gpb_pago.Size = New System.Drawing.Size(476, 122)
        Me.gpb_pago.TabIndex = 657
        Me.gpb_pago.TabStop = False
        Me.gpb_pago.Text = "PAGO"
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.White
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Button2.ForeColor = System.Drawing.Color.Blue
        Me.Button2.Location = New System.Drawing.Point(364, 31)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(105, 21)
        Me.Button2.TabIndex = 652
        Me.Button2.Text = "Abrir"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'btnEliminarXML
        '
        Me.btnEliminarXML.BackColor = System.Drawing.Color.White
        Me.btnEliminarXML.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEliminarXML.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Bold)
        Me.btnEliminarXML.ForeColor = System.Drawing.Color.Red
        Me.btnEliminarXML.Location = New System.Drawing.Point(244, 31)
        Me.btnEliminarXML.Name = "btnEliminarXML"
        Me.btnEliminarXML.Size = New System.Drawing.Size(114, 20)
        Me.btnEliminarXML.TabIndex = 651
        Me.btnEliminarXML.Text = "- Eliminar"
        Me.btnEliminarXML.UseVisualStyleBackColor = False
        '
        'txt_XML_Filename
        '
        Me.txt_XML_Filename.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_XML_Filename.BackColor = System.Drawing.Color.FromArgb(CType(CType(249, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.txt_XML_Filename.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_XML_Filename.Location = New System.Drawing.Point(244, 62)
        Me.txt_XML_Filename.Multiline = True
        Me.txt_XML_Filename.Name = "txt_XML_Filename"
        Me.txt_XML_Filename.ReadOnly = True
        Me.txt_XML_Filename.Size = New System.Drawing.Size(225, 54)
        Me.txt_XML_Filename.TabIndex = 650
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.White
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button1.Location = New System.Drawing.Point(124, 62)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(114, 54)
        Me.Button1.TabIndex = 649
        Me.Button1.Text = "&Importar XML"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Button1.UseVisualStyleBackColor = False
        '
        'rdb_SinFactura
        '
        Me.rdb_SinFactura.AutoSize = True
        Me.rdb_SinFactura.Enabled = False
        Me.rdb_SinFactura.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdb_SinFactura.Location = New System.Drawing.Point(7, 90)
        Me.rdb_SinFactura.Name = "rdb_SinFactura"
        Me.rdb_SinFactura.Size = New System.Drawing.Size(90, 20)
        Me.rdb_SinFactura.TabIndex = 593
        Me.rdb_SinFactura.Text = "Sin Factura"
        Me.rdb_SinFactura.UseVisualStyleBackColor = True
        '
        'rdb_Factura
        '
        Me.rdb_Factura.AutoSize = True
        Me.rdb_Factura.Checked = True
        Me.rdb_Factura.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdb_Factura.Location = New System.Drawing.Point(7, 66)
        Me.rdb_Factura.Name = "rdb_Factura"
        Me.rdb_Factura.Size = New System.Drawing.Size(94, 20)
        Me.rdb_Factura.TabIndex = 592
        Me.rdb_Factura.TabStop = True
        Me.rdb_Factura.Text = "Con Factura"
        Me.rdb_Factura.UseVisualStyleBackColor = True
        '
        'cmbTipoOC
        '
        Me.cmbTipoOC.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmbTipoOC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoOC.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTipoOC.FormattingEnabled = True
        Me.cmbTipoOC.Items.AddRange(New Object() {"CONTADO", "CRÉDITO"})
        Me.cmbTipoOC.Location = New System.Drawing.Point(6, 24)
        Me.cmbTipoOC.Name = "cmbTipoOC"
        Me.cmbTipoOC.Size = New System.Drawing.Size(114, 26)
        Me.cmbTipoOC.TabIndex = 591
        Me.cmbTipoOC.Visible = False
        '
        'cboSuc
        '
        Me.cboSuc.BackColor = System.Drawing.Color.White
        Me.cboSuc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSuc.Enabled = False
        Me.cboSuc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSuc.FormattingEnabled = True
        Me.cboSuc.Items.AddRange(New Object() {"TODAS"})
        Me.cboSuc.Location = New System.Drawing.Point(105, 13)
        Me.cboSuc.Name = "cboSuc"
        Me.cboSuc.Size = New System.Drawing.Size(130, 21)
        Me.cboSuc.TabIndex = 625
        '
        'TxtNomProveedor
        '
        Me.TxtNomProveedor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtNomProveedor.BackColor = System.Drawing.Color.White
        Me.TxtNomProveedor.Enabled = False
        Me.TxtNomProveedor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNomProveedor.Location = New System.Drawing.Point(189, 40)
        Me.TxtNomProveedor.Name = "TxtNomProveedor"
        Me.TxtNomProveedor.Size = New System.Drawing.Size(300, 21)
        Me.TxtNomProveedor.TabIndex = 632
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(323, 19)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(69, 13)
        Me.Label12.TabIndex = 656
        Me.Label12.Text = "Tipo pedido :"
        '
        'TxtCodProveedor
        '
        Me.TxtCodProveedor.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TxtCodProveedor.Enabled = False
        Me.TxtCodProveedor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCodProveedor.Location = New System.Drawing.Point(105, 40)
        Me.TxtCodProveedor.Name = "TxtCodProveedor"
        Me.TxtCodProveedor.Size = New System.Drawing.Size(59, 21)
        Me.TxtCodProveedor.TabIndex = 630
        Me.TxtCodProveedor.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmbTipoPedido
        '
        Me.cmbTipoPedido.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbTipoPedido.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbTipoPedido.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbTipoPedido.BackColor = System.Drawing.Color.White
        Me.cmbTipoPedido.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoPedido.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTipoPedido.FormattingEnabled = True
        Me.cmbTipoPedido.Items.AddRange(New Object() {"SININVENT", "ACT. FIJOS", "BDP"})
        Me.cmbTipoPedido.Location = New System.Drawing.Point(398, 13)
        Me.cmbTipoPedido.Name = "cmbTipoPedido"
        Me.cmbTipoPedido.Size = New System.Drawing.Size(89, 21)
        Me.cmbTipoPedido.TabIndex = 655
        '
        'BtnBuscaProv
        '
        Me.BtnBuscaProv.Enabled = False
        Me.BtnBuscaProv.Image = CType(resources.GetObject("BtnBuscaProv.Image"), System.Drawing.Image)
        Me.BtnBuscaProv.Location = New System.Drawing.Point(167, 39)
        Me.BtnBuscaProv.Name = "BtnBuscaProv"
        Me.BtnBuscaProv.Size = New System.Drawing.Size(21, 23)
        Me.BtnBuscaProv.TabIndex = 631
        Me.BtnBuscaProv.Text = "7"
        Me.BtnBuscaProv.UseVisualStyleBackColor = True
        '
        'TxtEstatus
        '
        Me.TxtEstatus.BackColor = System.Drawing.Color.White
        Me.TxtEstatus.Enabled = False
        Me.TxtEstatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtEstatus.Location = New System.Drawing.Point(105, 94)
        Me.TxtEstatus.Name = "TxtEstatus"
        Me.TxtEstatus.Size = New System.Drawing.Size(81, 21)
        Me.TxtEstatus.TabIndex = 633
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.Location = New System.Drawing.Point(192, 97)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(28, 13)
        Me.Label56.TabIndex = 652
        Me.Label56.Text = "T.C."
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(9, 70)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(63, 13)
        Me.Label16.TabIndex = 639
        Me.Label16.Text = "Concepto:  "
        '
        'txtTC
        '
        Me.txtTC.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtTC.Enabled = False
        Me.txtTC.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.txtTC.Location = New System.Drawing.Point(226, 93)
        Me.txtTC.Name = "txtTC"
        Me.txtTC.Size = New System.Drawing.Size(41, 22)
        Me.txtTC.TabIndex = 651
        Me.txtTC.Text = "1.0"
        Me.txtTC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(7, 152)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(49, 13)
        Me.Label26.TabIndex = 640
        Me.Label26.Text = " Fecha  :"
        '
        'DpFecha
        '
        Me.DpFecha.Enabled = False
        Me.DpFecha.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DpFecha.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DpFecha.Location = New System.Drawing.Point(105, 148)
        Me.DpFecha.Name = "DpFecha"
        Me.DpFecha.Size = New System.Drawing.Size(118, 21)
        Me.DpFecha.TabIndex = 627
        '
        'TxtPedido
        '
        Me.TxtPedido.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtPedido.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.TxtPedido.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtPedido.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.TxtPedido.Location = New System.Drawing.Point(362, 145)
        Me.TxtPedido.Name = "TxtPedido"
        Me.TxtPedido.ReadOnly = True
        Me.TxtPedido.Size = New System.Drawing.Size(127, 27)
        Me.TxtPedido.TabIndex = 634
        Me.TxtPedido.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(297, 153)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(63, 13)
        Me.Label13.TabIndex = 641
        Me.Label13.Text = "# Pedido :"
        '
        'BtnImportarXML
        '
        Me.BtnImportarXML.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.BtnImportarXML.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.BtnImportarXML.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BtnImportarXML.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnImportarXML.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnImportarXML.ForeColor = System.Drawing.Color.White
        Me.BtnImportarXML.Image = CType(resources.GetObject("BtnImportarXML.Image"), System.Drawing.Image)
        Me.BtnImportarXML.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnImportarXML.Location = New System.Drawing.Point(323, 96)
        Me.BtnImportarXML.Name = "BtnImportarXML"
        Me.BtnImportarXML.Size = New System.Drawing.Size(127, 40)
        Me.BtnImportarXML.TabIndex = 648
        Me.BtnImportarXML.Text = "&Importar XML"
        Me.BtnImportarXML.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnImportarXML.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BtnImportarXML.UseVisualStyleBackColor = False
        Me.BtnImportarXML.Visible = False
        '
        'CmbMoneda
        '
        Me.CmbMoneda.BackColor = System.Drawing.Color.White
        Me.CmbMoneda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbMoneda.Enabled = False
        Me.CmbMoneda.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbMoneda.FormattingEnabled = True
        Me.CmbMoneda.Items.AddRange(New Object() {"PESOS", "DOLARES"})
        Me.CmbMoneda.Location = New System.Drawing.Point(105, 121)
        Me.CmbMoneda.Name = "CmbMoneda"
        Me.CmbMoneda.Size = New System.Drawing.Size(159, 21)
        Me.CmbMoneda.TabIndex = 628
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(9, 125)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(52, 13)
        Me.Label17.TabIndex = 642
        Me.Label17.Text = "Moneda :"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(9, 97)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(50, 13)
        Me.Label43.TabIndex = 643
        Me.Label43.Text = "Estatus :"
        '
        'CboTipoProvAcr
        '
        Me.CboTipoProvAcr.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CboTipoProvAcr.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CboTipoProvAcr.BackColor = System.Drawing.Color.White
        Me.CboTipoProvAcr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboTipoProvAcr.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboTipoProvAcr.FormattingEnabled = True
        Me.CboTipoProvAcr.Items.AddRange(New Object() {"PROVEEDOR", "ACREEDOR"})
        Me.CboTipoProvAcr.Location = New System.Drawing.Point(11, 40)
        Me.CboTipoProvAcr.Name = "CboTipoProvAcr"
        Me.CboTipoProvAcr.Size = New System.Drawing.Size(89, 21)
        Me.CboTipoProvAcr.TabIndex = 626
        '
        'TxtConcepto
        '
        Me.TxtConcepto.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtConcepto.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TxtConcepto.Enabled = False
        Me.TxtConcepto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtConcepto.Location = New System.Drawing.Point(105, 67)
        Me.TxtConcepto.Name = "TxtConcepto"
        Me.TxtConcepto.Size = New System.Drawing.Size(384, 21)
        Me.TxtConcepto.TabIndex = 629
        Me.tipMensaje.SetToolTip(Me.TxtConcepto, "Agregar por artículo (no más de uno)")
        '
        'pnl_RigthTab
        '
        Me.pnl_RigthTab.Controls.Add(Me.TxtRenglones)
        Me.pnl_RigthTab.Controls.Add(Me.pnl_conceptos_general)
        Me.pnl_RigthTab.Controls.Add(Me.Label29)
        Me.pnl_RigthTab.Controls.Add(Me.gpImp)
        Me.pnl_RigthTab.Controls.Add(Me.TxtSubtotal)
        Me.pnl_RigthTab.Controls.Add(Me.Label8)
        Me.pnl_RigthTab.Controls.Add(Me.txtImpuestos)
        Me.pnl_RigthTab.Controls.Add(Me.Label28)
        Me.pnl_RigthTab.Controls.Add(Me.TxtTotal)
        Me.pnl_RigthTab.Controls.Add(Me.Label19)
        Me.pnl_RigthTab.Controls.Add(Me.txtRetenciones)
        Me.pnl_RigthTab.Controls.Add(Me.Label11)
        Me.pnl_RigthTab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_RigthTab.Location = New System.Drawing.Point(515, 3)
        Me.pnl_RigthTab.Name = "pnl_RigthTab"
        Me.pnl_RigthTab.Size = New System.Drawing.Size(507, 318)
        Me.pnl_RigthTab.TabIndex = 1
        '
        'TxtRenglones
        '
        Me.TxtRenglones.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.TxtRenglones.BackColor = System.Drawing.Color.White
        Me.TxtRenglones.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtRenglones.Enabled = False
        Me.TxtRenglones.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRenglones.Location = New System.Drawing.Point(38, 24)
        Me.TxtRenglones.Name = "TxtRenglones"
        Me.TxtRenglones.ReadOnly = True
        Me.TxtRenglones.Size = New System.Drawing.Size(55, 21)
        Me.TxtRenglones.TabIndex = 635
        Me.TxtRenglones.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'pnl_conceptos_general
        '
        Me.pnl_conceptos_general.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnl_conceptos_general.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl_conceptos_general.Controls.Add(Me.picTipMensaje)
        Me.pnl_conceptos_general.Controls.Add(Me.txtImporte)
        Me.pnl_conceptos_general.Controls.Add(Me.Label6)
        Me.pnl_conceptos_general.Controls.Add(Me.Label23)
        Me.pnl_conceptos_general.Controls.Add(Me.cboSucDet)
        Me.pnl_conceptos_general.Controls.Add(Me.chkSublibro)
        Me.pnl_conceptos_general.Controls.Add(Me.Label14)
        Me.pnl_conceptos_general.Controls.Add(Me.txtNomEmpleado)
        Me.pnl_conceptos_general.Controls.Add(Me.txtConceptoDetalle)
        Me.pnl_conceptos_general.Controls.Add(Me.CmbDepartamento)
        Me.pnl_conceptos_general.Controls.Add(Me.TxtCtactb_Concepto)
        Me.pnl_conceptos_general.Controls.Add(Me.txtCtaCtbEmpleado)
        Me.pnl_conceptos_general.Controls.Add(Me.chk_Apl_Imp)
        Me.pnl_conceptos_general.Controls.Add(Me.txt_Id_Empleado)
        Me.pnl_conceptos_general.Controls.Add(Me.cmdAgregarDet)
        Me.pnl_conceptos_general.Controls.Add(Me.cmdQuitarDet)
        Me.pnl_conceptos_general.Controls.Add(Me.Label36)
        Me.pnl_conceptos_general.Controls.Add(Me.chk_Apl_Ret)
        Me.pnl_conceptos_general.Controls.Add(Me.BtnBuscarEmpleado)
        Me.pnl_conceptos_general.Controls.Add(Me.BtnBuscarConcepto)
        Me.pnl_conceptos_general.Location = New System.Drawing.Point(7, 51)
        Me.pnl_conceptos_general.Name = "pnl_conceptos_general"
        Me.pnl_conceptos_general.Size = New System.Drawing.Size(488, 114)
        Me.pnl_conceptos_general.TabIndex = 0
        '
        'picTipMensaje
        '
        Me.picTipMensaje.BackgroundImage = CType(resources.GetObject("picTipMensaje.BackgroundImage"), System.Drawing.Image)
        Me.picTipMensaje.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picTipMensaje.Location = New System.Drawing.Point(317, 16)
        Me.picTipMensaje.Name = "picTipMensaje"
        Me.picTipMensaje.Size = New System.Drawing.Size(20, 20)
        Me.picTipMensaje.TabIndex = 649
        Me.picTipMensaje.TabStop = False
        Me.tipMensaje.SetToolTip(Me.picTipMensaje, "Agregar un concepto por artículo, no agrupar")
        '
        'txtImporte
        '
        Me.txtImporte.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtImporte.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtImporte.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtImporte.Location = New System.Drawing.Point(294, 85)
        Me.txtImporte.Name = "txtImporte"
        Me.txtImporte.Size = New System.Drawing.Size(34, 21)
        Me.txtImporte.TabIndex = 576
        Me.txtImporte.TabStop = False
        Me.txtImporte.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(9, 2)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 614
        Me.Label6.Text = "Sucursal"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(159, 2)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(83, 13)
        Me.Label23.TabIndex = 280
        Me.Label23.Text = "Departamento :"
        '
        'cboSucDet
        '
        Me.cboSucDet.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cboSucDet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSucDet.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSucDet.FormattingEnabled = True
        Me.cboSucDet.Items.AddRange(New Object() {"TODAS"})
        Me.cboSucDet.Location = New System.Drawing.Point(9, 14)
        Me.cboSucDet.Name = "cboSucDet"
        Me.cboSucDet.Size = New System.Drawing.Size(130, 21)
        Me.cboSucDet.TabIndex = 613
        '
        'chkSublibro
        '
        Me.chkSublibro.AutoSize = True
        Me.chkSublibro.Checked = True
        Me.chkSublibro.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSublibro.Enabled = False
        Me.chkSublibro.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSublibro.ForeColor = System.Drawing.Color.Blue
        Me.chkSublibro.Location = New System.Drawing.Point(9, 43)
        Me.chkSublibro.Name = "chkSublibro"
        Me.chkSublibro.Size = New System.Drawing.Size(64, 17)
        Me.chkSublibro.TabIndex = 615
        Me.chkSublibro.Text = "Sublibro"
        Me.chkSublibro.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(11, 67)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(53, 13)
        Me.Label14.TabIndex = 605
        Me.Label14.Text = "Concepto"
        '
        'txtNomEmpleado
        '
        Me.txtNomEmpleado.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNomEmpleado.BackColor = System.Drawing.Color.White
        Me.txtNomEmpleado.Enabled = False
        Me.txtNomEmpleado.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomEmpleado.Location = New System.Drawing.Point(232, 41)
        Me.txtNomEmpleado.Multiline = True
        Me.txtNomEmpleado.Name = "txtNomEmpleado"
        Me.txtNomEmpleado.Size = New System.Drawing.Size(247, 18)
        Me.txtNomEmpleado.TabIndex = 607
        '
        'txtConceptoDetalle
        '
        Me.txtConceptoDetalle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtConceptoDetalle.BackColor = System.Drawing.Color.White
        Me.txtConceptoDetalle.Enabled = False
        Me.txtConceptoDetalle.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConceptoDetalle.Location = New System.Drawing.Point(232, 64)
        Me.txtConceptoDetalle.Multiline = True
        Me.txtConceptoDetalle.Name = "txtConceptoDetalle"
        Me.txtConceptoDetalle.Size = New System.Drawing.Size(247, 18)
        Me.txtConceptoDetalle.TabIndex = 542
        '
        'CmbDepartamento
        '
        Me.CmbDepartamento.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CmbDepartamento.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CmbDepartamento.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmbDepartamento.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbDepartamento.FormattingEnabled = True
        Me.CmbDepartamento.Location = New System.Drawing.Point(160, 15)
        Me.CmbDepartamento.Name = "CmbDepartamento"
        Me.CmbDepartamento.Size = New System.Drawing.Size(151, 21)
        Me.CmbDepartamento.TabIndex = 13
        '
        'TxtCtactb_Concepto
        '
        Me.TxtCtactb_Concepto.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TxtCtactb_Concepto.Enabled = False
        Me.TxtCtactb_Concepto.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCtactb_Concepto.Location = New System.Drawing.Point(81, 62)
        Me.TxtCtactb_Concepto.Name = "TxtCtactb_Concepto"
        Me.TxtCtactb_Concepto.Size = New System.Drawing.Size(120, 21)
        Me.TxtCtactb_Concepto.TabIndex = 541
        Me.TxtCtactb_Concepto.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCtaCtbEmpleado
        '
        Me.txtCtaCtbEmpleado.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtCtaCtbEmpleado.Enabled = False
        Me.txtCtaCtbEmpleado.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCtaCtbEmpleado.Location = New System.Drawing.Point(81, 41)
        Me.txtCtaCtbEmpleado.Name = "txtCtaCtbEmpleado"
        Me.txtCtaCtbEmpleado.Size = New System.Drawing.Size(60, 21)
        Me.txtCtaCtbEmpleado.TabIndex = 610
        Me.txtCtaCtbEmpleado.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chk_Apl_Imp
        '
        Me.chk_Apl_Imp.AutoSize = True
        Me.chk_Apl_Imp.Location = New System.Drawing.Point(9, 89)
        Me.chk_Apl_Imp.Name = "chk_Apl_Imp"
        Me.chk_Apl_Imp.Size = New System.Drawing.Size(106, 17)
        Me.chk_Apl_Imp.TabIndex = 611
        Me.chk_Apl_Imp.Text = "Aplica Impuestos"
        Me.chk_Apl_Imp.UseVisualStyleBackColor = True
        '
        'txt_Id_Empleado
        '
        Me.txt_Id_Empleado.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_Id_Empleado.Enabled = False
        Me.txt_Id_Empleado.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Id_Empleado.Location = New System.Drawing.Point(147, 41)
        Me.txt_Id_Empleado.Name = "txt_Id_Empleado"
        Me.txt_Id_Empleado.Size = New System.Drawing.Size(54, 21)
        Me.txt_Id_Empleado.TabIndex = 606
        Me.txt_Id_Empleado.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmdAgregarDet
        '
        Me.cmdAgregarDet.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAgregarDet.BackColor = System.Drawing.Color.LightGreen
        Me.cmdAgregarDet.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAgregarDet.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdAgregarDet.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAgregarDet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAgregarDet.ForeColor = System.Drawing.Color.Black
        Me.cmdAgregarDet.Image = CType(resources.GetObject("cmdAgregarDet.Image"), System.Drawing.Image)
        Me.cmdAgregarDet.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAgregarDet.Location = New System.Drawing.Point(410, 85)
        Me.cmdAgregarDet.Name = "cmdAgregarDet"
        Me.cmdAgregarDet.Size = New System.Drawing.Size(71, 24)
        Me.cmdAgregarDet.TabIndex = 551
        Me.cmdAgregarDet.Text = "Agregar"
        Me.cmdAgregarDet.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAgregarDet.UseVisualStyleBackColor = False
        '
        'cmdQuitarDet
        '
        Me.cmdQuitarDet.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdQuitarDet.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdQuitarDet.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdQuitarDet.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdQuitarDet.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdQuitarDet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdQuitarDet.Image = CType(resources.GetObject("cmdQuitarDet.Image"), System.Drawing.Image)
        Me.cmdQuitarDet.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdQuitarDet.Location = New System.Drawing.Point(333, 85)
        Me.cmdQuitarDet.Name = "cmdQuitarDet"
        Me.cmdQuitarDet.Size = New System.Drawing.Size(71, 24)
        Me.cmdQuitarDet.TabIndex = 552
        Me.cmdQuitarDet.Text = "Eliminar"
        Me.cmdQuitarDet.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdQuitarDet.UseVisualStyleBackColor = False
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label36.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label36.Location = New System.Drawing.Point(243, 91)
        Me.Label36.Name = "Label36"
        Me.Label36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label36.Size = New System.Drawing.Size(45, 13)
        Me.Label36.TabIndex = 555
        Me.Label36.Text = "Importe"
        '
        'chk_Apl_Ret
        '
        Me.chk_Apl_Ret.AutoSize = True
        Me.chk_Apl_Ret.Location = New System.Drawing.Point(119, 89)
        Me.chk_Apl_Ret.Name = "chk_Apl_Ret"
        Me.chk_Apl_Ret.Size = New System.Drawing.Size(118, 17)
        Me.chk_Apl_Ret.TabIndex = 612
        Me.chk_Apl_Ret.Text = "Aplica Retenciones"
        Me.chk_Apl_Ret.UseVisualStyleBackColor = True
        '
        'BtnBuscarEmpleado
        '
        Me.BtnBuscarEmpleado.BackColor = System.Drawing.Color.White
        Me.BtnBuscarEmpleado.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.BtnBuscarEmpleado.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BtnBuscarEmpleado.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnBuscarEmpleado.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnBuscarEmpleado.ForeColor = System.Drawing.Color.Black
        Me.BtnBuscarEmpleado.Image = CType(resources.GetObject("BtnBuscarEmpleado.Image"), System.Drawing.Image)
        Me.BtnBuscarEmpleado.Location = New System.Drawing.Point(203, 38)
        Me.BtnBuscarEmpleado.Name = "BtnBuscarEmpleado"
        Me.BtnBuscarEmpleado.Size = New System.Drawing.Size(27, 21)
        Me.BtnBuscarEmpleado.TabIndex = 608
        Me.BtnBuscarEmpleado.Text = " Articulo (Enter)"
        Me.BtnBuscarEmpleado.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnBuscarEmpleado.UseVisualStyleBackColor = False
        '
        'BtnBuscarConcepto
        '
        Me.BtnBuscarConcepto.BackColor = System.Drawing.Color.White
        Me.BtnBuscarConcepto.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.BtnBuscarConcepto.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BtnBuscarConcepto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnBuscarConcepto.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnBuscarConcepto.ForeColor = System.Drawing.Color.Black
        Me.BtnBuscarConcepto.Image = CType(resources.GetObject("BtnBuscarConcepto.Image"), System.Drawing.Image)
        Me.BtnBuscarConcepto.Location = New System.Drawing.Point(203, 62)
        Me.BtnBuscarConcepto.Name = "BtnBuscarConcepto"
        Me.BtnBuscarConcepto.Size = New System.Drawing.Size(27, 21)
        Me.BtnBuscarConcepto.TabIndex = 542
        Me.BtnBuscarConcepto.Text = " Articulo (Enter)"
        Me.BtnBuscarConcepto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnBuscarConcepto.UseVisualStyleBackColor = False
        '
        'Label29
        '
        Me.Label29.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(36, 8)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(57, 13)
        Me.Label29.TabIndex = 644
        Me.Label29.Text = "Renglones"
        '
        'gpImp
        '
        Me.gpImp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpImp.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.gpImp.Controls.Add(Me.txt_CtactbImpuesto)
        Me.gpImp.Controls.Add(Me.txtConceptoImpuesto)
        Me.gpImp.Controls.Add(Me.btnBuscarImpuesto)
        Me.gpImp.Controls.Add(Me.Label2)
        Me.gpImp.Controls.Add(Me.txt_PorcImp)
        Me.gpImp.Controls.Add(Me.Label7)
        Me.gpImp.Controls.Add(Me.rbtnRetenciones)
        Me.gpImp.Controls.Add(Me.rbtnImpuestos)
        Me.gpImp.Controls.Add(Me.gridImpuestos)
        Me.gpImp.Controls.Add(Me.btnAdd)
        Me.gpImp.Controls.Add(Me.btnDel)
        Me.gpImp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.gpImp.Location = New System.Drawing.Point(7, 171)
        Me.gpImp.Name = "gpImp"
        Me.gpImp.Size = New System.Drawing.Size(488, 122)
        Me.gpImp.TabIndex = 653
        Me.gpImp.TabStop = False
        '
        'txt_CtactbImpuesto
        '
        Me.txt_CtactbImpuesto.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_CtactbImpuesto.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_CtactbImpuesto.Location = New System.Drawing.Point(6, 24)
        Me.txt_CtactbImpuesto.Name = "txt_CtactbImpuesto"
        Me.txt_CtactbImpuesto.Size = New System.Drawing.Size(45, 21)
        Me.txt_CtactbImpuesto.TabIndex = 624
        Me.txt_CtactbImpuesto.TabStop = False
        Me.txt_CtactbImpuesto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtConceptoImpuesto
        '
        Me.txtConceptoImpuesto.BackColor = System.Drawing.Color.White
        Me.txtConceptoImpuesto.Enabled = False
        Me.txtConceptoImpuesto.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConceptoImpuesto.Location = New System.Drawing.Point(6, 50)
        Me.txtConceptoImpuesto.Multiline = True
        Me.txtConceptoImpuesto.Name = "txtConceptoImpuesto"
        Me.txtConceptoImpuesto.Size = New System.Drawing.Size(259, 18)
        Me.txtConceptoImpuesto.TabIndex = 613
        '
        'btnBuscarImpuesto
        '
        Me.btnBuscarImpuesto.BackColor = System.Drawing.Color.White
        Me.btnBuscarImpuesto.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnBuscarImpuesto.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnBuscarImpuesto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBuscarImpuesto.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBuscarImpuesto.ForeColor = System.Drawing.Color.Black
        Me.btnBuscarImpuesto.Image = CType(resources.GetObject("btnBuscarImpuesto.Image"), System.Drawing.Image)
        Me.btnBuscarImpuesto.Location = New System.Drawing.Point(54, 24)
        Me.btnBuscarImpuesto.Name = "btnBuscarImpuesto"
        Me.btnBuscarImpuesto.Size = New System.Drawing.Size(27, 21)
        Me.btnBuscarImpuesto.TabIndex = 614
        Me.btnBuscarImpuesto.Text = " Articulo (Enter)"
        Me.btnBuscarImpuesto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnBuscarImpuesto.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(83, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(21, 13)
        Me.Label2.TabIndex = 623
        Me.Label2.Text = "% "
        '
        'txt_PorcImp
        '
        Me.txt_PorcImp.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_PorcImp.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_PorcImp.Location = New System.Drawing.Point(107, 24)
        Me.txt_PorcImp.Name = "txt_PorcImp"
        Me.txt_PorcImp.Size = New System.Drawing.Size(45, 21)
        Me.txt_PorcImp.TabIndex = 622
        Me.txt_PorcImp.TabStop = False
        Me.txt_PorcImp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Azure
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Green
        Me.Label7.Location = New System.Drawing.Point(6, -2)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(91, 21)
        Me.Label7.TabIndex = 621
        Me.Label7.Text = "Impuesto"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rbtnRetenciones
        '
        Me.rbtnRetenciones.AutoSize = True
        Me.rbtnRetenciones.Enabled = False
        Me.rbtnRetenciones.Location = New System.Drawing.Point(244, -2)
        Me.rbtnRetenciones.Name = "rbtnRetenciones"
        Me.rbtnRetenciones.Size = New System.Drawing.Size(74, 17)
        Me.rbtnRetenciones.TabIndex = 618
        Me.rbtnRetenciones.Text = "Retencion"
        Me.rbtnRetenciones.UseVisualStyleBackColor = True
        '
        'rbtnImpuestos
        '
        Me.rbtnImpuestos.AutoSize = True
        Me.rbtnImpuestos.Checked = True
        Me.rbtnImpuestos.Enabled = False
        Me.rbtnImpuestos.Location = New System.Drawing.Point(158, -2)
        Me.rbtnImpuestos.Name = "rbtnImpuestos"
        Me.rbtnImpuestos.Size = New System.Drawing.Size(68, 17)
        Me.rbtnImpuestos.TabIndex = 617
        Me.rbtnImpuestos.TabStop = True
        Me.rbtnImpuestos.Text = "Impuesto"
        Me.rbtnImpuestos.UseVisualStyleBackColor = True
        '
        'gridImpuestos
        '
        Me.gridImpuestos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridImpuestos.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.gridImpuestos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridImpuestos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColPedidoImp, Me.ColctactbImp, Me.ColTipoImp, Me.ColImpuesto, Me.ColPorcImp})
        Me.gridImpuestos.Location = New System.Drawing.Point(271, 18)
        Me.gridImpuestos.Name = "gridImpuestos"
        Me.gridImpuestos.RowHeadersWidth = 51
        Me.gridImpuestos.Size = New System.Drawing.Size(204, 96)
        Me.gridImpuestos.TabIndex = 619
        '
        'ColPedidoImp
        '
        Me.ColPedidoImp.DataPropertyName = "Pedido"
        Me.ColPedidoImp.HeaderText = "Pedido"
        Me.ColPedidoImp.MinimumWidth = 6
        Me.ColPedidoImp.Name = "ColPedidoImp"
        Me.ColPedidoImp.Visible = False
        '
        'ColctactbImp
        '
        Me.ColctactbImp.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColctactbImp.DataPropertyName = "ctactb_Imp"
        Me.ColctactbImp.HeaderText = "ctactbImp"
        Me.ColctactbImp.MinimumWidth = 6
        Me.ColctactbImp.Name = "ColctactbImp"
        Me.ColctactbImp.Visible = False
        '
        'ColTipoImp
        '
        Me.ColTipoImp.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColTipoImp.DataPropertyName = "Tipo"
        Me.ColTipoImp.HeaderText = "Tipo"
        Me.ColTipoImp.MinimumWidth = 6
        Me.ColTipoImp.Name = "ColTipoImp"
        Me.ColTipoImp.Width = 53
        '
        'ColImpuesto
        '
        Me.ColImpuesto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColImpuesto.DataPropertyName = "Concepto"
        Me.ColImpuesto.HeaderText = "Impuesto"
        Me.ColImpuesto.MinimumWidth = 6
        Me.ColImpuesto.Name = "ColImpuesto"
        Me.ColImpuesto.Width = 75
        '
        'ColPorcImp
        '
        Me.ColPorcImp.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColPorcImp.DataPropertyName = "Porc_Impuesto"
        Me.ColPorcImp.HeaderText = "%"
        Me.ColPorcImp.MinimumWidth = 6
        Me.ColPorcImp.Name = "ColPorcImp"
        Me.ColPorcImp.Width = 40
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.Color.White
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAdd.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Bold)
        Me.btnAdd.ForeColor = System.Drawing.Color.Blue
        Me.btnAdd.Location = New System.Drawing.Point(6, 79)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(70, 27)
        Me.btnAdd.TabIndex = 614
        Me.btnAdd.Text = "+ Agregar"
        Me.btnAdd.UseVisualStyleBackColor = False
        '
        'btnDel
        '
        Me.btnDel.BackColor = System.Drawing.Color.White
        Me.btnDel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDel.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Bold)
        Me.btnDel.ForeColor = System.Drawing.Color.Red
        Me.btnDel.Location = New System.Drawing.Point(82, 81)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(70, 25)
        Me.btnDel.TabIndex = 615
        Me.btnDel.Text = "- Eliminar"
        Me.btnDel.UseVisualStyleBackColor = False
        '
        'TxtSubtotal
        '
        Me.TxtSubtotal.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.TxtSubtotal.BackColor = System.Drawing.Color.White
        Me.TxtSubtotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtSubtotal.Enabled = False
        Me.TxtSubtotal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.TxtSubtotal.Location = New System.Drawing.Point(98, 24)
        Me.TxtSubtotal.Name = "TxtSubtotal"
        Me.TxtSubtotal.ReadOnly = True
        Me.TxtSubtotal.Size = New System.Drawing.Size(90, 21)
        Me.TxtSubtotal.TabIndex = 636
        Me.TxtSubtotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(287, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(66, 13)
        Me.Label8.TabIndex = 648
        Me.Label8.Text = "Retenciones"
        '
        'txtImpuestos
        '
        Me.txtImpuestos.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtImpuestos.BackColor = System.Drawing.Color.White
        Me.txtImpuestos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtImpuestos.Enabled = False
        Me.txtImpuestos.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtImpuestos.Location = New System.Drawing.Point(194, 24)
        Me.txtImpuestos.Name = "txtImpuestos"
        Me.txtImpuestos.ReadOnly = True
        Me.txtImpuestos.Size = New System.Drawing.Size(90, 21)
        Me.txtImpuestos.TabIndex = 647
        Me.txtImpuestos.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label28
        '
        Me.Label28.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(97, 8)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(47, 13)
        Me.Label28.TabIndex = 645
        Me.Label28.Text = "Subtotal"
        '
        'TxtTotal
        '
        Me.TxtTotal.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.TxtTotal.BackColor = System.Drawing.Color.White
        Me.TxtTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtTotal.Enabled = False
        Me.TxtTotal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTotal.Location = New System.Drawing.Point(386, 24)
        Me.TxtTotal.Name = "TxtTotal"
        Me.TxtTotal.ReadOnly = True
        Me.TxtTotal.Size = New System.Drawing.Size(90, 21)
        Me.TxtTotal.TabIndex = 637
        Me.TxtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label19
        '
        Me.Label19.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(193, 8)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(57, 13)
        Me.Label19.TabIndex = 646
        Me.Label19.Text = "Impuestos"
        '
        'txtRetenciones
        '
        Me.txtRetenciones.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtRetenciones.BackColor = System.Drawing.Color.White
        Me.txtRetenciones.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRetenciones.Enabled = False
        Me.txtRetenciones.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRetenciones.Location = New System.Drawing.Point(290, 24)
        Me.txtRetenciones.Name = "txtRetenciones"
        Me.txtRetenciones.ReadOnly = True
        Me.txtRetenciones.Size = New System.Drawing.Size(90, 21)
        Me.txtRetenciones.TabIndex = 650
        Me.txtRetenciones.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(383, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(31, 13)
        Me.Label11.TabIndex = 649
        Me.Label11.Text = "Total"
        '
        'Pnl_TableDet
        '
        Me.Pnl_TableDet.Controls.Add(Me.GridArti)
        Me.Pnl_TableDet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Pnl_TableDet.Location = New System.Drawing.Point(3, 333)
        Me.Pnl_TableDet.Name = "Pnl_TableDet"
        Me.Pnl_TableDet.Size = New System.Drawing.Size(1025, 200)
        Me.Pnl_TableDet.TabIndex = 558
        '
        'GridArti
        '
        Me.GridArti.AllowUserToAddRows = False
        Me.GridArti.AllowUserToDeleteRows = False
        Me.GridArti.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.GridArti.BackgroundColor = System.Drawing.Color.White
        Me.GridArti.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridArti.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColPedidoDet, Me.ColRenglon, Me.ColDepto, Me.ColSucDet, Me.ColCtaCtb_Concepto, Me.ColDescripcion, Me.ColSublibro, Me.Colctactb_Sublibro, Me.ColNombreSublibro, Me.ColImporte, Me.ColImp, Me.ColRet, Me.ColSubtotalDet, Me.Col_Apl_Imp, Me.Col_Apl_Ret})
        Me.GridArti.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridArti.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.GridArti.Location = New System.Drawing.Point(0, 0)
        Me.GridArti.Name = "GridArti"
        Me.GridArti.RowHeadersVisible = False
        Me.GridArti.RowHeadersWidth = 51
        Me.GridArti.Size = New System.Drawing.Size(1025, 200)
        Me.GridArti.TabIndex = 556
        '
        'ColPedidoDet
        '
        Me.ColPedidoDet.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColPedidoDet.DataPropertyName = "Pedido"
        Me.ColPedidoDet.HeaderText = "Pedido"
        Me.ColPedidoDet.MinimumWidth = 6
        Me.ColPedidoDet.Name = "ColPedidoDet"
        Me.ColPedidoDet.Visible = False
        '
        'ColRenglon
        '
        Me.ColRenglon.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColRenglon.DataPropertyName = "Renglon"
        Me.ColRenglon.HeaderText = "Ren"
        Me.ColRenglon.MinimumWidth = 6
        Me.ColRenglon.Name = "ColRenglon"
        Me.ColRenglon.Width = 52
        '
        'ColDepto
        '
        Me.ColDepto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColDepto.DataPropertyName = "Departamento"
        Me.ColDepto.HeaderText = "Depto"
        Me.ColDepto.MinimumWidth = 6
        Me.ColDepto.Name = "ColDepto"
        Me.ColDepto.Width = 61
        '
        'ColSucDet
        '
        Me.ColSucDet.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColSucDet.DataPropertyName = "Sucursal"
        Me.ColSucDet.HeaderText = "Sucursal"
        Me.ColSucDet.MinimumWidth = 6
        Me.ColSucDet.Name = "ColSucDet"
        Me.ColSucDet.Width = 73
        '
        'ColCtaCtb_Concepto
        '
        Me.ColCtaCtb_Concepto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColCtaCtb_Concepto.DataPropertyName = "ctactb_concepto"
        Me.ColCtaCtb_Concepto.HeaderText = "CtaCtb_Concepto"
        Me.ColCtaCtb_Concepto.MinimumWidth = 6
        Me.ColCtaCtb_Concepto.Name = "ColCtaCtb_Concepto"
        Me.ColCtaCtb_Concepto.Visible = False
        '
        'ColDescripcion
        '
        Me.ColDescripcion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColDescripcion.DataPropertyName = "concepto"
        Me.ColDescripcion.HeaderText = "Descripcion"
        Me.ColDescripcion.MinimumWidth = 6
        Me.ColDescripcion.Name = "ColDescripcion"
        Me.ColDescripcion.Width = 88
        '
        'ColSublibro
        '
        Me.ColSublibro.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColSublibro.DataPropertyName = "Sublibro"
        Me.ColSublibro.HeaderText = "SubLibro"
        Me.ColSublibro.MinimumWidth = 6
        Me.ColSublibro.Name = "ColSublibro"
        Me.ColSublibro.Width = 74
        '
        'Colctactb_Sublibro
        '
        Me.Colctactb_Sublibro.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Colctactb_Sublibro.DataPropertyName = "ctactb_Sublibro"
        Me.Colctactb_Sublibro.HeaderText = "ctactb_Sublibro"
        Me.Colctactb_Sublibro.MinimumWidth = 6
        Me.Colctactb_Sublibro.Name = "Colctactb_Sublibro"
        Me.Colctactb_Sublibro.Visible = False
        '
        'ColNombreSublibro
        '
        Me.ColNombreSublibro.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColNombreSublibro.DataPropertyName = "Nombre_Sublibro"
        Me.ColNombreSublibro.HeaderText = "Empleado"
        Me.ColNombreSublibro.MinimumWidth = 6
        Me.ColNombreSublibro.Name = "ColNombreSublibro"
        Me.ColNombreSublibro.Width = 79
        '
        'ColImporte
        '
        Me.ColImporte.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColImporte.DataPropertyName = "Importe"
        Me.ColImporte.HeaderText = "Importe"
        Me.ColImporte.MinimumWidth = 6
        Me.ColImporte.Name = "ColImporte"
        Me.ColImporte.Width = 67
        '
        'ColImp
        '
        Me.ColImp.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColImp.DataPropertyName = "Impuestos"
        Me.ColImp.HeaderText = "Impuestos"
        Me.ColImp.MinimumWidth = 6
        Me.ColImp.Name = "ColImp"
        Me.ColImp.Width = 80
        '
        'ColRet
        '
        Me.ColRet.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColRet.DataPropertyName = "Retenciones"
        Me.ColRet.HeaderText = "Retenciones"
        Me.ColRet.MinimumWidth = 6
        Me.ColRet.Name = "ColRet"
        Me.ColRet.Width = 92
        '
        'ColSubtotalDet
        '
        Me.ColSubtotalDet.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColSubtotalDet.DataPropertyName = "Subtotal"
        Me.ColSubtotalDet.HeaderText = "Subtotal"
        Me.ColSubtotalDet.MinimumWidth = 6
        Me.ColSubtotalDet.Name = "ColSubtotalDet"
        Me.ColSubtotalDet.Width = 71
        '
        'Col_Apl_Imp
        '
        Me.Col_Apl_Imp.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Col_Apl_Imp.DataPropertyName = "Aplica_Imp"
        Me.Col_Apl_Imp.HeaderText = "Aplica_Imp"
        Me.Col_Apl_Imp.MinimumWidth = 6
        Me.Col_Apl_Imp.Name = "Col_Apl_Imp"
        Me.Col_Apl_Imp.Width = 84
        '
        'Col_Apl_Ret
        '
        Me.Col_Apl_Ret.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Col_Apl_Ret.DataPropertyName = "Aplica_Ret"
        Me.Col_Apl_Ret.HeaderText = "Aplica Ret"
        Me.Col_Apl_Ret.MinimumWidth = 6
        Me.Col_Apl_Ret.Name = "Col_Apl_Ret"
        Me.Col_Apl_Ret.Width = 81
        '
        'tipMensaje
        '
        Me.tipMensaje.ToolTipTitle = "Importante"
        '
        'frmPedidosSinInv
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1043, 628)
        Me.Controls.Add(Me.SSTab)
        Me.Controls.Add(Me.FrameOpciones)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPedidosSinInv"
        Me.Text = "Pedido de Compras Sin Inventariar"
        Me.tipMensaje.SetToolTip(Me, "Agregar un concepto por artículo, no agruparAgregar un concepto por artículo, no " &
        "agrupar")
        Me.FrameOpciones.ResumeLayout(False)
        Me.SSTab.ResumeLayout(False)
        Me.TabIndice.ResumeLayout(False)
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FrameConsultas.ResumeLayout(False)
        Me.FrameConsultas.PerformLayout()
        Me.TabPedidos.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.pnl_LeftTab.ResumeLayout(False)
        Me.pnl_LeftTab.PerformLayout()
        Me.gpb_pago.ResumeLayout(False)
        Me.gpb_pago.PerformLayout()
        Me.pnl_RigthTab.ResumeLayout(False)
        Me.pnl_RigthTab.PerformLayout()
        Me.pnl_conceptos_general.ResumeLayout(False)
        Me.pnl_conceptos_general.PerformLayout()
        CType(Me.picTipMensaje, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpImp.ResumeLayout(False)
        Me.gpImp.PerformLayout()
        CType(Me.gridImpuestos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pnl_TableDet.ResumeLayout(False)
        CType(Me.GridArti, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
