<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmModificarSolicitudcombustible
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TxtConcepto = New System.Windows.Forms.TextBox()
        Me.lblCantSolicitada = New System.Windows.Forms.Label()
        Me.txtLitros = New System.Windows.Forms.TextBox()
        Me.cmbProveedor = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtOdometro = New System.Windows.Forms.TextBox()
        Me.DpFecha = New System.Windows.Forms.DateTimePicker()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.PanelPedido = New System.Windows.Forms.Panel()
        Me.txtSolicitud = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnModificarpedido = New System.Windows.Forms.Button()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.lblTipoPedido = New System.Windows.Forms.Label()
        Me.lblProveedor = New System.Windows.Forms.Label()
        Me.txtSolicitante = New System.Windows.Forms.TextBox()
        Me.txtRazon = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PanelPedido.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(26, 240)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(95, 20)
        Me.Label16.TabIndex = 646
        Me.Label16.Text = "Concepto:  "
        '
        'TxtConcepto
        '
        Me.TxtConcepto.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TxtConcepto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtConcepto.Location = New System.Drawing.Point(127, 236)
        Me.TxtConcepto.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtConcepto.Name = "TxtConcepto"
        Me.TxtConcepto.Size = New System.Drawing.Size(440, 24)
        Me.TxtConcepto.TabIndex = 642
        '
        'lblCantSolicitada
        '
        Me.lblCantSolicitada.AutoSize = True
        Me.lblCantSolicitada.BackColor = System.Drawing.Color.Transparent
        Me.lblCantSolicitada.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCantSolicitada.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCantSolicitada.ForeColor = System.Drawing.Color.Black
        Me.lblCantSolicitada.Location = New System.Drawing.Point(314, 179)
        Me.lblCantSolicitada.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCantSolicitada.Name = "lblCantSolicitada"
        Me.lblCantSolicitada.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCantSolicitada.Size = New System.Drawing.Size(52, 20)
        Me.lblCantSolicitada.TabIndex = 647
        Me.lblCantSolicitada.Text = "Litros"
        '
        'txtLitros
        '
        Me.txtLitros.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtLitros.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLitros.Location = New System.Drawing.Point(425, 175)
        Me.txtLitros.Margin = New System.Windows.Forms.Padding(4)
        Me.txtLitros.Name = "txtLitros"
        Me.txtLitros.Size = New System.Drawing.Size(147, 24)
        Me.txtLitros.TabIndex = 648
        Me.txtLitros.TabStop = False
        Me.txtLitros.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbProveedor
        '
        Me.cmbProveedor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProveedor.FormattingEnabled = True
        Me.cmbProveedor.Location = New System.Drawing.Point(132, 179)
        Me.cmbProveedor.Name = "cmbProveedor"
        Me.cmbProveedor.Size = New System.Drawing.Size(147, 24)
        Me.cmbProveedor.TabIndex = 649
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(314, 130)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(83, 20)
        Me.Label20.TabIndex = 639
        Me.Label20.Text = "Odómetro"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(23, 179)
        Me.Label23.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(85, 20)
        Me.Label23.TabIndex = 650
        Me.Label23.Text = "Proveedor"
        '
        'txtOdometro
        '
        Me.txtOdometro.Location = New System.Drawing.Point(425, 128)
        Me.txtOdometro.Name = "txtOdometro"
        Me.txtOdometro.Size = New System.Drawing.Size(147, 22)
        Me.txtOdometro.TabIndex = 640
        Me.txtOdometro.Text = "0"
        '
        'DpFecha
        '
        Me.DpFecha.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DpFecha.Location = New System.Drawing.Point(132, 130)
        Me.DpFecha.Name = "DpFecha"
        Me.DpFecha.Size = New System.Drawing.Size(147, 22)
        Me.DpFecha.TabIndex = 651
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(26, 130)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(55, 20)
        Me.Label17.TabIndex = 654
        Me.Label17.Text = "Fecha"
        '
        'PanelPedido
        '
        Me.PanelPedido.Controls.Add(Me.txtRazon)
        Me.PanelPedido.Controls.Add(Me.Label1)
        Me.PanelPedido.Controls.Add(Me.txtSolicitante)
        Me.PanelPedido.Controls.Add(Me.lblProveedor)
        Me.PanelPedido.Controls.Add(Me.lblTipoPedido)
        Me.PanelPedido.Controls.Add(Me.btnCancelar)
        Me.PanelPedido.Controls.Add(Me.btnModificarpedido)
        Me.PanelPedido.Controls.Add(Me.Label3)
        Me.PanelPedido.Controls.Add(Me.Label2)
        Me.PanelPedido.Controls.Add(Me.txtSolicitud)
        Me.PanelPedido.Controls.Add(Me.Label17)
        Me.PanelPedido.Controls.Add(Me.DpFecha)
        Me.PanelPedido.Controls.Add(Me.txtOdometro)
        Me.PanelPedido.Controls.Add(Me.Label23)
        Me.PanelPedido.Controls.Add(Me.Label20)
        Me.PanelPedido.Controls.Add(Me.cmbProveedor)
        Me.PanelPedido.Controls.Add(Me.txtLitros)
        Me.PanelPedido.Controls.Add(Me.lblCantSolicitada)
        Me.PanelPedido.Controls.Add(Me.TxtConcepto)
        Me.PanelPedido.Controls.Add(Me.Label16)
        Me.PanelPedido.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelPedido.Location = New System.Drawing.Point(0, 0)
        Me.PanelPedido.Name = "PanelPedido"
        Me.PanelPedido.Size = New System.Drawing.Size(652, 416)
        Me.PanelPedido.TabIndex = 643
        '
        'txtSolicitud
        '
        Me.txtSolicitud.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSolicitud.Enabled = False
        Me.txtSolicitud.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSolicitud.Location = New System.Drawing.Point(132, 27)
        Me.txtSolicitud.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSolicitud.Name = "txtSolicitud"
        Me.txtSolicitud.Size = New System.Drawing.Size(147, 24)
        Me.txtSolicitud.TabIndex = 656
        Me.txtSolicitud.TabStop = False
        Me.txtSolicitud.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(26, 70)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(87, 20)
        Me.Label2.TabIndex = 657
        Me.Label2.Text = "Solicitante"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(26, 27)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(73, 20)
        Me.Label3.TabIndex = 658
        Me.Label3.Text = "Solicitud"
        '
        'btnModificarpedido
        '
        Me.btnModificarpedido.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.btnModificarpedido.FlatAppearance.BorderSize = 0
        Me.btnModificarpedido.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnModificarpedido.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnModificarpedido.ForeColor = System.Drawing.Color.White
        Me.btnModificarpedido.Location = New System.Drawing.Point(132, 324)
        Me.btnModificarpedido.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnModificarpedido.Name = "btnModificarpedido"
        Me.btnModificarpedido.Size = New System.Drawing.Size(124, 51)
        Me.btnModificarpedido.TabIndex = 660
        Me.btnModificarpedido.Text = "Modificar"
        Me.btnModificarpedido.UseVisualStyleBackColor = False
        '
        'btnCancelar
        '
        Me.btnCancelar.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.btnCancelar.FlatAppearance.BorderSize = 0
        Me.btnCancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancelar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelar.ForeColor = System.Drawing.Color.White
        Me.btnCancelar.Location = New System.Drawing.Point(370, 324)
        Me.btnCancelar.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(124, 51)
        Me.btnCancelar.TabIndex = 661
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.UseVisualStyleBackColor = False
        '
        'lblTipoPedido
        '
        Me.lblTipoPedido.AutoSize = True
        Me.lblTipoPedido.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipoPedido.Location = New System.Drawing.Point(340, 260)
        Me.lblTipoPedido.Name = "lblTipoPedido"
        Me.lblTipoPedido.Size = New System.Drawing.Size(13, 20)
        Me.lblTipoPedido.TabIndex = 662
        Me.lblTipoPedido.Text = "."
        Me.lblTipoPedido.Visible = False
        '
        'lblProveedor
        '
        Me.lblProveedor.AutoSize = True
        Me.lblProveedor.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProveedor.Location = New System.Drawing.Point(384, 260)
        Me.lblProveedor.Name = "lblProveedor"
        Me.lblProveedor.Size = New System.Drawing.Size(13, 20)
        Me.lblProveedor.TabIndex = 663
        Me.lblProveedor.Text = "."
        Me.lblProveedor.Visible = False
        '
        'txtSolicitante
        '
        Me.txtSolicitante.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSolicitante.Enabled = False
        Me.txtSolicitante.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSolicitante.Location = New System.Drawing.Point(132, 70)
        Me.txtSolicitante.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSolicitante.Name = "txtSolicitante"
        Me.txtSolicitante.Size = New System.Drawing.Size(440, 24)
        Me.txtSolicitante.TabIndex = 664
        '
        'txtRazon
        '
        Me.txtRazon.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtRazon.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRazon.Location = New System.Drawing.Point(127, 284)
        Me.txtRazon.Margin = New System.Windows.Forms.Padding(4)
        Me.txtRazon.Name = "txtRazon"
        Me.txtRazon.Size = New System.Drawing.Size(440, 24)
        Me.txtRazon.TabIndex = 665
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(26, 288)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 20)
        Me.Label1.TabIndex = 666
        Me.Label1.Text = "Razón."
        '
        'FrmModificarSolicitudcombustible
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(652, 417)
        Me.Controls.Add(Me.PanelPedido)
        Me.Name = "FrmModificarSolicitudcombustible"
        Me.Text = "FrmModificarSolicitudcombustible"
        Me.PanelPedido.ResumeLayout(False)
        Me.PanelPedido.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label16 As Label
    Friend WithEvents TxtConcepto As TextBox
    Public WithEvents lblCantSolicitada As Label
    Friend WithEvents txtLitros As TextBox
    Friend WithEvents cmbProveedor As ComboBox
    Friend WithEvents Label20 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents txtOdometro As TextBox
    Friend WithEvents DpFecha As DateTimePicker
    Friend WithEvents Label17 As Label
    Friend WithEvents PanelPedido As Panel
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txtSolicitud As TextBox
    Friend WithEvents btnCancelar As Button
    Friend WithEvents btnModificarpedido As Button
    Friend WithEvents lblTipoPedido As Label
    Friend WithEvents txtSolicitante As TextBox
    Friend WithEvents lblProveedor As Label
    Friend WithEvents txtRazon As TextBox
    Friend WithEvents Label1 As Label
End Class
