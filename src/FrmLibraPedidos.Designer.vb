Partial Class FrmLibraPedidos
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmLibraPedidos))
        Me.PanelFiltro = New System.Windows.Forms.Panel()
        Me.gbModificaciones = New System.Windows.Forms.GroupBox()
        Me.rbComprobacion = New System.Windows.Forms.RadioButton()
        Me.rbSolicitud = New System.Windows.Forms.RadioButton()
        Me.btnModificarpedido = New System.Windows.Forms.Button()
        Me.BtnFinalizarSolicitud = New System.Windows.Forms.Button()
        Me.cmbEstatusConsulta = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.dtFechaFin = New System.Windows.Forms.DateTimePicker()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.dtFechaInicio = New System.Windows.Forms.DateTimePicker()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.btnFiltrarPedido = New System.Windows.Forms.Button()
        Me.cmblFiltroSucursal = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbFiltroProveedor = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbFiltroVehiculo = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbTipoPedido = New System.Windows.Forms.ComboBox()
        Me.lblFiltro = New System.Windows.Forms.Label()
        Me.PanelConsulta = New System.Windows.Forms.Panel()
        Me.dgvGeneral = New System.Windows.Forms.DataGridView()
        Me.Colid_vehiculo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColResponsable = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColSucursal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColReferencia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColProveedor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCantSolicitada = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColLTS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTipoPedido = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColEstatus = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPedido = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColFecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPuesto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColConcepto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTipoServicio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColNumArt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColKM = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColSubTotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColImpuestos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColRetencion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PanelDetalle = New System.Windows.Forms.Panel()
        Me.Panelgrid = New System.Windows.Forms.Panel()
        Me.GridArti = New System.Windows.Forms.DataGridView()
        Me.ColRenglon = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColArticulo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColFechaCarga = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColDescripcion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCantidad = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCosto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColImp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColRet = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCostoNeto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColIva = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColRetdet = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColXml = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColVerXML = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Ticket = New System.Windows.Forms.DataGridViewImageColumn()
        Me.ColVerTicket = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.ColFolioTicket = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gpConceptos = New System.Windows.Forms.GroupBox()
        Me.PanelInfoDetalle = New System.Windows.Forms.Panel()
        Me.SSTAB = New System.Windows.Forms.TabControl()
        Me.TabXML = New System.Windows.Forms.TabPage()
        Me.BtnEliminarRegistro = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.BtnRegistroComporbacion = New System.Windows.Forms.Button()
        Me.BtnImportarXML = New System.Windows.Forms.Button()
        Me.txtComprobante = New System.Windows.Forms.TextBox()
        Me.TabTicket = New System.Windows.Forms.TabPage()
        Me.FrameArticulos = New System.Windows.Forms.GroupBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.dtFechaCarga = New System.Windows.Forms.DateTimePicker()
        Me.PanelImpuestos = New System.Windows.Forms.Panel()
        Me.CboTasaImpArtR = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.CboTasaImpArt = New System.Windows.Forms.ComboBox()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.PanelimpTot = New System.Windows.Forms.Panel()
        Me.TxtRetencion = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TxtIva = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtImporte = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.TxtFolioTicket = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtTotalTicket = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.imgTicket = New System.Windows.Forms.PictureBox()
        Me.BtnImportarTicket = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TxtComprobanteTicket = New System.Windows.Forms.TextBox()
        Me.txtPedida = New System.Windows.Forms.TextBox()
        Me.txtCantidad = New System.Windows.Forms.TextBox()
        Me.lblCantidadLts = New System.Windows.Forms.Label()
        Me.txtDisponible = New System.Windows.Forms.TextBox()
        Me.TxtExistencia = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmdAgregarDet = New System.Windows.Forms.Button()
        Me.cmdQuitarDet = New System.Windows.Forms.Button()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TxtNombreArticulo = New System.Windows.Forms.TextBox()
        Me.BtnBuscarArticulo = New System.Windows.Forms.Button()
        Me.TxtCodigoArticulo = New System.Windows.Forms.TextBox()
        Me.txtCostoMax = New System.Windows.Forms.TextBox()
        Me.txtCostoMin = New System.Windows.Forms.TextBox()
        Me.PanelTotales = New System.Windows.Forms.Panel()
        Me.TxtTotal = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtRetenciones = New System.Windows.Forms.TextBox()
        Me.TxtRenglones = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TxtSubtotal = New System.Windows.Forms.TextBox()
        Me.txtImpuestos = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.gbdatosPedido = New System.Windows.Forms.GroupBox()
        Me.PanelPedido = New System.Windows.Forms.Panel()
        Me.txtOdometroAnterior = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtCantReal = New System.Windows.Forms.TextBox()
        Me.DpFecha = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtVehiculoOdometro = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cmbCombustibleProveedor = New System.Windows.Forms.ComboBox()
        Me.txtCantSolicitada = New System.Windows.Forms.TextBox()
        Me.lblCantSolicitada = New System.Windows.Forms.Label()
        Me.TxtConcepto = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cmbPrestamo = New System.Windows.Forms.ComboBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.chkPrestamo = New System.Windows.Forms.CheckBox()
        Me.PanelFiltro.SuspendLayout()
        Me.gbModificaciones.SuspendLayout()
        Me.PanelConsulta.SuspendLayout()
        CType(Me.dgvGeneral, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelDetalle.SuspendLayout()
        Me.Panelgrid.SuspendLayout()
        CType(Me.GridArti, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpConceptos.SuspendLayout()
        Me.PanelInfoDetalle.SuspendLayout()
        Me.SSTAB.SuspendLayout()
        Me.TabXML.SuspendLayout()
        Me.TabTicket.SuspendLayout()
        Me.FrameArticulos.SuspendLayout()
        Me.PanelImpuestos.SuspendLayout()
        Me.PanelimpTot.SuspendLayout()
        CType(Me.imgTicket, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTotales.SuspendLayout()
        Me.gbdatosPedido.SuspendLayout()
        Me.PanelPedido.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelFiltro
        '
        Me.PanelFiltro.Controls.Add(Me.gbModificaciones)
        Me.PanelFiltro.Controls.Add(Me.BtnFinalizarSolicitud)
        Me.PanelFiltro.Controls.Add(Me.cmbEstatusConsulta)
        Me.PanelFiltro.Controls.Add(Me.Label22)
        Me.PanelFiltro.Controls.Add(Me.dtFechaFin)
        Me.PanelFiltro.Controls.Add(Me.Label21)
        Me.PanelFiltro.Controls.Add(Me.dtFechaInicio)
        Me.PanelFiltro.Controls.Add(Me.Label18)
        Me.PanelFiltro.Controls.Add(Me.btnFiltrarPedido)
        Me.PanelFiltro.Controls.Add(Me.cmblFiltroSucursal)
        Me.PanelFiltro.Controls.Add(Me.Label3)
        Me.PanelFiltro.Controls.Add(Me.cmbFiltroProveedor)
        Me.PanelFiltro.Controls.Add(Me.Label2)
        Me.PanelFiltro.Controls.Add(Me.cmbFiltroVehiculo)
        Me.PanelFiltro.Controls.Add(Me.Label1)
        Me.PanelFiltro.Controls.Add(Me.cmbTipoPedido)
        Me.PanelFiltro.Controls.Add(Me.lblFiltro)
        Me.PanelFiltro.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelFiltro.Location = New System.Drawing.Point(0, 0)
        Me.PanelFiltro.Name = "PanelFiltro"
        Me.PanelFiltro.Size = New System.Drawing.Size(1532, 133)
        Me.PanelFiltro.TabIndex = 0
        '
        'gbModificaciones
        '
        Me.gbModificaciones.Controls.Add(Me.rbComprobacion)
        Me.gbModificaciones.Controls.Add(Me.rbSolicitud)
        Me.gbModificaciones.Controls.Add(Me.btnModificarpedido)
        Me.gbModificaciones.Location = New System.Drawing.Point(1189, 1)
        Me.gbModificaciones.Name = "gbModificaciones"
        Me.gbModificaciones.Size = New System.Drawing.Size(320, 113)
        Me.gbModificaciones.TabIndex = 44
        Me.gbModificaciones.TabStop = False
        Me.gbModificaciones.Text = "Modificaciones"
        Me.gbModificaciones.Visible = False
        '
        'rbComprobacion
        '
        Me.rbComprobacion.AutoSize = True
        Me.rbComprobacion.Location = New System.Drawing.Point(19, 73)
        Me.rbComprobacion.Name = "rbComprobacion"
        Me.rbComprobacion.Size = New System.Drawing.Size(120, 21)
        Me.rbComprobacion.TabIndex = 45
        Me.rbComprobacion.Text = "Comprobacion"
        Me.rbComprobacion.UseVisualStyleBackColor = True
        '
        'rbSolicitud
        '
        Me.rbSolicitud.AutoSize = True
        Me.rbSolicitud.Checked = True
        Me.rbSolicitud.Location = New System.Drawing.Point(19, 37)
        Me.rbSolicitud.Name = "rbSolicitud"
        Me.rbSolicitud.Size = New System.Drawing.Size(82, 21)
        Me.rbSolicitud.TabIndex = 44
        Me.rbSolicitud.TabStop = True
        Me.rbSolicitud.Text = "Solicitud"
        Me.rbSolicitud.UseVisualStyleBackColor = True
        '
        'btnModificarpedido
        '
        Me.btnModificarpedido.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.btnModificarpedido.FlatAppearance.BorderSize = 0
        Me.btnModificarpedido.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnModificarpedido.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnModificarpedido.ForeColor = System.Drawing.Color.White
        Me.btnModificarpedido.Location = New System.Drawing.Point(159, 42)
        Me.btnModificarpedido.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnModificarpedido.Name = "btnModificarpedido"
        Me.btnModificarpedido.Size = New System.Drawing.Size(124, 51)
        Me.btnModificarpedido.TabIndex = 43
        Me.btnModificarpedido.Text = "Modificar"
        Me.btnModificarpedido.UseVisualStyleBackColor = False
        '
        'BtnFinalizarSolicitud
        '
        Me.BtnFinalizarSolicitud.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.BtnFinalizarSolicitud.FlatAppearance.BorderSize = 0
        Me.BtnFinalizarSolicitud.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnFinalizarSolicitud.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnFinalizarSolicitud.ForeColor = System.Drawing.Color.White
        Me.BtnFinalizarSolicitud.Location = New System.Drawing.Point(1005, 63)
        Me.BtnFinalizarSolicitud.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnFinalizarSolicitud.Name = "BtnFinalizarSolicitud"
        Me.BtnFinalizarSolicitud.Size = New System.Drawing.Size(178, 51)
        Me.BtnFinalizarSolicitud.TabIndex = 42
        Me.BtnFinalizarSolicitud.Text = "Finalizar Solicitud"
        Me.BtnFinalizarSolicitud.UseVisualStyleBackColor = False
        '
        'cmbEstatusConsulta
        '
        Me.cmbEstatusConsulta.BackColor = System.Drawing.SystemColors.Window
        Me.cmbEstatusConsulta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEstatusConsulta.FormattingEnabled = True
        Me.cmbEstatusConsulta.Location = New System.Drawing.Point(705, 43)
        Me.cmbEstatusConsulta.Name = "cmbEstatusConsulta"
        Me.cmbEstatusConsulta.Size = New System.Drawing.Size(283, 24)
        Me.cmbEstatusConsulta.TabIndex = 38
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(625, 48)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(58, 18)
        Me.Label22.TabIndex = 37
        Me.Label22.Text = "Estatus"
        '
        'dtFechaFin
        '
        Me.dtFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtFechaFin.Location = New System.Drawing.Point(415, 48)
        Me.dtFechaFin.Name = "dtFechaFin"
        Me.dtFechaFin.Size = New System.Drawing.Size(196, 22)
        Me.dtFechaFin.TabIndex = 36
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(326, 47)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(83, 20)
        Me.Label21.TabIndex = 35
        Me.Label21.Text = "Fecha Fin"
        '
        'dtFechaInicio
        '
        Me.dtFechaInicio.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtFechaInicio.Location = New System.Drawing.Point(113, 47)
        Me.dtFechaInicio.Name = "dtFechaInicio"
        Me.dtFechaInicio.Size = New System.Drawing.Size(205, 22)
        Me.dtFechaInicio.TabIndex = 34
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(1, 50)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(99, 20)
        Me.Label18.TabIndex = 33
        Me.Label18.Text = "Fecha Inicio"
        '
        'btnFiltrarPedido
        '
        Me.btnFiltrarPedido.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.btnFiltrarPedido.FlatAppearance.BorderSize = 0
        Me.btnFiltrarPedido.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFiltrarPedido.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFiltrarPedido.ForeColor = System.Drawing.Color.White
        Me.btnFiltrarPedido.Location = New System.Drawing.Point(1005, 8)
        Me.btnFiltrarPedido.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnFiltrarPedido.Name = "btnFiltrarPedido"
        Me.btnFiltrarPedido.Size = New System.Drawing.Size(178, 51)
        Me.btnFiltrarPedido.TabIndex = 32
        Me.btnFiltrarPedido.Text = "Mostrar"
        Me.btnFiltrarPedido.UseVisualStyleBackColor = False
        '
        'cmblFiltroSucursal
        '
        Me.cmblFiltroSucursal.BackColor = System.Drawing.SystemColors.Window
        Me.cmblFiltroSucursal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmblFiltroSucursal.FormattingEnabled = True
        Me.cmblFiltroSucursal.Location = New System.Drawing.Point(405, 10)
        Me.cmblFiltroSucursal.Name = "cmblFiltroSucursal"
        Me.cmblFiltroSucursal.Size = New System.Drawing.Size(206, 24)
        Me.cmblFiltroSucursal.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(327, 14)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(66, 18)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Sucursal"
        '
        'cmbFiltroProveedor
        '
        Me.cmbFiltroProveedor.BackColor = System.Drawing.SystemColors.Window
        Me.cmbFiltroProveedor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroProveedor.FormattingEnabled = True
        Me.cmbFiltroProveedor.Location = New System.Drawing.Point(705, 8)
        Me.cmbFiltroProveedor.Name = "cmbFiltroProveedor"
        Me.cmbFiltroProveedor.Size = New System.Drawing.Size(283, 24)
        Me.cmbFiltroProveedor.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(621, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 18)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Proveedor"
        '
        'cmbFiltroVehiculo
        '
        Me.cmbFiltroVehiculo.BackColor = System.Drawing.SystemColors.Window
        Me.cmbFiltroVehiculo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroVehiculo.FormattingEnabled = True
        Me.cmbFiltroVehiculo.Location = New System.Drawing.Point(112, 81)
        Me.cmbFiltroVehiculo.Name = "cmbFiltroVehiculo"
        Me.cmbFiltroVehiculo.Size = New System.Drawing.Size(876, 24)
        Me.cmbFiltroVehiculo.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 83)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 18)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Responsable"
        '
        'cmbTipoPedido
        '
        Me.cmbTipoPedido.BackColor = System.Drawing.SystemColors.Window
        Me.cmbTipoPedido.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoPedido.FormattingEnabled = True
        Me.cmbTipoPedido.Location = New System.Drawing.Point(112, 10)
        Me.cmbTipoPedido.Name = "cmbTipoPedido"
        Me.cmbTipoPedido.Size = New System.Drawing.Size(206, 24)
        Me.cmbTipoPedido.TabIndex = 1
        '
        'lblFiltro
        '
        Me.lblFiltro.AutoSize = True
        Me.lblFiltro.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFiltro.Location = New System.Drawing.Point(2, 13)
        Me.lblFiltro.Name = "lblFiltro"
        Me.lblFiltro.Size = New System.Drawing.Size(97, 20)
        Me.lblFiltro.TabIndex = 0
        Me.lblFiltro.Text = "Tipo Pedido"
        '
        'PanelConsulta
        '
        Me.PanelConsulta.Controls.Add(Me.dgvGeneral)
        Me.PanelConsulta.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelConsulta.Location = New System.Drawing.Point(0, 133)
        Me.PanelConsulta.Name = "PanelConsulta"
        Me.PanelConsulta.Size = New System.Drawing.Size(1532, 63)
        Me.PanelConsulta.TabIndex = 3
        '
        'dgvGeneral
        '
        Me.dgvGeneral.AllowUserToAddRows = False
        Me.dgvGeneral.AllowUserToDeleteRows = False
        Me.dgvGeneral.AllowUserToResizeRows = False
        Me.dgvGeneral.BackgroundColor = System.Drawing.Color.White
        Me.dgvGeneral.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvGeneral.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(100, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.DarkSeaGreen
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvGeneral.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvGeneral.ColumnHeadersHeight = 30
        Me.dgvGeneral.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvGeneral.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Colid_vehiculo, Me.ColResponsable, Me.ColSucursal, Me.ColReferencia, Me.ColProveedor, Me.ColCantSolicitada, Me.ColLTS, Me.ColTipoPedido, Me.ColEstatus, Me.ColPedido, Me.ColFecha, Me.ColPuesto, Me.ColConcepto, Me.ColTipoServicio, Me.ColNumArt, Me.ColKM, Me.ColSubTotal, Me.ColImpuestos, Me.ColRetencion, Me.ColTotal})
        Me.dgvGeneral.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvGeneral.EnableHeadersVisualStyles = False
        Me.dgvGeneral.GridColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.dgvGeneral.Location = New System.Drawing.Point(0, 0)
        Me.dgvGeneral.Name = "dgvGeneral"
        Me.dgvGeneral.ReadOnly = True
        Me.dgvGeneral.RowHeadersVisible = False
        Me.dgvGeneral.RowHeadersWidth = 51
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial Narrow", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.DarkSeaGreen
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.White
        Me.dgvGeneral.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvGeneral.RowTemplate.Height = 24
        Me.dgvGeneral.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvGeneral.Size = New System.Drawing.Size(1532, 63)
        Me.dgvGeneral.TabIndex = 4
        '
        'Colid_vehiculo
        '
        Me.Colid_vehiculo.HeaderText = "id_vehiculo"
        Me.Colid_vehiculo.MinimumWidth = 6
        Me.Colid_vehiculo.Name = "Colid_vehiculo"
        Me.Colid_vehiculo.ReadOnly = True
        Me.Colid_vehiculo.Visible = False
        Me.Colid_vehiculo.Width = 125
        '
        'ColResponsable
        '
        Me.ColResponsable.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColResponsable.HeaderText = "Responsable"
        Me.ColResponsable.MinimumWidth = 6
        Me.ColResponsable.Name = "ColResponsable"
        Me.ColResponsable.ReadOnly = True
        Me.ColResponsable.Width = 133
        '
        'ColSucursal
        '
        Me.ColSucursal.HeaderText = "Sucursal"
        Me.ColSucursal.MinimumWidth = 6
        Me.ColSucursal.Name = "ColSucursal"
        Me.ColSucursal.ReadOnly = True
        Me.ColSucursal.Width = 125
        '
        'ColReferencia
        '
        Me.ColReferencia.HeaderText = "Referencia"
        Me.ColReferencia.MinimumWidth = 6
        Me.ColReferencia.Name = "ColReferencia"
        Me.ColReferencia.ReadOnly = True
        Me.ColReferencia.Width = 125
        '
        'ColProveedor
        '
        Me.ColProveedor.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColProveedor.HeaderText = "Proveedor"
        Me.ColProveedor.MinimumWidth = 6
        Me.ColProveedor.Name = "ColProveedor"
        Me.ColProveedor.ReadOnly = True
        Me.ColProveedor.Width = 112
        '
        'ColCantSolicitada
        '
        Me.ColCantSolicitada.HeaderText = "Cant. Solicitada"
        Me.ColCantSolicitada.MinimumWidth = 6
        Me.ColCantSolicitada.Name = "ColCantSolicitada"
        Me.ColCantSolicitada.ReadOnly = True
        Me.ColCantSolicitada.Width = 150
        '
        'ColLTS
        '
        Me.ColLTS.HeaderText = "Cant. Real"
        Me.ColLTS.MinimumWidth = 6
        Me.ColLTS.Name = "ColLTS"
        Me.ColLTS.ReadOnly = True
        Me.ColLTS.Width = 125
        '
        'ColTipoPedido
        '
        Me.ColTipoPedido.HeaderText = "TipoPedido"
        Me.ColTipoPedido.MinimumWidth = 6
        Me.ColTipoPedido.Name = "ColTipoPedido"
        Me.ColTipoPedido.ReadOnly = True
        Me.ColTipoPedido.Width = 125
        '
        'ColEstatus
        '
        Me.ColEstatus.HeaderText = "Estatus"
        Me.ColEstatus.MinimumWidth = 6
        Me.ColEstatus.Name = "ColEstatus"
        Me.ColEstatus.ReadOnly = True
        Me.ColEstatus.Width = 125
        '
        'ColPedido
        '
        Me.ColPedido.HeaderText = "Pedido"
        Me.ColPedido.MinimumWidth = 6
        Me.ColPedido.Name = "ColPedido"
        Me.ColPedido.ReadOnly = True
        Me.ColPedido.Width = 200
        '
        'ColFecha
        '
        Me.ColFecha.HeaderText = "Fecha"
        Me.ColFecha.MinimumWidth = 6
        Me.ColFecha.Name = "ColFecha"
        Me.ColFecha.ReadOnly = True
        Me.ColFecha.Width = 125
        '
        'ColPuesto
        '
        Me.ColPuesto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColPuesto.HeaderText = "Puesto"
        Me.ColPuesto.MinimumWidth = 6
        Me.ColPuesto.Name = "ColPuesto"
        Me.ColPuesto.ReadOnly = True
        Me.ColPuesto.Width = 88
        '
        'ColConcepto
        '
        Me.ColConcepto.HeaderText = "Concepto"
        Me.ColConcepto.MinimumWidth = 6
        Me.ColConcepto.Name = "ColConcepto"
        Me.ColConcepto.ReadOnly = True
        Me.ColConcepto.Width = 125
        '
        'ColTipoServicio
        '
        Me.ColTipoServicio.HeaderText = "TipoServicio"
        Me.ColTipoServicio.MinimumWidth = 6
        Me.ColTipoServicio.Name = "ColTipoServicio"
        Me.ColTipoServicio.ReadOnly = True
        Me.ColTipoServicio.Width = 125
        '
        'ColNumArt
        '
        Me.ColNumArt.HeaderText = "NumArt"
        Me.ColNumArt.MinimumWidth = 6
        Me.ColNumArt.Name = "ColNumArt"
        Me.ColNumArt.ReadOnly = True
        Me.ColNumArt.Width = 125
        '
        'ColKM
        '
        Me.ColKM.HeaderText = "KM"
        Me.ColKM.MinimumWidth = 6
        Me.ColKM.Name = "ColKM"
        Me.ColKM.ReadOnly = True
        Me.ColKM.Width = 125
        '
        'ColSubTotal
        '
        Me.ColSubTotal.HeaderText = "SubTotal"
        Me.ColSubTotal.MinimumWidth = 6
        Me.ColSubTotal.Name = "ColSubTotal"
        Me.ColSubTotal.ReadOnly = True
        Me.ColSubTotal.Width = 125
        '
        'ColImpuestos
        '
        Me.ColImpuestos.HeaderText = "Impuestos"
        Me.ColImpuestos.MinimumWidth = 6
        Me.ColImpuestos.Name = "ColImpuestos"
        Me.ColImpuestos.ReadOnly = True
        Me.ColImpuestos.Width = 125
        '
        'ColRetencion
        '
        Me.ColRetencion.HeaderText = "Retencion"
        Me.ColRetencion.MinimumWidth = 6
        Me.ColRetencion.Name = "ColRetencion"
        Me.ColRetencion.ReadOnly = True
        Me.ColRetencion.Width = 125
        '
        'ColTotal
        '
        Me.ColTotal.HeaderText = "Total"
        Me.ColTotal.MinimumWidth = 6
        Me.ColTotal.Name = "ColTotal"
        Me.ColTotal.ReadOnly = True
        Me.ColTotal.Width = 125
        '
        'PanelDetalle
        '
        Me.PanelDetalle.Controls.Add(Me.Panelgrid)
        Me.PanelDetalle.Controls.Add(Me.gpConceptos)
        Me.PanelDetalle.Controls.Add(Me.gbdatosPedido)
        Me.PanelDetalle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDetalle.Location = New System.Drawing.Point(0, 196)
        Me.PanelDetalle.Name = "PanelDetalle"
        Me.PanelDetalle.Size = New System.Drawing.Size(1532, 611)
        Me.PanelDetalle.TabIndex = 4
        '
        'Panelgrid
        '
        Me.Panelgrid.Controls.Add(Me.GridArti)
        Me.Panelgrid.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panelgrid.Location = New System.Drawing.Point(0, 420)
        Me.Panelgrid.Name = "Panelgrid"
        Me.Panelgrid.Size = New System.Drawing.Size(1532, 191)
        Me.Panelgrid.TabIndex = 632
        '
        'GridArti
        '
        Me.GridArti.AllowUserToAddRows = False
        Me.GridArti.AllowUserToDeleteRows = False
        Me.GridArti.AllowUserToResizeRows = False
        Me.GridArti.BackgroundColor = System.Drawing.Color.White
        Me.GridArti.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.GridArti.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(100, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.DarkSeaGreen
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GridArti.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.GridArti.ColumnHeadersHeight = 30
        Me.GridArti.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.GridArti.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColRenglon, Me.ColArticulo, Me.ColFechaCarga, Me.ColDescripcion, Me.ColCantidad, Me.ColCosto, Me.ColImp, Me.ColRet, Me.ColCostoNeto, Me.ColIva, Me.ColRetdet, Me.ColXml, Me.ColVerXML, Me.Ticket, Me.ColVerTicket, Me.ColFolioTicket})
        Me.GridArti.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridArti.EnableHeadersVisualStyles = False
        Me.GridArti.GridColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.GridArti.Location = New System.Drawing.Point(0, 0)
        Me.GridArti.Name = "GridArti"
        Me.GridArti.ReadOnly = True
        Me.GridArti.RowHeadersVisible = False
        Me.GridArti.RowHeadersWidth = 51
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial Narrow", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.DarkSeaGreen
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.White
        Me.GridArti.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.GridArti.RowTemplate.Height = 24
        Me.GridArti.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.GridArti.Size = New System.Drawing.Size(1532, 191)
        Me.GridArti.TabIndex = 3
        '
        'ColRenglon
        '
        Me.ColRenglon.DataPropertyName = "Renglon"
        Me.ColRenglon.HeaderText = "Ren"
        Me.ColRenglon.MinimumWidth = 6
        Me.ColRenglon.Name = "ColRenglon"
        Me.ColRenglon.ReadOnly = True
        Me.ColRenglon.Visible = False
        Me.ColRenglon.Width = 125
        '
        'ColArticulo
        '
        Me.ColArticulo.DataPropertyName = "articulo"
        Me.ColArticulo.HeaderText = "Articulo"
        Me.ColArticulo.MinimumWidth = 6
        Me.ColArticulo.Name = "ColArticulo"
        Me.ColArticulo.ReadOnly = True
        Me.ColArticulo.Width = 125
        '
        'ColFechaCarga
        '
        Me.ColFechaCarga.DataPropertyName = "Fecha"
        Me.ColFechaCarga.HeaderText = "Fecha"
        Me.ColFechaCarga.MinimumWidth = 6
        Me.ColFechaCarga.Name = "ColFechaCarga"
        Me.ColFechaCarga.ReadOnly = True
        Me.ColFechaCarga.Width = 125
        '
        'ColDescripcion
        '
        Me.ColDescripcion.DataPropertyName = "concepto"
        Me.ColDescripcion.HeaderText = "Descripcion"
        Me.ColDescripcion.MinimumWidth = 6
        Me.ColDescripcion.Name = "ColDescripcion"
        Me.ColDescripcion.ReadOnly = True
        Me.ColDescripcion.Width = 125
        '
        'ColCantidad
        '
        Me.ColCantidad.DataPropertyName = "cantidad"
        Me.ColCantidad.HeaderText = "Cantidad"
        Me.ColCantidad.MinimumWidth = 6
        Me.ColCantidad.Name = "ColCantidad"
        Me.ColCantidad.ReadOnly = True
        Me.ColCantidad.Width = 125
        '
        'ColCosto
        '
        Me.ColCosto.DataPropertyName = "Subtotal"
        Me.ColCosto.HeaderText = "Importe"
        Me.ColCosto.MinimumWidth = 6
        Me.ColCosto.Name = "ColCosto"
        Me.ColCosto.ReadOnly = True
        Me.ColCosto.Width = 125
        '
        'ColImp
        '
        Me.ColImp.DataPropertyName = "Impuestos"
        Me.ColImp.HeaderText = "Impuestos"
        Me.ColImp.MinimumWidth = 6
        Me.ColImp.Name = "ColImp"
        Me.ColImp.ReadOnly = True
        Me.ColImp.Width = 125
        '
        'ColRet
        '
        Me.ColRet.DataPropertyName = "Retenciones"
        Me.ColRet.HeaderText = "Retenciones"
        Me.ColRet.MinimumWidth = 6
        Me.ColRet.Name = "ColRet"
        Me.ColRet.ReadOnly = True
        Me.ColRet.Width = 125
        '
        'ColCostoNeto
        '
        Me.ColCostoNeto.DataPropertyName = "Total"
        Me.ColCostoNeto.HeaderText = "Total"
        Me.ColCostoNeto.MinimumWidth = 6
        Me.ColCostoNeto.Name = "ColCostoNeto"
        Me.ColCostoNeto.ReadOnly = True
        Me.ColCostoNeto.Width = 125
        '
        'ColIva
        '
        Me.ColIva.DataPropertyName = "iva"
        Me.ColIva.HeaderText = "IVA%"
        Me.ColIva.MinimumWidth = 6
        Me.ColIva.Name = "ColIva"
        Me.ColIva.ReadOnly = True
        Me.ColIva.Width = 125
        '
        'ColRetdet
        '
        Me.ColRetdet.DataPropertyName = "ret"
        Me.ColRetdet.HeaderText = "RET%"
        Me.ColRetdet.MinimumWidth = 6
        Me.ColRetdet.Name = "ColRetdet"
        Me.ColRetdet.ReadOnly = True
        Me.ColRetdet.Width = 125
        '
        'ColXml
        '
        Me.ColXml.DataPropertyName = "Xml"
        Me.ColXml.HeaderText = "Xml"
        Me.ColXml.MinimumWidth = 6
        Me.ColXml.Name = "ColXml"
        Me.ColXml.ReadOnly = True
        Me.ColXml.Visible = False
        Me.ColXml.Width = 125
        '
        'ColVerXML
        '
        Me.ColVerXML.HeaderText = "Ver XML"
        Me.ColVerXML.MinimumWidth = 6
        Me.ColVerXML.Name = "ColVerXML"
        Me.ColVerXML.ReadOnly = True
        Me.ColVerXML.Text = "Ver"
        Me.ColVerXML.Width = 125
        '
        'Ticket
        '
        Me.Ticket.DataPropertyName = "Ticket"
        Me.Ticket.HeaderText = "Ticket"
        Me.Ticket.MinimumWidth = 6
        Me.Ticket.Name = "Ticket"
        Me.Ticket.ReadOnly = True
        Me.Ticket.Visible = False
        Me.Ticket.Width = 125
        '
        'ColVerTicket
        '
        Me.ColVerTicket.HeaderText = "Ver Ticket"
        Me.ColVerTicket.MinimumWidth = 6
        Me.ColVerTicket.Name = "ColVerTicket"
        Me.ColVerTicket.ReadOnly = True
        Me.ColVerTicket.Text = "Ver"
        Me.ColVerTicket.Width = 125
        '
        'ColFolioTicket
        '
        Me.ColFolioTicket.DataPropertyName = "FolioTicket"
        Me.ColFolioTicket.HeaderText = "FolioTicket"
        Me.ColFolioTicket.MinimumWidth = 6
        Me.ColFolioTicket.Name = "ColFolioTicket"
        Me.ColFolioTicket.ReadOnly = True
        Me.ColFolioTicket.Width = 125
        '
        'gpConceptos
        '
        Me.gpConceptos.BackColor = System.Drawing.Color.Transparent
        Me.gpConceptos.Controls.Add(Me.PanelInfoDetalle)
        Me.gpConceptos.Controls.Add(Me.PanelTotales)
        Me.gpConceptos.Location = New System.Drawing.Point(690, 7)
        Me.gpConceptos.Margin = New System.Windows.Forms.Padding(4)
        Me.gpConceptos.Name = "gpConceptos"
        Me.gpConceptos.Padding = New System.Windows.Forms.Padding(4)
        Me.gpConceptos.Size = New System.Drawing.Size(684, 421)
        Me.gpConceptos.TabIndex = 631
        Me.gpConceptos.TabStop = False
        '
        'PanelInfoDetalle
        '
        Me.PanelInfoDetalle.Controls.Add(Me.SSTAB)
        Me.PanelInfoDetalle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelInfoDetalle.Location = New System.Drawing.Point(4, 69)
        Me.PanelInfoDetalle.Name = "PanelInfoDetalle"
        Me.PanelInfoDetalle.Size = New System.Drawing.Size(676, 348)
        Me.PanelInfoDetalle.TabIndex = 374
        '
        'SSTAB
        '
        Me.SSTAB.Controls.Add(Me.TabXML)
        Me.SSTAB.Controls.Add(Me.TabTicket)
        Me.SSTAB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SSTAB.Location = New System.Drawing.Point(0, 0)
        Me.SSTAB.Name = "SSTAB"
        Me.SSTAB.SelectedIndex = 0
        Me.SSTAB.Size = New System.Drawing.Size(676, 348)
        Me.SSTAB.TabIndex = 0
        '
        'TabXML
        '
        Me.TabXML.BackColor = System.Drawing.SystemColors.Control
        Me.TabXML.Controls.Add(Me.BtnEliminarRegistro)
        Me.TabXML.Controls.Add(Me.Label5)
        Me.TabXML.Controls.Add(Me.BtnRegistroComporbacion)
        Me.TabXML.Controls.Add(Me.BtnImportarXML)
        Me.TabXML.Controls.Add(Me.txtComprobante)
        Me.TabXML.Location = New System.Drawing.Point(4, 25)
        Me.TabXML.Name = "TabXML"
        Me.TabXML.Padding = New System.Windows.Forms.Padding(3)
        Me.TabXML.Size = New System.Drawing.Size(668, 319)
        Me.TabXML.TabIndex = 0
        Me.TabXML.Text = "Comprobacion XML"
        '
        'BtnEliminarRegistro
        '
        Me.BtnEliminarRegistro.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.BtnEliminarRegistro.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.BtnEliminarRegistro.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.BtnEliminarRegistro.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BtnEliminarRegistro.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnEliminarRegistro.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnEliminarRegistro.ForeColor = System.Drawing.Color.White
        Me.BtnEliminarRegistro.Image = CType(resources.GetObject("BtnEliminarRegistro.Image"), System.Drawing.Image)
        Me.BtnEliminarRegistro.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnEliminarRegistro.Location = New System.Drawing.Point(316, 108)
        Me.BtnEliminarRegistro.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnEliminarRegistro.Name = "BtnEliminarRegistro"
        Me.BtnEliminarRegistro.Size = New System.Drawing.Size(137, 73)
        Me.BtnEliminarRegistro.TabIndex = 651
        Me.BtnEliminarRegistro.Text = "E&liminar Registro"
        Me.BtnEliminarRegistro.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnEliminarRegistro.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BtnEliminarRegistro.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(23, 15)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(105, 20)
        Me.Label5.TabIndex = 649
        Me.Label5.Text = "Ruta Archivo"
        '
        'BtnRegistroComporbacion
        '
        Me.BtnRegistroComporbacion.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.BtnRegistroComporbacion.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.BtnRegistroComporbacion.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BtnRegistroComporbacion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnRegistroComporbacion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnRegistroComporbacion.ForeColor = System.Drawing.Color.White
        Me.BtnRegistroComporbacion.Image = CType(resources.GetObject("BtnRegistroComporbacion.Image"), System.Drawing.Image)
        Me.BtnRegistroComporbacion.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnRegistroComporbacion.Location = New System.Drawing.Point(171, 108)
        Me.BtnRegistroComporbacion.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnRegistroComporbacion.Name = "BtnRegistroComporbacion"
        Me.BtnRegistroComporbacion.Size = New System.Drawing.Size(137, 73)
        Me.BtnRegistroComporbacion.TabIndex = 648
        Me.BtnRegistroComporbacion.Text = "&Registrar Gasto"
        Me.BtnRegistroComporbacion.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnRegistroComporbacion.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BtnRegistroComporbacion.UseVisualStyleBackColor = False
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
        Me.BtnImportarXML.Location = New System.Drawing.Point(26, 108)
        Me.BtnImportarXML.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnImportarXML.Name = "BtnImportarXML"
        Me.BtnImportarXML.Size = New System.Drawing.Size(137, 73)
        Me.BtnImportarXML.TabIndex = 647
        Me.BtnImportarXML.Text = "&Importar XML"
        Me.BtnImportarXML.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnImportarXML.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BtnImportarXML.UseVisualStyleBackColor = False
        '
        'txtComprobante
        '
        Me.txtComprobante.Enabled = False
        Me.txtComprobante.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComprobante.Location = New System.Drawing.Point(26, 39)
        Me.txtComprobante.Margin = New System.Windows.Forms.Padding(4)
        Me.txtComprobante.Multiline = True
        Me.txtComprobante.Name = "txtComprobante"
        Me.txtComprobante.Size = New System.Drawing.Size(586, 49)
        Me.txtComprobante.TabIndex = 646
        '
        'TabTicket
        '
        Me.TabTicket.Controls.Add(Me.FrameArticulos)
        Me.TabTicket.Location = New System.Drawing.Point(4, 25)
        Me.TabTicket.Name = "TabTicket"
        Me.TabTicket.Padding = New System.Windows.Forms.Padding(3)
        Me.TabTicket.Size = New System.Drawing.Size(668, 319)
        Me.TabTicket.TabIndex = 1
        Me.TabTicket.Text = "Comprobacion Ticket"
        Me.TabTicket.UseVisualStyleBackColor = True
        '
        'FrameArticulos
        '
        Me.FrameArticulos.BackColor = System.Drawing.SystemColors.Control
        Me.FrameArticulos.Controls.Add(Me.Label30)
        Me.FrameArticulos.Controls.Add(Me.dtFechaCarga)
        Me.FrameArticulos.Controls.Add(Me.PanelImpuestos)
        Me.FrameArticulos.Controls.Add(Me.PanelimpTot)
        Me.FrameArticulos.Controls.Add(Me.TxtFolioTicket)
        Me.FrameArticulos.Controls.Add(Me.Label27)
        Me.FrameArticulos.Controls.Add(Me.txtTotalTicket)
        Me.FrameArticulos.Controls.Add(Me.Label26)
        Me.FrameArticulos.Controls.Add(Me.imgTicket)
        Me.FrameArticulos.Controls.Add(Me.BtnImportarTicket)
        Me.FrameArticulos.Controls.Add(Me.Label7)
        Me.FrameArticulos.Controls.Add(Me.TxtComprobanteTicket)
        Me.FrameArticulos.Controls.Add(Me.txtPedida)
        Me.FrameArticulos.Controls.Add(Me.txtCantidad)
        Me.FrameArticulos.Controls.Add(Me.lblCantidadLts)
        Me.FrameArticulos.Controls.Add(Me.txtDisponible)
        Me.FrameArticulos.Controls.Add(Me.TxtExistencia)
        Me.FrameArticulos.Controls.Add(Me.Label9)
        Me.FrameArticulos.Controls.Add(Me.cmdAgregarDet)
        Me.FrameArticulos.Controls.Add(Me.cmdQuitarDet)
        Me.FrameArticulos.Controls.Add(Me.Label35)
        Me.FrameArticulos.Controls.Add(Me.Label11)
        Me.FrameArticulos.Controls.Add(Me.Label13)
        Me.FrameArticulos.Controls.Add(Me.TxtNombreArticulo)
        Me.FrameArticulos.Controls.Add(Me.BtnBuscarArticulo)
        Me.FrameArticulos.Controls.Add(Me.TxtCodigoArticulo)
        Me.FrameArticulos.Controls.Add(Me.txtCostoMax)
        Me.FrameArticulos.Controls.Add(Me.txtCostoMin)
        Me.FrameArticulos.Location = New System.Drawing.Point(-1, 7)
        Me.FrameArticulos.Margin = New System.Windows.Forms.Padding(4)
        Me.FrameArticulos.Name = "FrameArticulos"
        Me.FrameArticulos.Padding = New System.Windows.Forms.Padding(4)
        Me.FrameArticulos.Size = New System.Drawing.Size(657, 312)
        Me.FrameArticulos.TabIndex = 644
        Me.FrameArticulos.TabStop = False
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label30.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label30.Location = New System.Drawing.Point(24, 128)
        Me.Label30.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label30.Name = "Label30"
        Me.Label30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label30.Size = New System.Drawing.Size(102, 21)
        Me.Label30.TabIndex = 664
        Me.Label30.Text = "Fecha Carga"
        '
        'dtFechaCarga
        '
        Me.dtFechaCarga.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtFechaCarga.Location = New System.Drawing.Point(28, 152)
        Me.dtFechaCarga.Name = "dtFechaCarga"
        Me.dtFechaCarga.Size = New System.Drawing.Size(129, 22)
        Me.dtFechaCarga.TabIndex = 663
        '
        'PanelImpuestos
        '
        Me.PanelImpuestos.Controls.Add(Me.CboTasaImpArtR)
        Me.PanelImpuestos.Controls.Add(Me.Label8)
        Me.PanelImpuestos.Controls.Add(Me.CboTasaImpArt)
        Me.PanelImpuestos.Controls.Add(Me.Label72)
        Me.PanelImpuestos.Location = New System.Drawing.Point(386, 78)
        Me.PanelImpuestos.Name = "PanelImpuestos"
        Me.PanelImpuestos.Size = New System.Drawing.Size(251, 69)
        Me.PanelImpuestos.TabIndex = 662
        Me.PanelImpuestos.Visible = False
        '
        'CboTasaImpArtR
        '
        Me.CboTasaImpArtR.BackColor = System.Drawing.Color.MistyRose
        Me.CboTasaImpArtR.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboTasaImpArtR.FormattingEnabled = True
        Me.CboTasaImpArtR.Location = New System.Drawing.Point(130, 37)
        Me.CboTasaImpArtR.Margin = New System.Windows.Forms.Padding(4)
        Me.CboTasaImpArtR.MaxLength = 4
        Me.CboTasaImpArtR.Name = "CboTasaImpArtR"
        Me.CboTasaImpArtR.Size = New System.Drawing.Size(85, 25)
        Me.CboTasaImpArtR.TabIndex = 645
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label8.ForeColor = System.Drawing.Color.Tomato
        Me.Label8.Location = New System.Drawing.Point(126, 12)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(89, 17)
        Me.Label8.TabIndex = 644
        Me.Label8.Text = "♦Retenciones"
        '
        'CboTasaImpArt
        '
        Me.CboTasaImpArt.BackColor = System.Drawing.Color.LightCyan
        Me.CboTasaImpArt.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboTasaImpArt.FormattingEnabled = True
        Me.CboTasaImpArt.Location = New System.Drawing.Point(14, 37)
        Me.CboTasaImpArt.Margin = New System.Windows.Forms.Padding(4)
        Me.CboTasaImpArt.MaxLength = 4
        Me.CboTasaImpArt.Name = "CboTasaImpArt"
        Me.CboTasaImpArt.Size = New System.Drawing.Size(85, 25)
        Me.CboTasaImpArt.TabIndex = 643
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.BackColor = System.Drawing.Color.Transparent
        Me.Label72.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label72.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label72.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label72.Location = New System.Drawing.Point(11, 11)
        Me.Label72.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label72.Name = "Label72"
        Me.Label72.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label72.Size = New System.Drawing.Size(79, 17)
        Me.Label72.TabIndex = 642
        Me.Label72.Text = "♦Impuestos"
        '
        'PanelimpTot
        '
        Me.PanelimpTot.Controls.Add(Me.TxtRetencion)
        Me.PanelimpTot.Controls.Add(Me.Label25)
        Me.PanelimpTot.Controls.Add(Me.TxtIva)
        Me.PanelimpTot.Controls.Add(Me.Label24)
        Me.PanelimpTot.Controls.Add(Me.txtImporte)
        Me.PanelimpTot.Controls.Add(Me.Label36)
        Me.PanelimpTot.Location = New System.Drawing.Point(386, 153)
        Me.PanelimpTot.Name = "PanelimpTot"
        Me.PanelimpTot.Size = New System.Drawing.Size(251, 111)
        Me.PanelimpTot.TabIndex = 661
        Me.PanelimpTot.Visible = False
        '
        'TxtRetencion
        '
        Me.TxtRetencion.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TxtRetencion.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRetencion.Location = New System.Drawing.Point(115, 79)
        Me.TxtRetencion.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtRetencion.Name = "TxtRetencion"
        Me.TxtRetencion.Size = New System.Drawing.Size(128, 24)
        Me.TxtRetencion.TabIndex = 662
        Me.TxtRetencion.TabStop = False
        Me.TxtRetencion.Text = "0"
        Me.TxtRetencion.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label25.Location = New System.Drawing.Point(13, 80)
        Me.Label25.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label25.Size = New System.Drawing.Size(84, 21)
        Me.Label25.TabIndex = 661
        Me.Label25.Text = "Retencion"
        '
        'TxtIva
        '
        Me.TxtIva.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TxtIva.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtIva.Location = New System.Drawing.Point(115, 47)
        Me.TxtIva.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtIva.Name = "TxtIva"
        Me.TxtIva.Size = New System.Drawing.Size(129, 24)
        Me.TxtIva.TabIndex = 660
        Me.TxtIva.TabStop = False
        Me.TxtIva.Text = "0"
        Me.TxtIva.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label24.Location = New System.Drawing.Point(14, 48)
        Me.Label24.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(37, 21)
        Me.Label24.TabIndex = 659
        Me.Label24.Text = "IVA"
        '
        'txtImporte
        '
        Me.txtImporte.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtImporte.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtImporte.Location = New System.Drawing.Point(115, 7)
        Me.txtImporte.Margin = New System.Windows.Forms.Padding(4)
        Me.txtImporte.Name = "txtImporte"
        Me.txtImporte.Size = New System.Drawing.Size(128, 24)
        Me.txtImporte.TabIndex = 658
        Me.txtImporte.TabStop = False
        Me.txtImporte.Text = "0"
        Me.txtImporte.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label36.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label36.Location = New System.Drawing.Point(13, 8)
        Me.Label36.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label36.Name = "Label36"
        Me.Label36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label36.Size = New System.Drawing.Size(75, 21)
        Me.Label36.TabIndex = 657
        Me.Label36.Text = "SubTotal"
        '
        'TxtFolioTicket
        '
        Me.TxtFolioTicket.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TxtFolioTicket.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtFolioTicket.Location = New System.Drawing.Point(237, 107)
        Me.TxtFolioTicket.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtFolioTicket.Name = "TxtFolioTicket"
        Me.TxtFolioTicket.Size = New System.Drawing.Size(128, 24)
        Me.TxtFolioTicket.TabIndex = 660
        Me.TxtFolioTicket.TabStop = False
        Me.TxtFolioTicket.Text = "0"
        Me.TxtFolioTicket.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label27.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label27.Location = New System.Drawing.Point(167, 106)
        Me.Label27.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label27.Size = New System.Drawing.Size(45, 21)
        Me.Label27.TabIndex = 659
        Me.Label27.Text = "Folio"
        '
        'txtTotalTicket
        '
        Me.txtTotalTicket.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtTotalTicket.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalTicket.Location = New System.Drawing.Point(237, 145)
        Me.txtTotalTicket.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTotalTicket.Name = "txtTotalTicket"
        Me.txtTotalTicket.Size = New System.Drawing.Size(129, 24)
        Me.txtTotalTicket.TabIndex = 658
        Me.txtTotalTicket.TabStop = False
        Me.txtTotalTicket.Text = "0"
        Me.txtTotalTicket.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label26.Location = New System.Drawing.Point(164, 148)
        Me.Label26.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label26.Size = New System.Drawing.Size(48, 21)
        Me.Label26.TabIndex = 657
        Me.Label26.Text = "Total"
        '
        'imgTicket
        '
        Me.imgTicket.Location = New System.Drawing.Point(404, 271)
        Me.imgTicket.Name = "imgTicket"
        Me.imgTicket.Size = New System.Drawing.Size(27, 16)
        Me.imgTicket.TabIndex = 652
        Me.imgTicket.TabStop = False
        Me.imgTicket.Visible = False
        '
        'BtnImportarTicket
        '
        Me.BtnImportarTicket.BackColor = System.Drawing.Color.LightGreen
        Me.BtnImportarTicket.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.BtnImportarTicket.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BtnImportarTicket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnImportarTicket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnImportarTicket.ForeColor = System.Drawing.Color.Black
        Me.BtnImportarTicket.Image = CType(resources.GetObject("BtnImportarTicket.Image"), System.Drawing.Image)
        Me.BtnImportarTicket.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnImportarTicket.Location = New System.Drawing.Point(22, 271)
        Me.BtnImportarTicket.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnImportarTicket.Name = "BtnImportarTicket"
        Me.BtnImportarTicket.Size = New System.Drawing.Size(149, 30)
        Me.BtnImportarTicket.TabIndex = 651
        Me.BtnImportarTicket.Text = "Importar Ticket"
        Me.BtnImportarTicket.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnImportarTicket.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(18, 178)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(105, 20)
        Me.Label7.TabIndex = 650
        Me.Label7.Text = "Ruta Archivo"
        '
        'TxtComprobanteTicket
        '
        Me.TxtComprobanteTicket.Enabled = False
        Me.TxtComprobanteTicket.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtComprobanteTicket.Location = New System.Drawing.Point(17, 201)
        Me.TxtComprobanteTicket.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtComprobanteTicket.Multiline = True
        Me.TxtComprobanteTicket.Name = "TxtComprobanteTicket"
        Me.TxtComprobanteTicket.Size = New System.Drawing.Size(362, 61)
        Me.TxtComprobanteTicket.TabIndex = 647
        '
        'txtPedida
        '
        Me.txtPedida.Enabled = False
        Me.txtPedida.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPedida.Location = New System.Drawing.Point(342, 24)
        Me.txtPedida.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPedida.Name = "txtPedida"
        Me.txtPedida.Size = New System.Drawing.Size(75, 24)
        Me.txtPedida.TabIndex = 588
        Me.txtPedida.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCantidad
        '
        Me.txtCantidad.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtCantidad.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCantidad.Location = New System.Drawing.Point(21, 99)
        Me.txtCantidad.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCantidad.Name = "txtCantidad"
        Me.txtCantidad.Size = New System.Drawing.Size(130, 24)
        Me.txtCantidad.TabIndex = 578
        Me.txtCantidad.TabStop = False
        Me.txtCantidad.Text = "0"
        Me.txtCantidad.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCantidadLts
        '
        Me.lblCantidadLts.AutoSize = True
        Me.lblCantidadLts.BackColor = System.Drawing.Color.Transparent
        Me.lblCantidadLts.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCantidadLts.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCantidadLts.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCantidadLts.Location = New System.Drawing.Point(22, 75)
        Me.lblCantidadLts.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCantidadLts.Name = "lblCantidadLts"
        Me.lblCantidadLts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCantidadLts.Size = New System.Drawing.Size(75, 21)
        Me.lblCantidadLts.TabIndex = 577
        Me.lblCantidadLts.Text = "Cantidad"
        '
        'txtDisponible
        '
        Me.txtDisponible.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDisponible.Location = New System.Drawing.Point(422, 24)
        Me.txtDisponible.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDisponible.Name = "txtDisponible"
        Me.txtDisponible.ReadOnly = True
        Me.txtDisponible.Size = New System.Drawing.Size(75, 24)
        Me.txtDisponible.TabIndex = 589
        Me.txtDisponible.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtExistencia
        '
        Me.TxtExistencia.Enabled = False
        Me.TxtExistencia.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtExistencia.Location = New System.Drawing.Point(263, 23)
        Me.TxtExistencia.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtExistencia.Name = "TxtExistencia"
        Me.TxtExistencia.Size = New System.Drawing.Size(75, 24)
        Me.TxtExistencia.TabIndex = 587
        Me.TxtExistencia.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(345, 3)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(66, 17)
        Me.Label9.TabIndex = 592
        Me.Label9.Text = "Pedidos"
        '
        'cmdAgregarDet
        '
        Me.cmdAgregarDet.BackColor = System.Drawing.Color.LightGreen
        Me.cmdAgregarDet.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAgregarDet.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdAgregarDet.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAgregarDet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAgregarDet.ForeColor = System.Drawing.Color.Black
        Me.cmdAgregarDet.Image = CType(resources.GetObject("cmdAgregarDet.Image"), System.Drawing.Image)
        Me.cmdAgregarDet.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAgregarDet.Location = New System.Drawing.Point(190, 271)
        Me.cmdAgregarDet.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdAgregarDet.Name = "cmdAgregarDet"
        Me.cmdAgregarDet.Size = New System.Drawing.Size(95, 30)
        Me.cmdAgregarDet.TabIndex = 551
        Me.cmdAgregarDet.Text = "Agregar"
        Me.cmdAgregarDet.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAgregarDet.UseVisualStyleBackColor = False
        '
        'cmdQuitarDet
        '
        Me.cmdQuitarDet.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdQuitarDet.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdQuitarDet.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdQuitarDet.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdQuitarDet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdQuitarDet.Image = CType(resources.GetObject("cmdQuitarDet.Image"), System.Drawing.Image)
        Me.cmdQuitarDet.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdQuitarDet.Location = New System.Drawing.Point(295, 271)
        Me.cmdQuitarDet.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdQuitarDet.Name = "cmdQuitarDet"
        Me.cmdQuitarDet.Size = New System.Drawing.Size(95, 30)
        Me.cmdQuitarDet.TabIndex = 552
        Me.cmdQuitarDet.Text = "Eliminar"
        Me.cmdQuitarDet.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdQuitarDet.UseVisualStyleBackColor = False
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label35.Location = New System.Drawing.Point(421, 4)
        Me.Label35.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label35.Name = "Label35"
        Me.Label35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label35.Size = New System.Drawing.Size(84, 17)
        Me.Label35.TabIndex = 591
        Me.Label35.Text = "Disponible"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(263, 3)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(91, 17)
        Me.Label11.TabIndex = 590
        Me.Label11.Text = "Existencia :"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(9, 2)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(231, 17)
        Me.Label13.TabIndex = 554
        Me.Label13.Text = " Articulo :"
        '
        'TxtNombreArticulo
        '
        Me.TxtNombreArticulo.Enabled = False
        Me.TxtNombreArticulo.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNombreArticulo.Location = New System.Drawing.Point(15, 49)
        Me.TxtNombreArticulo.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtNombreArticulo.Multiline = True
        Me.TxtNombreArticulo.Name = "TxtNombreArticulo"
        Me.TxtNombreArticulo.Size = New System.Drawing.Size(569, 22)
        Me.TxtNombreArticulo.TabIndex = 542
        '
        'BtnBuscarArticulo
        '
        Me.BtnBuscarArticulo.BackColor = System.Drawing.Color.White
        Me.BtnBuscarArticulo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.BtnBuscarArticulo.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BtnBuscarArticulo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnBuscarArticulo.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnBuscarArticulo.ForeColor = System.Drawing.Color.Black
        Me.BtnBuscarArticulo.Image = CType(resources.GetObject("BtnBuscarArticulo.Image"), System.Drawing.Image)
        Me.BtnBuscarArticulo.Location = New System.Drawing.Point(204, 21)
        Me.BtnBuscarArticulo.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnBuscarArticulo.Name = "BtnBuscarArticulo"
        Me.BtnBuscarArticulo.Size = New System.Drawing.Size(36, 26)
        Me.BtnBuscarArticulo.TabIndex = 542
        Me.BtnBuscarArticulo.Text = " Articulo (Enter)"
        Me.BtnBuscarArticulo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnBuscarArticulo.UseVisualStyleBackColor = False
        '
        'TxtCodigoArticulo
        '
        Me.TxtCodigoArticulo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TxtCodigoArticulo.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCodigoArticulo.Location = New System.Drawing.Point(12, 21)
        Me.TxtCodigoArticulo.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtCodigoArticulo.Name = "TxtCodigoArticulo"
        Me.TxtCodigoArticulo.Size = New System.Drawing.Size(189, 24)
        Me.TxtCodigoArticulo.TabIndex = 541
        Me.TxtCodigoArticulo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCostoMax
        '
        Me.txtCostoMax.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCostoMax.Enabled = False
        Me.txtCostoMax.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCostoMax.Location = New System.Drawing.Point(15, 18)
        Me.txtCostoMax.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCostoMax.Name = "txtCostoMax"
        Me.txtCostoMax.Size = New System.Drawing.Size(119, 24)
        Me.txtCostoMax.TabIndex = 594
        Me.txtCostoMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCostoMax.Visible = False
        '
        'txtCostoMin
        '
        Me.txtCostoMin.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCostoMin.Enabled = False
        Me.txtCostoMin.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCostoMin.Location = New System.Drawing.Point(93, 41)
        Me.txtCostoMin.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCostoMin.Name = "txtCostoMin"
        Me.txtCostoMin.Size = New System.Drawing.Size(119, 24)
        Me.txtCostoMin.TabIndex = 595
        Me.txtCostoMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCostoMin.Visible = False
        '
        'PanelTotales
        '
        Me.PanelTotales.Controls.Add(Me.TxtTotal)
        Me.PanelTotales.Controls.Add(Me.Label29)
        Me.PanelTotales.Controls.Add(Me.txtRetenciones)
        Me.PanelTotales.Controls.Add(Me.TxtRenglones)
        Me.PanelTotales.Controls.Add(Me.Label15)
        Me.PanelTotales.Controls.Add(Me.Label14)
        Me.PanelTotales.Controls.Add(Me.Label19)
        Me.PanelTotales.Controls.Add(Me.TxtSubtotal)
        Me.PanelTotales.Controls.Add(Me.txtImpuestos)
        Me.PanelTotales.Controls.Add(Me.Label28)
        Me.PanelTotales.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTotales.Location = New System.Drawing.Point(4, 19)
        Me.PanelTotales.Name = "PanelTotales"
        Me.PanelTotales.Size = New System.Drawing.Size(676, 50)
        Me.PanelTotales.TabIndex = 373
        '
        'TxtTotal
        '
        Me.TxtTotal.BackColor = System.Drawing.Color.White
        Me.TxtTotal.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtTotal.Enabled = False
        Me.TxtTotal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTotal.Location = New System.Drawing.Point(493, 20)
        Me.TxtTotal.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtTotal.Name = "TxtTotal"
        Me.TxtTotal.Size = New System.Drawing.Size(120, 17)
        Me.TxtTotal.TabIndex = 54
        Me.TxtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(27, 2)
        Me.Label29.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(71, 17)
        Me.Label29.TabIndex = 365
        Me.Label29.Text = "Renglones"
        '
        'txtRetenciones
        '
        Me.txtRetenciones.BackColor = System.Drawing.Color.White
        Me.txtRetenciones.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRetenciones.Enabled = False
        Me.txtRetenciones.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRetenciones.Location = New System.Drawing.Point(365, 21)
        Me.txtRetenciones.Margin = New System.Windows.Forms.Padding(4)
        Me.txtRetenciones.Name = "txtRetenciones"
        Me.txtRetenciones.Size = New System.Drawing.Size(120, 17)
        Me.txtRetenciones.TabIndex = 372
        Me.txtRetenciones.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtRenglones
        '
        Me.TxtRenglones.BackColor = System.Drawing.Color.White
        Me.TxtRenglones.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtRenglones.Enabled = False
        Me.TxtRenglones.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRenglones.Location = New System.Drawing.Point(31, 21)
        Me.TxtRenglones.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtRenglones.Name = "TxtRenglones"
        Me.TxtRenglones.Size = New System.Drawing.Size(73, 17)
        Me.TxtRenglones.TabIndex = 50
        Me.TxtRenglones.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(532, 2)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(38, 17)
        Me.Label15.TabIndex = 371
        Me.Label15.Text = "Total"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(380, 2)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(82, 17)
        Me.Label14.TabIndex = 370
        Me.Label14.Text = "Retenciones"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(259, 2)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(72, 17)
        Me.Label19.TabIndex = 367
        Me.Label19.Text = "Impuestos"
        '
        'TxtSubtotal
        '
        Me.TxtSubtotal.BackColor = System.Drawing.Color.White
        Me.TxtSubtotal.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtSubtotal.Enabled = False
        Me.TxtSubtotal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.TxtSubtotal.Location = New System.Drawing.Point(112, 21)
        Me.TxtSubtotal.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtSubtotal.Name = "TxtSubtotal"
        Me.TxtSubtotal.Size = New System.Drawing.Size(120, 17)
        Me.TxtSubtotal.TabIndex = 52
        Me.TxtSubtotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtImpuestos
        '
        Me.txtImpuestos.BackColor = System.Drawing.Color.White
        Me.txtImpuestos.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtImpuestos.Enabled = False
        Me.txtImpuestos.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtImpuestos.Location = New System.Drawing.Point(240, 21)
        Me.txtImpuestos.Margin = New System.Windows.Forms.Padding(4)
        Me.txtImpuestos.Name = "txtImpuestos"
        Me.txtImpuestos.Size = New System.Drawing.Size(120, 17)
        Me.txtImpuestos.TabIndex = 369
        Me.txtImpuestos.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(132, 2)
        Me.Label28.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(59, 17)
        Me.Label28.TabIndex = 366
        Me.Label28.Text = "Subtotal"
        '
        'gbdatosPedido
        '
        Me.gbdatosPedido.Controls.Add(Me.PanelPedido)
        Me.gbdatosPedido.Location = New System.Drawing.Point(12, 3)
        Me.gbdatosPedido.Name = "gbdatosPedido"
        Me.gbdatosPedido.Size = New System.Drawing.Size(671, 426)
        Me.gbdatosPedido.TabIndex = 630
        Me.gbdatosPedido.TabStop = False
        '
        'PanelPedido
        '
        Me.PanelPedido.Controls.Add(Me.chkPrestamo)
        Me.PanelPedido.Controls.Add(Me.cmbPrestamo)
        Me.PanelPedido.Controls.Add(Me.Label31)
        Me.PanelPedido.Controls.Add(Me.txtOdometroAnterior)
        Me.PanelPedido.Controls.Add(Me.Label12)
        Me.PanelPedido.Controls.Add(Me.Label17)
        Me.PanelPedido.Controls.Add(Me.txtCantReal)
        Me.PanelPedido.Controls.Add(Me.DpFecha)
        Me.PanelPedido.Controls.Add(Me.Label4)
        Me.PanelPedido.Controls.Add(Me.txtVehiculoOdometro)
        Me.PanelPedido.Controls.Add(Me.Label23)
        Me.PanelPedido.Controls.Add(Me.Label20)
        Me.PanelPedido.Controls.Add(Me.cmbCombustibleProveedor)
        Me.PanelPedido.Controls.Add(Me.txtCantSolicitada)
        Me.PanelPedido.Controls.Add(Me.lblCantSolicitada)
        Me.PanelPedido.Controls.Add(Me.TxtConcepto)
        Me.PanelPedido.Controls.Add(Me.Label16)
        Me.PanelPedido.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelPedido.Location = New System.Drawing.Point(3, 18)
        Me.PanelPedido.Name = "PanelPedido"
        Me.PanelPedido.Size = New System.Drawing.Size(665, 372)
        Me.PanelPedido.TabIndex = 642
        '
        'txtOdometroAnterior
        '
        Me.txtOdometroAnterior.Enabled = False
        Me.txtOdometroAnterior.Location = New System.Drawing.Point(151, 108)
        Me.txtOdometroAnterior.Name = "txtOdometroAnterior"
        Me.txtOdometroAnterior.Size = New System.Drawing.Size(285, 22)
        Me.txtOdometroAnterior.TabIndex = 656
        Me.txtOdometroAnterior.Text = "0"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(4, 110)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(125, 17)
        Me.Label12.TabIndex = 655
        Me.Label12.Text = "Odómetro Anterior"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(5, 69)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(104, 17)
        Me.Label17.TabIndex = 654
        Me.Label17.Text = "Fecha Solicitud"
        '
        'txtCantReal
        '
        Me.txtCantReal.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtCantReal.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCantReal.Location = New System.Drawing.Point(189, 303)
        Me.txtCantReal.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCantReal.Name = "txtCantReal"
        Me.txtCantReal.Size = New System.Drawing.Size(147, 24)
        Me.txtCantReal.TabIndex = 653
        Me.txtCantReal.TabStop = False
        Me.txtCantReal.Text = "0"
        Me.txtCantReal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DpFecha
        '
        Me.DpFecha.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DpFecha.Location = New System.Drawing.Point(148, 70)
        Me.DpFecha.Name = "DpFecha"
        Me.DpFecha.Size = New System.Drawing.Size(284, 22)
        Me.DpFecha.TabIndex = 651
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(190, 279)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(113, 21)
        Me.Label4.TabIndex = 652
        Me.Label4.Text = "Cantidad Real"
        '
        'txtVehiculoOdometro
        '
        Me.txtVehiculoOdometro.Location = New System.Drawing.Point(148, 147)
        Me.txtVehiculoOdometro.Name = "txtVehiculoOdometro"
        Me.txtVehiculoOdometro.Size = New System.Drawing.Size(285, 22)
        Me.txtVehiculoOdometro.TabIndex = 640
        Me.txtVehiculoOdometro.Text = "0"
        '
        'Label23
        '
        Me.Label23.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(4, 197)
        Me.Label23.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(72, 17)
        Me.Label23.TabIndex = 650
        Me.Label23.Text = "Proveedor"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(3, 149)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(71, 17)
        Me.Label20.TabIndex = 639
        Me.Label20.Text = "Odómetro"
        '
        'cmbCombustibleProveedor
        '
        Me.cmbCombustibleProveedor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCombustibleProveedor.FormattingEnabled = True
        Me.cmbCombustibleProveedor.Location = New System.Drawing.Point(145, 190)
        Me.cmbCombustibleProveedor.Name = "cmbCombustibleProveedor"
        Me.cmbCombustibleProveedor.Size = New System.Drawing.Size(451, 24)
        Me.cmbCombustibleProveedor.TabIndex = 649
        '
        'txtCantSolicitada
        '
        Me.txtCantSolicitada.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtCantSolicitada.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCantSolicitada.Location = New System.Drawing.Point(18, 303)
        Me.txtCantSolicitada.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCantSolicitada.Name = "txtCantSolicitada"
        Me.txtCantSolicitada.Size = New System.Drawing.Size(147, 24)
        Me.txtCantSolicitada.TabIndex = 648
        Me.txtCantSolicitada.TabStop = False
        Me.txtCantSolicitada.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCantSolicitada
        '
        Me.lblCantSolicitada.AutoSize = True
        Me.lblCantSolicitada.BackColor = System.Drawing.Color.Transparent
        Me.lblCantSolicitada.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCantSolicitada.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCantSolicitada.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCantSolicitada.Location = New System.Drawing.Point(19, 279)
        Me.lblCantSolicitada.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCantSolicitada.Name = "lblCantSolicitada"
        Me.lblCantSolicitada.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCantSolicitada.Size = New System.Drawing.Size(151, 21)
        Me.lblCantSolicitada.TabIndex = 647
        Me.lblCantSolicitada.Text = "Cantidad Solicitada"
        '
        'TxtConcepto
        '
        Me.TxtConcepto.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.TxtConcepto.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TxtConcepto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtConcepto.Location = New System.Drawing.Point(135, 237)
        Me.TxtConcepto.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtConcepto.Name = "TxtConcepto"
        Me.TxtConcepto.Size = New System.Drawing.Size(502, 24)
        Me.TxtConcepto.TabIndex = 642
        '
        'Label16
        '
        Me.Label16.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(16, 244)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(81, 17)
        Me.Label16.TabIndex = 646
        Me.Label16.Text = "Concepto:  "
        '
        'cmbPrestamo
        '
        Me.cmbPrestamo.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPrestamo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPrestamo.Enabled = False
        Me.cmbPrestamo.FormattingEnabled = True
        Me.cmbPrestamo.Location = New System.Drawing.Point(141, 31)
        Me.cmbPrestamo.Name = "cmbPrestamo"
        Me.cmbPrestamo.Size = New System.Drawing.Size(496, 24)
        Me.cmbPrestamo.TabIndex = 658
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(8, 33)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(91, 23)
        Me.Label31.TabIndex = 657
        Me.Label31.Text = "Prestamo"
        '
        'chkPrestamo
        '
        Me.chkPrestamo.AutoSize = True
        Me.chkPrestamo.Location = New System.Drawing.Point(10, 4)
        Me.chkPrestamo.Name = "chkPrestamo"
        Me.chkPrestamo.Size = New System.Drawing.Size(146, 21)
        Me.chkPrestamo.TabIndex = 659
        Me.chkPrestamo.Text = "Habilitar Prestamo"
        Me.chkPrestamo.UseVisualStyleBackColor = True
        '
        'FrmLibraPedidos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1532, 807)
        Me.Controls.Add(Me.PanelDetalle)
        Me.Controls.Add(Me.PanelConsulta)
        Me.Controls.Add(Me.PanelFiltro)
        Me.Name = "FrmLibraPedidos"
        Me.Text = "FrmLibraPedidos"
        Me.PanelFiltro.ResumeLayout(False)
        Me.PanelFiltro.PerformLayout()
        Me.gbModificaciones.ResumeLayout(False)
        Me.gbModificaciones.PerformLayout()
        Me.PanelConsulta.ResumeLayout(False)
        CType(Me.dgvGeneral, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelDetalle.ResumeLayout(False)
        Me.Panelgrid.ResumeLayout(False)
        CType(Me.GridArti, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpConceptos.ResumeLayout(False)
        Me.PanelInfoDetalle.ResumeLayout(False)
        Me.SSTAB.ResumeLayout(False)
        Me.TabXML.ResumeLayout(False)
        Me.TabXML.PerformLayout()
        Me.TabTicket.ResumeLayout(False)
        Me.FrameArticulos.ResumeLayout(False)
        Me.FrameArticulos.PerformLayout()
        Me.PanelImpuestos.ResumeLayout(False)
        Me.PanelImpuestos.PerformLayout()
        Me.PanelimpTot.ResumeLayout(False)
        Me.PanelimpTot.PerformLayout()
        CType(Me.imgTicket, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTotales.ResumeLayout(False)
        Me.PanelTotales.PerformLayout()
        Me.gbdatosPedido.ResumeLayout(False)
        Me.PanelPedido.ResumeLayout(False)
        Me.PanelPedido.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
