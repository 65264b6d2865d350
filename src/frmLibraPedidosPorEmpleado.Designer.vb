<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLibraPedidosPorEmpleado
    Inherits System.Windows.Forms.Form

    'Form invalida a Dispose para limpiar la lista de componentes.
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
        Me.PanelBotonera = New System.Windows.Forms.Panel()
        Me.PanelBotonesAccion = New System.Windows.Forms.Panel()
        Me.btnvehiculoCancelar = New System.Windows.Forms.Button()
        Me.BtnSalir = New System.Windows.Forms.Button()
        Me.btnvehiculoGuardar = New System.Windows.Forms.Button()
        Me.BtnCrear = New System.Windows.Forms.Button()
        Me.BtnFlotaEliminar = New System.Windows.Forms.Button()
        Me.btnVehiculoEditar = New System.Windows.Forms.Button()
        Me.PanelBody = New System.Windows.Forms.Panel()
        Me.BtnConsultar = New System.Windows.Forms.Button()
        Me.PanelBotonera.SuspendLayout()
        Me.PanelBotonesAccion.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelBotonera
        '
        Me.PanelBotonera.Controls.Add(Me.PanelBotonesAccion)
        Me.PanelBotonera.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelBotonera.Location = New System.Drawing.Point(0, 0)
        Me.PanelBotonera.Name = "PanelBotonera"
        Me.PanelBotonera.Size = New System.Drawing.Size(800, 119)
        Me.PanelBotonera.TabIndex = 0
        '
        'PanelBotonesAccion
        '
        Me.PanelBotonesAccion.Controls.Add(Me.BtnConsultar)
        Me.PanelBotonesAccion.Controls.Add(Me.btnvehiculoCancelar)
        Me.PanelBotonesAccion.Controls.Add(Me.BtnSalir)
        Me.PanelBotonesAccion.Controls.Add(Me.btnvehiculoGuardar)
        Me.PanelBotonesAccion.Controls.Add(Me.BtnCrear)
        Me.PanelBotonesAccion.Controls.Add(Me.BtnFlotaEliminar)
        Me.PanelBotonesAccion.Controls.Add(Me.btnVehiculoEditar)
        Me.PanelBotonesAccion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelBotonesAccion.Location = New System.Drawing.Point(0, 0)
        Me.PanelBotonesAccion.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PanelBotonesAccion.Name = "PanelBotonesAccion"
        Me.PanelBotonesAccion.Size = New System.Drawing.Size(800, 119)
        Me.PanelBotonesAccion.TabIndex = 43
        '
        'btnvehiculoCancelar
        '
        Me.btnvehiculoCancelar.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.btnvehiculoCancelar.FlatAppearance.BorderSize = 0
        Me.btnvehiculoCancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnvehiculoCancelar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnvehiculoCancelar.ForeColor = System.Drawing.Color.White
        Me.btnvehiculoCancelar.Location = New System.Drawing.Point(243, 1)
        Me.btnvehiculoCancelar.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnvehiculoCancelar.Name = "btnvehiculoCancelar"
        Me.btnvehiculoCancelar.Size = New System.Drawing.Size(110, 46)
        Me.btnvehiculoCancelar.TabIndex = 40
        Me.btnvehiculoCancelar.Text = "Cancelar"
        Me.btnvehiculoCancelar.UseVisualStyleBackColor = False
        Me.btnvehiculoCancelar.Visible = False
        '
        'BtnSalir
        '
        Me.BtnSalir.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.BtnSalir.FlatAppearance.BorderSize = 0
        Me.BtnSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnSalir.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnSalir.ForeColor = System.Drawing.Color.White
        Me.BtnSalir.Location = New System.Drawing.Point(475, 52)
        Me.BtnSalir.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnSalir.Name = "BtnSalir"
        Me.BtnSalir.Size = New System.Drawing.Size(110, 46)
        Me.BtnSalir.TabIndex = 38
        Me.BtnSalir.Text = "Salir"
        Me.BtnSalir.UseVisualStyleBackColor = False
        '
        'btnvehiculoGuardar
        '
        Me.btnvehiculoGuardar.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.btnvehiculoGuardar.FlatAppearance.BorderSize = 0
        Me.btnvehiculoGuardar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnvehiculoGuardar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnvehiculoGuardar.ForeColor = System.Drawing.Color.White
        Me.btnvehiculoGuardar.Location = New System.Drawing.Point(14, -1)
        Me.btnvehiculoGuardar.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnvehiculoGuardar.Name = "btnvehiculoGuardar"
        Me.btnvehiculoGuardar.Size = New System.Drawing.Size(110, 46)
        Me.btnvehiculoGuardar.TabIndex = 31
        Me.btnvehiculoGuardar.Text = "Guardar"
        Me.btnvehiculoGuardar.UseVisualStyleBackColor = False
        Me.btnvehiculoGuardar.Visible = False
        '
        'BtnCrear
        '
        Me.BtnCrear.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.BtnCrear.FlatAppearance.BorderSize = 0
        Me.BtnCrear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnCrear.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnCrear.ForeColor = System.Drawing.Color.White
        Me.BtnCrear.Location = New System.Drawing.Point(14, 52)
        Me.BtnCrear.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnCrear.Name = "BtnCrear"
        Me.BtnCrear.Size = New System.Drawing.Size(110, 46)
        Me.BtnCrear.TabIndex = 14
        Me.BtnCrear.Text = "Crear"
        Me.BtnCrear.UseVisualStyleBackColor = False
        '
        'BtnFlotaEliminar
        '
        Me.BtnFlotaEliminar.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.BtnFlotaEliminar.FlatAppearance.BorderSize = 0
        Me.BtnFlotaEliminar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnFlotaEliminar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnFlotaEliminar.ForeColor = System.Drawing.Color.White
        Me.BtnFlotaEliminar.Location = New System.Drawing.Point(127, 52)
        Me.BtnFlotaEliminar.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnFlotaEliminar.Name = "BtnFlotaEliminar"
        Me.BtnFlotaEliminar.Size = New System.Drawing.Size(110, 46)
        Me.BtnFlotaEliminar.TabIndex = 17
        Me.BtnFlotaEliminar.Text = "Eliminar"
        Me.BtnFlotaEliminar.UseVisualStyleBackColor = False
        '
        'btnVehiculoEditar
        '
        Me.btnVehiculoEditar.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.btnVehiculoEditar.FlatAppearance.BorderSize = 0
        Me.btnVehiculoEditar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnVehiculoEditar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVehiculoEditar.ForeColor = System.Drawing.Color.White
        Me.btnVehiculoEditar.Location = New System.Drawing.Point(243, 52)
        Me.btnVehiculoEditar.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnVehiculoEditar.Name = "btnVehiculoEditar"
        Me.btnVehiculoEditar.Size = New System.Drawing.Size(110, 46)
        Me.btnVehiculoEditar.TabIndex = 32
        Me.btnVehiculoEditar.Text = "Editar"
        Me.btnVehiculoEditar.UseVisualStyleBackColor = False
        '
        'PanelBody
        '
        Me.PanelBody.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelBody.Location = New System.Drawing.Point(0, 119)
        Me.PanelBody.Name = "PanelBody"
        Me.PanelBody.Size = New System.Drawing.Size(800, 331)
        Me.PanelBody.TabIndex = 1
        '
        'BtnConsultar
        '
        Me.BtnConsultar.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.BtnConsultar.FlatAppearance.BorderSize = 0
        Me.BtnConsultar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnConsultar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnConsultar.ForeColor = System.Drawing.Color.White
        Me.BtnConsultar.Location = New System.Drawing.Point(358, 52)
        Me.BtnConsultar.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnConsultar.Name = "BtnConsultar"
        Me.BtnConsultar.Size = New System.Drawing.Size(110, 46)
        Me.BtnConsultar.TabIndex = 41
        Me.BtnConsultar.Text = "Consultar"
        Me.BtnConsultar.UseVisualStyleBackColor = False
        '
        'frmLibraPedidosPorEmpleado
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.PanelBody)
        Me.Controls.Add(Me.PanelBotonera)
        Me.Name = "frmLibraPedidosPorEmpleado"
        Me.Text = "frmLibraPedidosPorEmpleado"
        Me.PanelBotonera.ResumeLayout(False)
        Me.PanelBotonesAccion.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PanelBotonera As Panel
    Friend WithEvents PanelBotonesAccion As Panel
    Friend WithEvents btnvehiculoCancelar As Button
    Friend WithEvents BtnSalir As Button
    Friend WithEvents btnvehiculoGuardar As Button
    Friend WithEvents BtnCrear As Button
    Friend WithEvents BtnFlotaEliminar As Button
    Friend WithEvents btnVehiculoEditar As Button
    Friend WithEvents PanelBody As Panel
    Friend WithEvents BtnConsultar As Button
End Class
