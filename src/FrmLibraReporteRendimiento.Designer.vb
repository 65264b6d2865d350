<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmLibraReporteRendimiento
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.panelcabecera = New System.Windows.Forms.Panel()
        Me.cmbEmpleado = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbVehiculo = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtFechaFin = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtFechaInicio = New System.Windows.Forms.DateTimePicker()
        Me.btnSalir = New System.Windows.Forms.Button()
        Me.btnMostrar = New System.Windows.Forms.Button()
        Me.PanelGrid = New System.Windows.Forms.Panel()
        Me.dgvReporte = New System.Windows.Forms.DataGridView()
        Me.CoIdVehiculo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CoVehiculo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColResponsable = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPedido = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColFecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColConcepto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColkmAnterior = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColKm = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColDistancia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColConsumo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColRendimiento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.panelcabecera.SuspendLayout()
        Me.PanelGrid.SuspendLayout()
        CType(Me.dgvReporte, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panelcabecera
        '
        Me.panelcabecera.Controls.Add(Me.cmbEmpleado)
        Me.panelcabecera.Controls.Add(Me.Label6)
        Me.panelcabecera.Controls.Add(Me.cmbVehiculo)
        Me.panelcabecera.Controls.Add(Me.Label5)
        Me.panelcabecera.Controls.Add(Me.Label2)
        Me.panelcabecera.Controls.Add(Me.dtFechaFin)
        Me.panelcabecera.Controls.Add(Me.Label1)
        Me.panelcabecera.Controls.Add(Me.dtFechaInicio)
        Me.panelcabecera.Controls.Add(Me.btnSalir)
        Me.panelcabecera.Controls.Add(Me.btnMostrar)
        Me.panelcabecera.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelcabecera.Location = New System.Drawing.Point(0, 0)
        Me.panelcabecera.Name = "panelcabecera"
        Me.panelcabecera.Size = New System.Drawing.Size(1369, 145)
        Me.panelcabecera.TabIndex = 2
        '
        'cmbEmpleado
        '
        Me.cmbEmpleado.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEmpleado.FormattingEnabled = True
        Me.cmbEmpleado.Location = New System.Drawing.Point(139, 99)
        Me.cmbEmpleado.Name = "cmbEmpleado"
        Me.cmbEmpleado.Size = New System.Drawing.Size(429, 24)
        Me.cmbEmpleado.TabIndex = 669
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(46, 102)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(71, 17)
        Me.Label6.TabIndex = 668
        Me.Label6.Text = "Empleado"
        '
        'cmbVehiculo
        '
        Me.cmbVehiculo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVehiculo.FormattingEnabled = True
        Me.cmbVehiculo.Location = New System.Drawing.Point(139, 59)
        Me.cmbVehiculo.Name = "cmbVehiculo"
        Me.cmbVehiculo.Size = New System.Drawing.Size(429, 24)
        Me.cmbVehiculo.TabIndex = 665
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(46, 62)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(62, 17)
        Me.Label5.TabIndex = 664
        Me.Label5.Text = "Vehiculo"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(324, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 17)
        Me.Label2.TabIndex = 657
        Me.Label2.Text = "Fecha Fin:"
        '
        'dtFechaFin
        '
        Me.dtFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtFechaFin.Location = New System.Drawing.Point(417, 20)
        Me.dtFechaFin.Name = "dtFechaFin"
        Me.dtFechaFin.Size = New System.Drawing.Size(151, 22)
        Me.dtFechaFin.TabIndex = 656
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(39, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 17)
        Me.Label1.TabIndex = 655
        Me.Label1.Text = "Fecha Inicio:"
        '
        'dtFechaInicio
        '
        Me.dtFechaInicio.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtFechaInicio.Location = New System.Drawing.Point(132, 20)
        Me.dtFechaInicio.Name = "dtFechaInicio"
        Me.dtFechaInicio.Size = New System.Drawing.Size(151, 22)
        Me.dtFechaInicio.TabIndex = 654
        '
        'btnSalir
        '
        Me.btnSalir.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.btnSalir.FlatAppearance.BorderSize = 0
        Me.btnSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSalir.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalir.ForeColor = System.Drawing.Color.White
        Me.btnSalir.Location = New System.Drawing.Point(608, 77)
        Me.btnSalir.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(110, 46)
        Me.btnSalir.TabIndex = 647
        Me.btnSalir.Text = "Salir"
        Me.btnSalir.UseVisualStyleBackColor = False
        '
        'btnMostrar
        '
        Me.btnMostrar.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.btnMostrar.FlatAppearance.BorderSize = 0
        Me.btnMostrar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMostrar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMostrar.ForeColor = System.Drawing.Color.White
        Me.btnMostrar.Location = New System.Drawing.Point(608, 20)
        Me.btnMostrar.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnMostrar.Name = "btnMostrar"
        Me.btnMostrar.Size = New System.Drawing.Size(110, 46)
        Me.btnMostrar.TabIndex = 32
        Me.btnMostrar.Text = "Mostrar"
        Me.btnMostrar.UseVisualStyleBackColor = False
        '
        'PanelGrid
        '
        Me.PanelGrid.Controls.Add(Me.dgvReporte)
        Me.PanelGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelGrid.Location = New System.Drawing.Point(0, 145)
        Me.PanelGrid.Name = "PanelGrid"
        Me.PanelGrid.Size = New System.Drawing.Size(1369, 405)
        Me.PanelGrid.TabIndex = 4
        '
        'dgvReporte
        '
        Me.dgvReporte.AllowUserToAddRows = False
        Me.dgvReporte.AllowUserToDeleteRows = False
        Me.dgvReporte.AllowUserToResizeRows = False
        Me.dgvReporte.BackgroundColor = System.Drawing.Color.White
        Me.dgvReporte.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvReporte.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(100, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.DarkSeaGreen
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvReporte.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvReporte.ColumnHeadersHeight = 30
        Me.dgvReporte.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvReporte.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CoIdVehiculo, Me.CoVehiculo, Me.ColResponsable, Me.ColPedido, Me.ColFecha, Me.ColConcepto, Me.ColkmAnterior, Me.ColKm, Me.ColDistancia, Me.ColConsumo, Me.ColRendimiento})
        Me.dgvReporte.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvReporte.EnableHeadersVisualStyles = False
        Me.dgvReporte.GridColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.dgvReporte.Location = New System.Drawing.Point(0, 0)
        Me.dgvReporte.Name = "dgvReporte"
        Me.dgvReporte.ReadOnly = True
        Me.dgvReporte.RowHeadersVisible = False
        Me.dgvReporte.RowHeadersWidth = 51
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial Narrow", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.DarkSeaGreen
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.White
        Me.dgvReporte.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvReporte.RowTemplate.Height = 24
        Me.dgvReporte.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvReporte.Size = New System.Drawing.Size(1369, 405)
        Me.dgvReporte.TabIndex = 3
        '
        'CoIdVehiculo
        '
        Me.CoIdVehiculo.HeaderText = "Id"
        Me.CoIdVehiculo.MinimumWidth = 6
        Me.CoIdVehiculo.Name = "CoIdVehiculo"
        Me.CoIdVehiculo.ReadOnly = True
        Me.CoIdVehiculo.Visible = False
        Me.CoIdVehiculo.Width = 125
        '
        'CoVehiculo
        '
        Me.CoVehiculo.HeaderText = "Vehiculo"
        Me.CoVehiculo.MinimumWidth = 6
        Me.CoVehiculo.Name = "CoVehiculo"
        Me.CoVehiculo.ReadOnly = True
        Me.CoVehiculo.Width = 125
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
        'ColPedido
        '
        Me.ColPedido.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColPedido.HeaderText = "Pedido"
        Me.ColPedido.MinimumWidth = 6
        Me.ColPedido.Name = "ColPedido"
        Me.ColPedido.ReadOnly = True
        Me.ColPedido.Width = 87
        '
        'ColFecha
        '
        Me.ColFecha.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColFecha.HeaderText = "Fecha"
        Me.ColFecha.MinimumWidth = 6
        Me.ColFecha.Name = "ColFecha"
        Me.ColFecha.ReadOnly = True
        Me.ColFecha.Width = 82
        '
        'ColConcepto
        '
        Me.ColConcepto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColConcepto.HeaderText = "Concepto"
        Me.ColConcepto.MinimumWidth = 6
        Me.ColConcepto.Name = "ColConcepto"
        Me.ColConcepto.ReadOnly = True
        Me.ColConcepto.Width = 107
        '
        'ColkmAnterior
        '
        Me.ColkmAnterior.HeaderText = "Km Anterior"
        Me.ColkmAnterior.MinimumWidth = 6
        Me.ColkmAnterior.Name = "ColkmAnterior"
        Me.ColkmAnterior.ReadOnly = True
        Me.ColkmAnterior.Width = 125
        '
        'ColKm
        '
        Me.ColKm.HeaderText = "Km"
        Me.ColKm.MinimumWidth = 6
        Me.ColKm.Name = "ColKm"
        Me.ColKm.ReadOnly = True
        Me.ColKm.Width = 125
        '
        'ColDistancia
        '
        Me.ColDistancia.HeaderText = "Distancia"
        Me.ColDistancia.MinimumWidth = 6
        Me.ColDistancia.Name = "ColDistancia"
        Me.ColDistancia.ReadOnly = True
        Me.ColDistancia.Width = 125
        '
        'ColConsumo
        '
        Me.ColConsumo.HeaderText = "Consumo"
        Me.ColConsumo.MinimumWidth = 6
        Me.ColConsumo.Name = "ColConsumo"
        Me.ColConsumo.ReadOnly = True
        Me.ColConsumo.Width = 125
        '
        'ColRendimiento
        '
        Me.ColRendimiento.HeaderText = "Rendimiento"
        Me.ColRendimiento.MinimumWidth = 6
        Me.ColRendimiento.Name = "ColRendimiento"
        Me.ColRendimiento.ReadOnly = True
        Me.ColRendimiento.Width = 125
        '
        'FrmLibraReporteRendimiento
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1369, 550)
        Me.Controls.Add(Me.PanelGrid)
        Me.Controls.Add(Me.panelcabecera)
        Me.Name = "FrmLibraReporteRendimiento"
        Me.Text = "FrmLibraReporteRendimiento"
        Me.panelcabecera.ResumeLayout(False)
        Me.panelcabecera.PerformLayout()
        Me.PanelGrid.ResumeLayout(False)
        CType(Me.dgvReporte, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panelcabecera As System.Windows.Forms.Panel
    Friend WithEvents cmbVehiculo As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtFechaInicio As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnSalir As System.Windows.Forms.Button
    Friend WithEvents btnMostrar As System.Windows.Forms.Button
    Friend WithEvents PanelGrid As System.Windows.Forms.Panel
    Friend WithEvents dgvReporte As System.Windows.Forms.DataGridView
    Friend WithEvents cmbEmpleado As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents CoIdVehiculo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CoVehiculo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColResponsable As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColPedido As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColFecha As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColConcepto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColkmAnterior As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColKm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDistancia As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColConsumo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColRendimiento As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
