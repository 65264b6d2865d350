<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmLibraConciliaCombustible
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmLibraConciliaCombustible))
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Cbo_Id_Vehiculo = New System.Windows.Forms.ComboBox()
        Me.Txt_LtsPedidos = New System.Windows.Forms.TextBox()
        Me.Txt_TotalPedidos = New System.Windows.Forms.TextBox()
        Me.Txt_LtsPortal = New System.Windows.Forms.TextBox()
        Me.Txt_TotalPortal = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.dgvFlota = New System.Windows.Forms.DataGridView()
        Me.ColFlotaIdVehiculo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColFlotaSucursal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColFlotaDescripcion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColflotaPlacas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColFlotaConductor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColFlotaLitrostotales = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColFlotaCosto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColFlotaRendimiento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PanelBotonera = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblTotalLtsPortal = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblNumRegPortal = New System.Windows.Forms.Label()
        Me.lblTotalPortal = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblTotalLtsPedidos = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblNumRegPedidos = New System.Windows.Forms.Label()
        Me.lblTotalPedidos = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.btnconautomatica = New System.Windows.Forms.Button()
        Me.btnActivaVehiculo = New System.Windows.Forms.Button()
        Me.BtnExportarAExcel = New System.Windows.Forms.Button()
        Me.CmdSalir = New System.Windows.Forms.Button()
        Me.Cmd_Conciliar = New System.Windows.Forms.Button()
        Me.CmdRefrescar = New System.Windows.Forms.Button()
        Me.PanelTab = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.dtFechaFin = New System.Windows.Forms.DateTimePicker()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.dtFechaInicio = New System.Windows.Forms.DateTimePicker()
        Me.cmbProveedor = New System.Windows.Forms.ComboBox()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.txtFolioCon = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.chkMovconciliados = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PanelBody = New System.Windows.Forms.Panel()
        Me.GridPortal = New System.Windows.Forms.DataGridView()
        Me.Col_ConciliarC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Colfolio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Registroc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_FechaC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_ProveedorC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_NomProveedorC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_LtsC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_ImporteC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GridPedidos = New System.Windows.Forms.DataGridView()
        Me.Col_ConciliarP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColFolioTicket = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_RegistroP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_FechaP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_ProveedorP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_NomProveedorP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_LtsP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_ImporteP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dgvFlota, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelBotonera.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.PanelTab.SuspendLayout()
        Me.PanelBody.SuspendLayout()
        CType(Me.GridPortal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridPedidos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(19, 103)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(67, 17)
        Me.Label5.TabIndex = 259
        Me.Label5.Text = "Vehiculo :"
        Me.Label5.Visible = False
        '
        'Cbo_Id_Vehiculo
        '
        Me.Cbo_Id_Vehiculo.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cbo_Id_Vehiculo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Id_Vehiculo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Id_Vehiculo.FormattingEnabled = True
        Me.Cbo_Id_Vehiculo.Items.AddRange(New Object() {"TODAS"})
        Me.Cbo_Id_Vehiculo.Location = New System.Drawing.Point(109, 100)
        Me.Cbo_Id_Vehiculo.Margin = New System.Windows.Forms.Padding(4)
        Me.Cbo_Id_Vehiculo.Name = "Cbo_Id_Vehiculo"
        Me.Cbo_Id_Vehiculo.Size = New System.Drawing.Size(594, 25)
        Me.Cbo_Id_Vehiculo.TabIndex = 5
        Me.Cbo_Id_Vehiculo.Visible = False
        '
        'Txt_LtsPedidos
        '
        Me.Txt_LtsPedidos.BackColor = System.Drawing.Color.Bisque
        Me.Txt_LtsPedidos.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Txt_LtsPedidos.Location = New System.Drawing.Point(739, 23)
        Me.Txt_LtsPedidos.Margin = New System.Windows.Forms.Padding(4)
        Me.Txt_LtsPedidos.MaxLength = 0
        Me.Txt_LtsPedidos.Name = "Txt_LtsPedidos"
        Me.Txt_LtsPedidos.ReadOnly = True
        Me.Txt_LtsPedidos.Size = New System.Drawing.Size(59, 24)
        Me.Txt_LtsPedidos.TabIndex = 14
        Me.Txt_LtsPedidos.TabStop = False
        Me.Txt_LtsPedidos.Text = "0"
        Me.Txt_LtsPedidos.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Txt_TotalPedidos
        '
        Me.Txt_TotalPedidos.BackColor = System.Drawing.Color.Bisque
        Me.Txt_TotalPedidos.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Txt_TotalPedidos.Location = New System.Drawing.Point(806, 24)
        Me.Txt_TotalPedidos.Margin = New System.Windows.Forms.Padding(4)
        Me.Txt_TotalPedidos.MaxLength = 0
        Me.Txt_TotalPedidos.Name = "Txt_TotalPedidos"
        Me.Txt_TotalPedidos.ReadOnly = True
        Me.Txt_TotalPedidos.Size = New System.Drawing.Size(119, 24)
        Me.Txt_TotalPedidos.TabIndex = 15
        Me.Txt_TotalPedidos.TabStop = False
        Me.Txt_TotalPedidos.Text = "0"
        Me.Txt_TotalPedidos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_LtsPortal
        '
        Me.Txt_LtsPortal.BackColor = System.Drawing.Color.LemonChiffon
        Me.Txt_LtsPortal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Txt_LtsPortal.Location = New System.Drawing.Point(964, 22)
        Me.Txt_LtsPortal.Margin = New System.Windows.Forms.Padding(4)
        Me.Txt_LtsPortal.MaxLength = 0
        Me.Txt_LtsPortal.Name = "Txt_LtsPortal"
        Me.Txt_LtsPortal.ReadOnly = True
        Me.Txt_LtsPortal.Size = New System.Drawing.Size(59, 24)
        Me.Txt_LtsPortal.TabIndex = 16
        Me.Txt_LtsPortal.TabStop = False
        Me.Txt_LtsPortal.Text = "0"
        Me.Txt_LtsPortal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Txt_TotalPortal
        '
        Me.Txt_TotalPortal.BackColor = System.Drawing.Color.LemonChiffon
        Me.Txt_TotalPortal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Txt_TotalPortal.Location = New System.Drawing.Point(1027, 22)
        Me.Txt_TotalPortal.Margin = New System.Windows.Forms.Padding(4)
        Me.Txt_TotalPortal.MaxLength = 0
        Me.Txt_TotalPortal.Name = "Txt_TotalPortal"
        Me.Txt_TotalPortal.ReadOnly = True
        Me.Txt_TotalPortal.Size = New System.Drawing.Size(119, 24)
        Me.Txt_TotalPortal.TabIndex = 17
        Me.Txt_TotalPortal.TabStop = False
        Me.Txt_TotalPortal.Text = "0"
        Me.Txt_TotalPortal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(749, 4)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(26, 17)
        Me.Label8.TabIndex = 389
        Me.Label8.Text = "Lts"
        '
        'dgvFlota
        '
        Me.dgvFlota.AllowUserToAddRows = False
        Me.dgvFlota.AllowUserToDeleteRows = False
        Me.dgvFlota.AllowUserToResizeRows = False
        Me.dgvFlota.BackgroundColor = System.Drawing.Color.White
        Me.dgvFlota.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvFlota.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(100, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.DarkSeaGreen
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvFlota.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvFlota.ColumnHeadersHeight = 30
        Me.dgvFlota.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvFlota.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColFlotaIdVehiculo, Me.ColFlotaSucursal, Me.ColFlotaDescripcion, Me.ColflotaPlacas, Me.ColFlotaConductor, Me.ColFlotaLitrostotales, Me.ColFlotaCosto, Me.ColFlotaRendimiento})
        Me.dgvFlota.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvFlota.EnableHeadersVisualStyles = False
        Me.dgvFlota.GridColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.dgvFlota.Location = New System.Drawing.Point(0, 0)
        Me.dgvFlota.Name = "dgvFlota"
        Me.dgvFlota.ReadOnly = True
        Me.dgvFlota.RowHeadersVisible = False
        Me.dgvFlota.RowHeadersWidth = 51
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial Narrow", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.DarkSeaGreen
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.White
        Me.dgvFlota.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvFlota.RowTemplate.Height = 24
        Me.dgvFlota.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvFlota.Size = New System.Drawing.Size(1358, 634)
        Me.dgvFlota.TabIndex = 48
        '
        'ColFlotaIdVehiculo
        '
        Me.ColFlotaIdVehiculo.HeaderText = "id_Vehiculo"
        Me.ColFlotaIdVehiculo.MinimumWidth = 6
        Me.ColFlotaIdVehiculo.Name = "ColFlotaIdVehiculo"
        Me.ColFlotaIdVehiculo.ReadOnly = True
        Me.ColFlotaIdVehiculo.Width = 125
        '
        'ColFlotaSucursal
        '
        Me.ColFlotaSucursal.HeaderText = "Sucursal"
        Me.ColFlotaSucursal.MinimumWidth = 6
        Me.ColFlotaSucursal.Name = "ColFlotaSucursal"
        Me.ColFlotaSucursal.ReadOnly = True
        Me.ColFlotaSucursal.Width = 135
        '
        'ColFlotaDescripcion
        '
        Me.ColFlotaDescripcion.HeaderText = "Descripcion"
        Me.ColFlotaDescripcion.MinimumWidth = 6
        Me.ColFlotaDescripcion.Name = "ColFlotaDescripcion"
        Me.ColFlotaDescripcion.ReadOnly = True
        Me.ColFlotaDescripcion.Width = 400
        '
        'ColflotaPlacas
        '
        Me.ColflotaPlacas.HeaderText = "Placas"
        Me.ColflotaPlacas.MinimumWidth = 6
        Me.ColflotaPlacas.Name = "ColflotaPlacas"
        Me.ColflotaPlacas.ReadOnly = True
        Me.ColflotaPlacas.Width = 200
        '
        'ColFlotaConductor
        '
        Me.ColFlotaConductor.HeaderText = "Conductor"
        Me.ColFlotaConductor.MinimumWidth = 6
        Me.ColFlotaConductor.Name = "ColFlotaConductor"
        Me.ColFlotaConductor.ReadOnly = True
        Me.ColFlotaConductor.Width = 250
        '
        'ColFlotaLitrostotales
        '
        Me.ColFlotaLitrostotales.HeaderText = "Litros Totales"
        Me.ColFlotaLitrostotales.MinimumWidth = 6
        Me.ColFlotaLitrostotales.Name = "ColFlotaLitrostotales"
        Me.ColFlotaLitrostotales.ReadOnly = True
        Me.ColFlotaLitrostotales.Width = 150
        '
        'ColFlotaCosto
        '
        Me.ColFlotaCosto.HeaderText = "Costo Combustible"
        Me.ColFlotaCosto.MinimumWidth = 6
        Me.ColFlotaCosto.Name = "ColFlotaCosto"
        Me.ColFlotaCosto.ReadOnly = True
        Me.ColFlotaCosto.Width = 200
        '
        'ColFlotaRendimiento
        '
        Me.ColFlotaRendimiento.HeaderText = "Rendimiento"
        Me.ColFlotaRendimiento.MinimumWidth = 6
        Me.ColFlotaRendimiento.Name = "ColFlotaRendimiento"
        Me.ColFlotaRendimiento.ReadOnly = True
        Me.ColFlotaRendimiento.Width = 150
        '
        'PanelBotonera
        '
        Me.PanelBotonera.Controls.Add(Me.Panel1)
        Me.PanelBotonera.Controls.Add(Me.Panel4)
        Me.PanelBotonera.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelBotonera.Location = New System.Drawing.Point(0, 0)
        Me.PanelBotonera.Name = "PanelBotonera"
        Me.PanelBotonera.Size = New System.Drawing.Size(1358, 93)
        Me.PanelBotonera.TabIndex = 49
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(948, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(448, 93)
        Me.Panel1.TabIndex = 44
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.lblTotalLtsPortal)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.lblNumRegPortal)
        Me.Panel2.Controls.Add(Me.lblTotalPortal)
        Me.Panel2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel2.Location = New System.Drawing.Point(227, 16)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(215, 66)
        Me.Panel2.TabIndex = 19
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(114, Byte), Integer), CType(CType(28, Byte), Integer), CType(CType(67, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(69, 4)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(49, 17)
        Me.Label12.TabIndex = 17
        Me.Label12.Text = "Litros"
        '
        'lblTotalLtsPortal
        '
        Me.lblTotalLtsPortal.AutoSize = True
        Me.lblTotalLtsPortal.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalLtsPortal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(114, Byte), Integer), CType(CType(28, Byte), Integer), CType(CType(67, Byte), Integer))
        Me.lblTotalLtsPortal.Location = New System.Drawing.Point(77, 24)
        Me.lblTotalLtsPortal.Name = "lblTotalLtsPortal"
        Me.lblTotalLtsPortal.Size = New System.Drawing.Size(40, 17)
        Me.lblTotalLtsPortal.TabIndex = 16
        Me.lblTotalLtsPortal.Text = "0.00"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(114, Byte), Integer), CType(CType(28, Byte), Integer), CType(CType(67, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(150, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 17)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Total  $"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(3, 2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(41, 34)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 14
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(114, Byte), Integer), CType(CType(28, Byte), Integer), CType(CType(67, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(4, 46)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 17)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Ren"
        '
        'lblNumRegPortal
        '
        Me.lblNumRegPortal.AutoSize = True
        Me.lblNumRegPortal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumRegPortal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(114, Byte), Integer), CType(CType(28, Byte), Integer), CType(CType(67, Byte), Integer))
        Me.lblNumRegPortal.Location = New System.Drawing.Point(55, 46)
        Me.lblNumRegPortal.Name = "lblNumRegPortal"
        Me.lblNumRegPortal.Size = New System.Drawing.Size(35, 18)
        Me.lblNumRegPortal.TabIndex = 1
        Me.lblNumRegPortal.Text = "000"
        '
        'lblTotalPortal
        '
        Me.lblTotalPortal.AutoSize = True
        Me.lblTotalPortal.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalPortal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(114, Byte), Integer), CType(CType(28, Byte), Integer), CType(CType(67, Byte), Integer))
        Me.lblTotalPortal.Location = New System.Drawing.Point(173, 25)
        Me.lblTotalPortal.Name = "lblTotalPortal"
        Me.lblTotalPortal.Size = New System.Drawing.Size(40, 17)
        Me.lblTotalPortal.TabIndex = 0
        Me.lblTotalPortal.Text = "0.00"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.Panel3.Controls.Add(Me.lblTotalLtsPedidos)
        Me.Panel3.Controls.Add(Me.Label10)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.PictureBox2)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.lblNumRegPedidos)
        Me.Panel3.Controls.Add(Me.lblTotalPedidos)
        Me.Panel3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel3.Location = New System.Drawing.Point(6, 16)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(215, 66)
        Me.Panel3.TabIndex = 18
        '
        'lblTotalLtsPedidos
        '
        Me.lblTotalLtsPedidos.AutoSize = True
        Me.lblTotalLtsPedidos.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalLtsPedidos.ForeColor = System.Drawing.Color.FromArgb(CType(CType(162, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(4, Byte), Integer))
        Me.lblTotalLtsPedidos.Location = New System.Drawing.Point(72, 25)
        Me.lblTotalLtsPedidos.Name = "lblTotalLtsPedidos"
        Me.lblTotalLtsPedidos.Size = New System.Drawing.Size(40, 17)
        Me.lblTotalLtsPedidos.TabIndex = 16
        Me.lblTotalLtsPedidos.Text = "0.00"
        Me.lblTotalLtsPedidos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(162, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(4, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(64, 5)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(49, 17)
        Me.Label10.TabIndex = 15
        Me.Label10.Text = "Litros"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(162, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(4, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(149, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 17)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Total  $"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(3, 2)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(41, 34)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 13
        Me.PictureBox2.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(162, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(4, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(4, 44)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(37, 17)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Ren"
        '
        'lblNumRegPedidos
        '
        Me.lblNumRegPedidos.AutoSize = True
        Me.lblNumRegPedidos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumRegPedidos.ForeColor = System.Drawing.Color.FromArgb(CType(CType(162, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(4, Byte), Integer))
        Me.lblNumRegPedidos.Location = New System.Drawing.Point(45, 43)
        Me.lblNumRegPedidos.Name = "lblNumRegPedidos"
        Me.lblNumRegPedidos.Size = New System.Drawing.Size(35, 18)
        Me.lblNumRegPedidos.TabIndex = 1
        Me.lblNumRegPedidos.Text = "000"
        '
        'lblTotalPedidos
        '
        Me.lblTotalPedidos.AutoSize = True
        Me.lblTotalPedidos.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalPedidos.ForeColor = System.Drawing.Color.FromArgb(CType(CType(162, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(4, Byte), Integer))
        Me.lblTotalPedidos.Location = New System.Drawing.Point(171, 25)
        Me.lblTotalPedidos.Name = "lblTotalPedidos"
        Me.lblTotalPedidos.Size = New System.Drawing.Size(40, 17)
        Me.lblTotalPedidos.TabIndex = 0
        Me.lblTotalPedidos.Text = "0.00"
        Me.lblTotalPedidos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.btnconautomatica)
        Me.Panel4.Controls.Add(Me.btnActivaVehiculo)
        Me.Panel4.Controls.Add(Me.BtnExportarAExcel)
        Me.Panel4.Controls.Add(Me.CmdSalir)
        Me.Panel4.Controls.Add(Me.Cmd_Conciliar)
        Me.Panel4.Controls.Add(Me.CmdRefrescar)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(948, 93)
        Me.Panel4.TabIndex = 42
        '
        'btnconautomatica
        '
        Me.btnconautomatica.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.btnconautomatica.FlatAppearance.BorderSize = 0
        Me.btnconautomatica.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnconautomatica.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnconautomatica.ForeColor = System.Drawing.Color.White
        Me.btnconautomatica.Location = New System.Drawing.Point(697, 43)
        Me.btnconautomatica.Name = "btnconautomatica"
        Me.btnconautomatica.Size = New System.Drawing.Size(245, 37)
        Me.btnconautomatica.TabIndex = 43
        Me.btnconautomatica.Text = "Conciliacion automatica"
        Me.btnconautomatica.UseVisualStyleBackColor = False
        '
        'btnActivaVehiculo
        '
        Me.btnActivaVehiculo.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.btnActivaVehiculo.FlatAppearance.BorderSize = 0
        Me.btnActivaVehiculo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnActivaVehiculo.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnActivaVehiculo.ForeColor = System.Drawing.Color.White
        Me.btnActivaVehiculo.Location = New System.Drawing.Point(116, 42)
        Me.btnActivaVehiculo.Name = "btnActivaVehiculo"
        Me.btnActivaVehiculo.Size = New System.Drawing.Size(177, 37)
        Me.btnActivaVehiculo.TabIndex = 42
        Me.btnActivaVehiculo.Text = "Seleccionar Vehiculo"
        Me.btnActivaVehiculo.UseVisualStyleBackColor = False
        '
        'BtnExportarAExcel
        '
        Me.BtnExportarAExcel.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.BtnExportarAExcel.Enabled = False
        Me.BtnExportarAExcel.FlatAppearance.BorderSize = 0
        Me.BtnExportarAExcel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnExportarAExcel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnExportarAExcel.ForeColor = System.Drawing.Color.White
        Me.BtnExportarAExcel.Location = New System.Drawing.Point(299, 42)
        Me.BtnExportarAExcel.Name = "BtnExportarAExcel"
        Me.BtnExportarAExcel.Size = New System.Drawing.Size(98, 37)
        Me.BtnExportarAExcel.TabIndex = 41
        Me.BtnExportarAExcel.Text = "Exportar"
        Me.BtnExportarAExcel.UseVisualStyleBackColor = False
        '
        'CmdSalir
        '
        Me.CmdSalir.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.CmdSalir.FlatAppearance.BorderSize = 0
        Me.CmdSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdSalir.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdSalir.ForeColor = System.Drawing.Color.White
        Me.CmdSalir.Location = New System.Drawing.Point(403, 43)
        Me.CmdSalir.Name = "CmdSalir"
        Me.CmdSalir.Size = New System.Drawing.Size(98, 37)
        Me.CmdSalir.TabIndex = 38
        Me.CmdSalir.Text = "Salir"
        Me.CmdSalir.UseVisualStyleBackColor = False
        '
        'Cmd_Conciliar
        '
        Me.Cmd_Conciliar.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.Cmd_Conciliar.FlatAppearance.BorderSize = 0
        Me.Cmd_Conciliar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Conciliar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Conciliar.ForeColor = System.Drawing.Color.White
        Me.Cmd_Conciliar.Location = New System.Drawing.Point(507, 42)
        Me.Cmd_Conciliar.Name = "Cmd_Conciliar"
        Me.Cmd_Conciliar.Size = New System.Drawing.Size(184, 37)
        Me.Cmd_Conciliar.TabIndex = 39
        Me.Cmd_Conciliar.Text = "Conciliar"
        Me.Cmd_Conciliar.UseVisualStyleBackColor = False
        '
        'CmdRefrescar
        '
        Me.CmdRefrescar.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.CmdRefrescar.FlatAppearance.BorderSize = 0
        Me.CmdRefrescar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdRefrescar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdRefrescar.ForeColor = System.Drawing.Color.White
        Me.CmdRefrescar.Location = New System.Drawing.Point(12, 42)
        Me.CmdRefrescar.Name = "CmdRefrescar"
        Me.CmdRefrescar.Size = New System.Drawing.Size(98, 37)
        Me.CmdRefrescar.TabIndex = 14
        Me.CmdRefrescar.Text = "Refrescar"
        Me.CmdRefrescar.UseVisualStyleBackColor = False
        '
        'PanelTab
        '
        Me.PanelTab.AutoScroll = True
        Me.PanelTab.Controls.Add(Me.Label13)
        Me.PanelTab.Controls.Add(Me.dtFechaFin)
        Me.PanelTab.Controls.Add(Me.Label14)
        Me.PanelTab.Controls.Add(Me.dtFechaInicio)
        Me.PanelTab.Controls.Add(Me.cmbProveedor)
        Me.PanelTab.Controls.Add(Me.Label66)
        Me.PanelTab.Controls.Add(Me.txtFolioCon)
        Me.PanelTab.Controls.Add(Me.Label11)
        Me.PanelTab.Controls.Add(Me.chkMovconciliados)
        Me.PanelTab.Controls.Add(Me.Label9)
        Me.PanelTab.Controls.Add(Me.Label7)
        Me.PanelTab.Controls.Add(Me.Label3)
        Me.PanelTab.Controls.Add(Me.Txt_TotalPortal)
        Me.PanelTab.Controls.Add(Me.Txt_LtsPedidos)
        Me.PanelTab.Controls.Add(Me.Txt_TotalPedidos)
        Me.PanelTab.Controls.Add(Me.Txt_LtsPortal)
        Me.PanelTab.Controls.Add(Me.Label8)
        Me.PanelTab.Controls.Add(Me.Label5)
        Me.PanelTab.Controls.Add(Me.Cbo_Id_Vehiculo)
        Me.PanelTab.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTab.Location = New System.Drawing.Point(0, 93)
        Me.PanelTab.Name = "PanelTab"
        Me.PanelTab.Size = New System.Drawing.Size(1358, 180)
        Me.PanelTab.TabIndex = 50
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(301, 58)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(74, 17)
        Me.Label13.TabIndex = 661
        Me.Label13.Text = "Fecha Fin:"
        '
        'dtFechaFin
        '
        Me.dtFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtFechaFin.Location = New System.Drawing.Point(394, 58)
        Me.dtFechaFin.Name = "dtFechaFin"
        Me.dtFechaFin.Size = New System.Drawing.Size(151, 22)
        Me.dtFechaFin.TabIndex = 660
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(16, 58)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(87, 17)
        Me.Label14.TabIndex = 659
        Me.Label14.Text = "Fecha Inicio:"
        '
        'dtFechaInicio
        '
        Me.dtFechaInicio.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtFechaInicio.Location = New System.Drawing.Point(109, 58)
        Me.dtFechaInicio.Name = "dtFechaInicio"
        Me.dtFechaInicio.Size = New System.Drawing.Size(151, 22)
        Me.dtFechaInicio.TabIndex = 658
        '
        'cmbProveedor
        '
        Me.cmbProveedor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProveedor.FormattingEnabled = True
        Me.cmbProveedor.Location = New System.Drawing.Point(109, 14)
        Me.cmbProveedor.Name = "cmbProveedor"
        Me.cmbProveedor.Size = New System.Drawing.Size(594, 24)
        Me.cmbProveedor.TabIndex = 397
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(8, 14)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(74, 17)
        Me.Label66.TabIndex = 396
        Me.Label66.Text = "Proveedor"
        '
        'txtFolioCon
        '
        Me.txtFolioCon.Location = New System.Drawing.Point(448, 142)
        Me.txtFolioCon.Name = "txtFolioCon"
        Me.txtFolioCon.Size = New System.Drawing.Size(255, 22)
        Me.txtFolioCon.TabIndex = 395
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(286, 143)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(123, 18)
        Me.Label11.TabIndex = 394
        Me.Label11.Text = "Folio conciliacion"
        '
        'chkMovconciliados
        '
        Me.chkMovconciliados.AutoSize = True
        Me.chkMovconciliados.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMovconciliados.Location = New System.Drawing.Point(22, 143)
        Me.chkMovconciliados.Name = "chkMovconciliados"
        Me.chkMovconciliados.Size = New System.Drawing.Size(245, 24)
        Me.chkMovconciliados.TabIndex = 393
        Me.chkMovconciliados.Text = "Ver movimientos conciliados"
        Me.chkMovconciliados.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(1047, 4)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(50, 17)
        Me.Label9.TabIndex = 392
        Me.Label9.Text = "$ Total"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(831, 3)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(50, 17)
        Me.Label7.TabIndex = 391
        Me.Label7.Text = "$ Total"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(973, 3)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(26, 17)
        Me.Label3.TabIndex = 390
        Me.Label3.Text = "Lts"
        '
        'PanelBody
        '
        Me.PanelBody.Controls.Add(Me.GridPortal)
        Me.PanelBody.Controls.Add(Me.GridPedidos)
        Me.PanelBody.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelBody.Location = New System.Drawing.Point(0, 273)
        Me.PanelBody.Name = "PanelBody"
        Me.PanelBody.Size = New System.Drawing.Size(1358, 361)
        Me.PanelBody.TabIndex = 51
        '
        'GridPortal
        '
        Me.GridPortal.AllowUserToAddRows = False
        Me.GridPortal.AllowUserToDeleteRows = False
        Me.GridPortal.AllowUserToResizeRows = False
        Me.GridPortal.BackgroundColor = System.Drawing.Color.White
        Me.GridPortal.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.GridPortal.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(100, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.DarkSeaGreen
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GridPortal.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.GridPortal.ColumnHeadersHeight = 30
        Me.GridPortal.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.GridPortal.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Col_ConciliarC, Me.Colfolio, Me.Col_Registroc, Me.Col_FechaC, Me.Col_ProveedorC, Me.Col_NomProveedorC, Me.Col_LtsC, Me.Col_ImporteC})
        Me.GridPortal.EnableHeadersVisualStyles = False
        Me.GridPortal.GridColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.GridPortal.Location = New System.Drawing.Point(531, 0)
        Me.GridPortal.Name = "GridPortal"
        Me.GridPortal.ReadOnly = True
        Me.GridPortal.RowHeadersVisible = False
        Me.GridPortal.RowHeadersWidth = 51
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial Narrow", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.DarkSeaGreen
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.White
        Me.GridPortal.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.GridPortal.RowTemplate.Height = 24
        Me.GridPortal.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GridPortal.Size = New System.Drawing.Size(512, 251)
        Me.GridPortal.TabIndex = 3
        '
        'Col_ConciliarC
        '
        Me.Col_ConciliarC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Col_ConciliarC.DataPropertyName = "Conc"
        Me.Col_ConciliarC.HeaderText = "Conc"
        Me.Col_ConciliarC.MinimumWidth = 6
        Me.Col_ConciliarC.Name = "Col_ConciliarC"
        Me.Col_ConciliarC.ReadOnly = True
        Me.Col_ConciliarC.Width = 75
        '
        'Colfolio
        '
        Me.Colfolio.DataPropertyName = "Folio"
        Me.Colfolio.HeaderText = "Folio"
        Me.Colfolio.MinimumWidth = 6
        Me.Colfolio.Name = "Colfolio"
        Me.Colfolio.ReadOnly = True
        Me.Colfolio.Width = 125
        '
        'Col_Registroc
        '
        Me.Col_Registroc.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Col_Registroc.DataPropertyName = "Movimiento"
        Me.Col_Registroc.HeaderText = "Movimiento"
        Me.Col_Registroc.MinimumWidth = 6
        Me.Col_Registroc.Name = "Col_Registroc"
        Me.Col_Registroc.ReadOnly = True
        Me.Col_Registroc.Width = 121
        '
        'Col_FechaC
        '
        Me.Col_FechaC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Col_FechaC.DataPropertyName = "Fecha"
        Me.Col_FechaC.HeaderText = "Fecha"
        Me.Col_FechaC.MinimumWidth = 6
        Me.Col_FechaC.Name = "Col_FechaC"
        Me.Col_FechaC.ReadOnly = True
        Me.Col_FechaC.Width = 82
        '
        'Col_ProveedorC
        '
        Me.Col_ProveedorC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Col_ProveedorC.DataPropertyName = "Proveedor"
        Me.Col_ProveedorC.HeaderText = "Proveedor"
        Me.Col_ProveedorC.MinimumWidth = 6
        Me.Col_ProveedorC.Name = "Col_ProveedorC"
        Me.Col_ProveedorC.ReadOnly = True
        Me.Col_ProveedorC.Width = 112
        '
        'Col_NomProveedorC
        '
        Me.Col_NomProveedorC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Col_NomProveedorC.DataPropertyName = "NomProveedor"
        Me.Col_NomProveedorC.HeaderText = "NomProveedor"
        Me.Col_NomProveedorC.MinimumWidth = 6
        Me.Col_NomProveedorC.Name = "Col_NomProveedorC"
        Me.Col_NomProveedorC.ReadOnly = True
        Me.Col_NomProveedorC.Width = 147
        '
        'Col_LtsC
        '
        Me.Col_LtsC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Col_LtsC.DataPropertyName = "Litros"
        Me.Col_LtsC.HeaderText = "Lts"
        Me.Col_LtsC.MinimumWidth = 6
        Me.Col_LtsC.Name = "Col_LtsC"
        Me.Col_LtsC.ReadOnly = True
        Me.Col_LtsC.Width = 60
        '
        'Col_ImporteC
        '
        Me.Col_ImporteC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Col_ImporteC.DataPropertyName = "Total"
        Me.Col_ImporteC.HeaderText = "Importe"
        Me.Col_ImporteC.MinimumWidth = 6
        Me.Col_ImporteC.Name = "Col_ImporteC"
        Me.Col_ImporteC.ReadOnly = True
        Me.Col_ImporteC.Width = 92
        '
        'GridPedidos
        '
        Me.GridPedidos.AllowUserToAddRows = False
        Me.GridPedidos.AllowUserToDeleteRows = False
        Me.GridPedidos.AllowUserToResizeRows = False
        Me.GridPedidos.BackgroundColor = System.Drawing.Color.White
        Me.GridPedidos.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.GridPedidos.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(100, Byte), Integer))
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.DarkSeaGreen
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GridPedidos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.GridPedidos.ColumnHeadersHeight = 30
        Me.GridPedidos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.GridPedidos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Col_ConciliarP, Me.ColFolioTicket, Me.Col_RegistroP, Me.Col_FechaP, Me.Col_ProveedorP, Me.Col_NomProveedorP, Me.Col_LtsP, Me.Col_ImporteP})
        Me.GridPedidos.EnableHeadersVisualStyles = False
        Me.GridPedidos.GridColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.GridPedidos.Location = New System.Drawing.Point(12, 0)
        Me.GridPedidos.Name = "GridPedidos"
        Me.GridPedidos.ReadOnly = True
        Me.GridPedidos.RowHeadersVisible = False
        Me.GridPedidos.RowHeadersWidth = 51
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Arial Narrow", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.DarkSeaGreen
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.White
        Me.GridPedidos.RowsDefaultCellStyle = DataGridViewCellStyle6
        Me.GridPedidos.RowTemplate.Height = 24
        Me.GridPedidos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GridPedidos.Size = New System.Drawing.Size(512, 251)
        Me.GridPedidos.TabIndex = 2
        '
        'Col_ConciliarP
        '
        Me.Col_ConciliarP.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Col_ConciliarP.DataPropertyName = "Conc"
        Me.Col_ConciliarP.HeaderText = "Conc"
        Me.Col_ConciliarP.MinimumWidth = 6
        Me.Col_ConciliarP.Name = "Col_ConciliarP"
        Me.Col_ConciliarP.ReadOnly = True
        Me.Col_ConciliarP.Width = 75
        '
        'ColFolioTicket
        '
        Me.ColFolioTicket.DataPropertyName = "Folio"
        Me.ColFolioTicket.HeaderText = "Folio"
        Me.ColFolioTicket.MinimumWidth = 6
        Me.ColFolioTicket.Name = "ColFolioTicket"
        Me.ColFolioTicket.ReadOnly = True
        Me.ColFolioTicket.Width = 125
        '
        'Col_RegistroP
        '
        Me.Col_RegistroP.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Col_RegistroP.DataPropertyName = "Pedido"
        Me.Col_RegistroP.HeaderText = "Pedido"
        Me.Col_RegistroP.MinimumWidth = 6
        Me.Col_RegistroP.Name = "Col_RegistroP"
        Me.Col_RegistroP.ReadOnly = True
        Me.Col_RegistroP.Width = 87
        '
        'Col_FechaP
        '
        Me.Col_FechaP.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Col_FechaP.DataPropertyName = "Fecha"
        Me.Col_FechaP.HeaderText = "Fecha"
        Me.Col_FechaP.MinimumWidth = 6
        Me.Col_FechaP.Name = "Col_FechaP"
        Me.Col_FechaP.ReadOnly = True
        Me.Col_FechaP.Width = 82
        '
        'Col_ProveedorP
        '
        Me.Col_ProveedorP.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Col_ProveedorP.DataPropertyName = "id_proveedor"
        Me.Col_ProveedorP.HeaderText = "Proveedor"
        Me.Col_ProveedorP.MinimumWidth = 6
        Me.Col_ProveedorP.Name = "Col_ProveedorP"
        Me.Col_ProveedorP.ReadOnly = True
        Me.Col_ProveedorP.Width = 112
        '
        'Col_NomProveedorP
        '
        Me.Col_NomProveedorP.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Col_NomProveedorP.DataPropertyName = "NomProveedor"
        Me.Col_NomProveedorP.HeaderText = "Nom Proveedor"
        Me.Col_NomProveedorP.MinimumWidth = 6
        Me.Col_NomProveedorP.Name = "Col_NomProveedorP"
        Me.Col_NomProveedorP.ReadOnly = True
        Me.Col_NomProveedorP.Width = 152
        '
        'Col_LtsP
        '
        Me.Col_LtsP.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Col_LtsP.DataPropertyName = "Cantidad"
        Me.Col_LtsP.HeaderText = "Lts"
        Me.Col_LtsP.MinimumWidth = 6
        Me.Col_LtsP.Name = "Col_LtsP"
        Me.Col_LtsP.ReadOnly = True
        Me.Col_LtsP.Width = 60
        '
        'Col_ImporteP
        '
        Me.Col_ImporteP.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Col_ImporteP.DataPropertyName = "Subtotal"
        Me.Col_ImporteP.HeaderText = "Importe"
        Me.Col_ImporteP.MinimumWidth = 6
        Me.Col_ImporteP.Name = "Col_ImporteP"
        Me.Col_ImporteP.ReadOnly = True
        Me.Col_ImporteP.Width = 92
        '
        'FrmLibraConciliaCombustible
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1358, 634)
        Me.Controls.Add(Me.PanelBody)
        Me.Controls.Add(Me.PanelTab)
        Me.Controls.Add(Me.PanelBotonera)
        Me.Controls.Add(Me.dgvFlota)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "FrmLibraConciliaCombustible"
        Me.Text = "Conciliacion Combustible vs Portal"
        CType(Me.dgvFlota, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelBotonera.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.PanelTab.ResumeLayout(False)
        Me.PanelTab.PerformLayout()
        Me.PanelBody.ResumeLayout(False)
        CType(Me.GridPortal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridPedidos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label5 As Label
    Friend WithEvents Cbo_Id_Vehiculo As ComboBox
    Friend WithEvents Label8 As Label
    Friend WithEvents Txt_TotalPortal As TextBox
    Friend WithEvents Txt_LtsPortal As TextBox
    Friend WithEvents Txt_TotalPedidos As TextBox
    Friend WithEvents Txt_LtsPedidos As TextBox
    Friend WithEvents dgvFlota As DataGridView
    Friend WithEvents ColFlotaIdVehiculo As DataGridViewTextBoxColumn
    Friend WithEvents ColFlotaSucursal As DataGridViewTextBoxColumn
    Friend WithEvents ColFlotaDescripcion As DataGridViewTextBoxColumn
    Friend WithEvents ColflotaPlacas As DataGridViewTextBoxColumn
    Friend WithEvents ColFlotaConductor As DataGridViewTextBoxColumn
    Friend WithEvents ColFlotaLitrostotales As DataGridViewTextBoxColumn
    Friend WithEvents ColFlotaCosto As DataGridViewTextBoxColumn
    Friend WithEvents ColFlotaRendimiento As DataGridViewTextBoxColumn
    Friend WithEvents PanelBotonera As Panel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Label1 As Label
    Friend WithEvents lblNumRegPortal As Label
    Friend WithEvents lblTotalPortal As Label
    Friend WithEvents Panel3 As Panel
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents Label6 As Label
    Friend WithEvents lblNumRegPedidos As Label
    Friend WithEvents lblTotalPedidos As Label
    Friend WithEvents Panel4 As Panel
    Friend WithEvents BtnExportarAExcel As Button
    Friend WithEvents CmdSalir As Button
    Friend WithEvents Cmd_Conciliar As Button
    Friend WithEvents CmdRefrescar As Button
    Friend WithEvents PanelTab As Panel
    Friend WithEvents Label3 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents PanelBody As Panel
    Friend WithEvents GridPortal As DataGridView
    Friend WithEvents GridPedidos As DataGridView
    Friend WithEvents Label12 As Label
    Friend WithEvents lblTotalLtsPortal As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents lblTotalLtsPedidos As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents btnActivaVehiculo As Button
    Friend WithEvents txtFolioCon As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents chkMovconciliados As CheckBox
    Friend WithEvents cmbProveedor As ComboBox
    Friend WithEvents Label66 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents dtFechaFin As DateTimePicker
    Friend WithEvents Label14 As Label
    Friend WithEvents dtFechaInicio As DateTimePicker
    Friend WithEvents Col_ConciliarP As DataGridViewTextBoxColumn
    Friend WithEvents ColFolioTicket As DataGridViewTextBoxColumn
    Friend WithEvents Col_RegistroP As DataGridViewTextBoxColumn
    Friend WithEvents Col_FechaP As DataGridViewTextBoxColumn
    Friend WithEvents Col_ProveedorP As DataGridViewTextBoxColumn
    Friend WithEvents Col_NomProveedorP As DataGridViewTextBoxColumn
    Friend WithEvents Col_LtsP As DataGridViewTextBoxColumn
    Friend WithEvents Col_ImporteP As DataGridViewTextBoxColumn
    Friend WithEvents Col_ConciliarC As DataGridViewTextBoxColumn
    Friend WithEvents Colfolio As DataGridViewTextBoxColumn
    Friend WithEvents Col_Registroc As DataGridViewTextBoxColumn
    Friend WithEvents Col_FechaC As DataGridViewTextBoxColumn
    Friend WithEvents Col_ProveedorC As DataGridViewTextBoxColumn
    Friend WithEvents Col_NomProveedorC As DataGridViewTextBoxColumn
    Friend WithEvents Col_LtsC As DataGridViewTextBoxColumn
    Friend WithEvents Col_ImporteC As DataGridViewTextBoxColumn
    Friend WithEvents btnconautomatica As Button
End Class
