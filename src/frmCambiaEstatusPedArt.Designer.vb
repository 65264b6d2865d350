<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCambiaEstatusPedArt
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LblPedido = New System.Windows.Forms.Label()
        Me.TxtPedido = New System.Windows.Forms.TextBox()
        Me.LblRenglon = New System.Windows.Forms.Label()
        Me.txtRenglon = New System.Windows.Forms.TextBox()
        Me.LblArticulo = New System.Windows.Forms.Label()
        Me.txtArticulo = New System.Windows.Forms.TextBox()
        Me.LblNombre = New System.Windows.Forms.Label()
        Me.txtNombre = New System.Windows.Forms.TextBox()
        Me.LblDestino = New System.Windows.Forms.Label()
        Me.txtDestino = New System.Windows.Forms.TextBox()
        Me.LblOpcion = New System.Windows.Forms.Label()
        Me.txtOpcion = New System.Windows.Forms.TextBox()
        Me.LblEstatusActual = New System.Windows.Forms.Label()
        Me.txtEstatusActual = New System.Windows.Forms.TextBox()
        Me.LblEstatusArticulo = New System.Windows.Forms.Label()
        Me.cboEstatusArticulo = New System.Windows.Forms.ComboBox()
        Me.LblCantidadActual = New System.Windows.Forms.Label()
        Me.txtCantidadActual = New System.Windows.Forms.TextBox()
        Me.LblCantidadNueva = New System.Windows.Forms.Label()
        Me.TxtCantidadNueva = New System.Windows.Forms.TextBox()
        Me.LblIdRastreo = New System.Windows.Forms.Label()
        Me.cboIdRastreo = New System.Windows.Forms.ComboBox()
        Me.CmdAceptar = New System.Windows.Forms.Button()
        Me.CmdCancelar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LblPedido
        '
        Me.LblPedido.AutoSize = True
        Me.LblPedido.Location = New System.Drawing.Point(10, 18)
        Me.LblPedido.Name = "LblPedido"
        Me.LblPedido.TabIndex = 0
        Me.LblPedido.Text = "Pedido"
        '
        'TxtPedido
        '
        Me.TxtPedido.Location = New System.Drawing.Point(130, 15)
        Me.TxtPedido.Name = "TxtPedido"
        Me.TxtPedido.ReadOnly = True
        Me.TxtPedido.Size = New System.Drawing.Size(300, 20)
        Me.TxtPedido.TabIndex = 1
        '
        'LblRenglon
        '
        Me.LblRenglon.AutoSize = True
        Me.LblRenglon.Location = New System.Drawing.Point(10, 45)
        Me.LblRenglon.Name = "LblRenglon"
        Me.LblRenglon.TabIndex = 2
        Me.LblRenglon.Text = "Renglon"
        '
        'txtRenglon
        '
        Me.txtRenglon.Location = New System.Drawing.Point(130, 42)
        Me.txtRenglon.Name = "txtRenglon"
        Me.txtRenglon.ReadOnly = True
        Me.txtRenglon.Size = New System.Drawing.Size(300, 20)
        Me.txtRenglon.TabIndex = 3
        '
        'LblArticulo
        '
        Me.LblArticulo.AutoSize = True
        Me.LblArticulo.Location = New System.Drawing.Point(10, 72)
        Me.LblArticulo.Name = "LblArticulo"
        Me.LblArticulo.TabIndex = 4
        Me.LblArticulo.Text = "Articulo"
        '
        'txtArticulo
        '
        Me.txtArticulo.Location = New System.Drawing.Point(130, 69)
        Me.txtArticulo.Name = "txtArticulo"
        Me.txtArticulo.ReadOnly = True
        Me.txtArticulo.Size = New System.Drawing.Size(300, 20)
        Me.txtArticulo.TabIndex = 5
        '
        'LblNombre
        '
        Me.LblNombre.AutoSize = True
        Me.LblNombre.Location = New System.Drawing.Point(10, 99)
        Me.LblNombre.Name = "LblNombre"
        Me.LblNombre.TabIndex = 6
        Me.LblNombre.Text = "Descripcion"
        '
        'txtNombre
        '
        Me.txtNombre.Location = New System.Drawing.Point(130, 96)
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.ReadOnly = True
        Me.txtNombre.Size = New System.Drawing.Size(300, 20)
        Me.txtNombre.TabIndex = 7
        '
        'LblDestino
        '
        Me.LblDestino.AutoSize = True
        Me.LblDestino.Location = New System.Drawing.Point(10, 126)
        Me.LblDestino.Name = "LblDestino"
        Me.LblDestino.TabIndex = 8
        Me.LblDestino.Text = "Destino"
        '
        'txtDestino
        '
        Me.txtDestino.Location = New System.Drawing.Point(130, 123)
        Me.txtDestino.Name = "txtDestino"
        Me.txtDestino.ReadOnly = True
        Me.txtDestino.Size = New System.Drawing.Size(300, 20)
        Me.txtDestino.TabIndex = 9
        '
        'LblOpcion
        '
        Me.LblOpcion.AutoSize = True
        Me.LblOpcion.Location = New System.Drawing.Point(10, 153)
        Me.LblOpcion.Name = "LblOpcion"
        Me.LblOpcion.TabIndex = 10
        Me.LblOpcion.Text = "Opcion"
        '
        'txtOpcion
        '
        Me.txtOpcion.Location = New System.Drawing.Point(130, 150)
        Me.txtOpcion.Name = "txtOpcion"
        Me.txtOpcion.Visible = False
        Me.txtOpcion.Size = New System.Drawing.Size(300, 20)
        Me.txtOpcion.TabIndex = 11
        '
        'LblEstatusActual
        '
        Me.LblEstatusActual.AutoSize = True
        Me.LblEstatusActual.Location = New System.Drawing.Point(10, 180)
        Me.LblEstatusActual.Name = "LblEstatusActual"
        Me.LblEstatusActual.TabIndex = 12
        Me.LblEstatusActual.Text = "Estatus Actual"
        '
        'txtEstatusActual
        '
        Me.txtEstatusActual.Location = New System.Drawing.Point(130, 177)
        Me.txtEstatusActual.Name = "txtEstatusActual"
        Me.txtEstatusActual.ReadOnly = True
        Me.txtEstatusActual.Size = New System.Drawing.Size(300, 20)
        Me.txtEstatusActual.TabIndex = 13
        '
        'LblEstatusArticulo
        '
        Me.LblEstatusArticulo.AutoSize = True
        Me.LblEstatusArticulo.Location = New System.Drawing.Point(10, 207)
        Me.LblEstatusArticulo.Name = "LblEstatusArticulo"
        Me.LblEstatusArticulo.TabIndex = 14
        Me.LblEstatusArticulo.Text = "Estatus Nuevo"
        '
        'cboEstatusArticulo
        '
        Me.cboEstatusArticulo.Items.AddRange(New Object() {"ACEPTADO", "FALTA PRODUCTO", "CANCELA PROVEEDOR"})
        Me.cboEstatusArticulo.Location = New System.Drawing.Point(130, 204)
        Me.cboEstatusArticulo.Name = "cboEstatusArticulo"
        Me.cboEstatusArticulo.Size = New System.Drawing.Size(300, 21)
        Me.cboEstatusArticulo.TabIndex = 15
        '
        'LblCantidadActual
        '
        Me.LblCantidadActual.AutoSize = True
        Me.LblCantidadActual.Location = New System.Drawing.Point(10, 234)
        Me.LblCantidadActual.Name = "LblCantidadActual"
        Me.LblCantidadActual.TabIndex = 16
        Me.LblCantidadActual.Text = "Cantidad Actual"
        '
        'txtCantidadActual
        '
        Me.txtCantidadActual.Location = New System.Drawing.Point(130, 231)
        Me.txtCantidadActual.Name = "txtCantidadActual"
        Me.txtCantidadActual.ReadOnly = True
        Me.txtCantidadActual.Size = New System.Drawing.Size(300, 20)
        Me.txtCantidadActual.TabIndex = 17
        '
        'LblCantidadNueva
        '
        Me.LblCantidadNueva.AutoSize = True
        Me.LblCantidadNueva.Location = New System.Drawing.Point(10, 261)
        Me.LblCantidadNueva.Name = "LblCantidadNueva"
        Me.LblCantidadNueva.TabIndex = 18
        Me.LblCantidadNueva.Text = "Cantidad Nueva"
        '
        'TxtCantidadNueva
        '
        Me.TxtCantidadNueva.Location = New System.Drawing.Point(130, 258)
        Me.TxtCantidadNueva.Name = "TxtCantidadNueva"
        Me.TxtCantidadNueva.Size = New System.Drawing.Size(300, 20)
        Me.TxtCantidadNueva.TabIndex = 19
        '
        'LblIdRastreo
        '
        Me.LblIdRastreo.AutoSize = True
        Me.LblIdRastreo.Location = New System.Drawing.Point(10, 288)
        Me.LblIdRastreo.Name = "LblIdRastreo"
        Me.LblIdRastreo.TabIndex = 20
        Me.LblIdRastreo.Text = "Id Rastreo"
        '
        'cboIdRastreo
        '
        Me.cboIdRastreo.Location = New System.Drawing.Point(130, 285)
        Me.cboIdRastreo.Name = "cboIdRastreo"
        Me.cboIdRastreo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.cboIdRastreo.Size = New System.Drawing.Size(300, 21)
        Me.cboIdRastreo.TabIndex = 21
        '
        'CmdAceptar
        '
        Me.CmdAceptar.Location = New System.Drawing.Point(274, 317)
        Me.CmdAceptar.Name = "CmdAceptar"
        Me.CmdAceptar.Size = New System.Drawing.Size(75, 28)
        Me.CmdAceptar.TabIndex = 22
        Me.CmdAceptar.Text = "&Aceptar"
        '
        'CmdCancelar
        '
        Me.CmdCancelar.Location = New System.Drawing.Point(355, 317)
        Me.CmdCancelar.Name = "CmdCancelar"
        Me.CmdCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CmdCancelar.Size = New System.Drawing.Size(75, 28)
        Me.CmdCancelar.TabIndex = 23
        Me.CmdCancelar.Text = "&Cancelar"
        '
        'frmCambiaEstatusPedArt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AcceptButton = Me.CmdAceptar
        Me.CancelButton = Me.CmdCancelar
        Me.ClientSize = New System.Drawing.Size(445, 357)
        Me.Controls.Add(Me.CmdCancelar)
        Me.Controls.Add(Me.CmdAceptar)
        Me.Controls.Add(Me.cboIdRastreo)
        Me.Controls.Add(Me.LblIdRastreo)
        Me.Controls.Add(Me.TxtCantidadNueva)
        Me.Controls.Add(Me.LblCantidadNueva)
        Me.Controls.Add(Me.txtCantidadActual)
        Me.Controls.Add(Me.LblCantidadActual)
        Me.Controls.Add(Me.cboEstatusArticulo)
        Me.Controls.Add(Me.LblEstatusArticulo)
        Me.Controls.Add(Me.txtEstatusActual)
        Me.Controls.Add(Me.LblEstatusActual)
        Me.Controls.Add(Me.txtOpcion)
        Me.Controls.Add(Me.LblOpcion)
        Me.Controls.Add(Me.txtDestino)
        Me.Controls.Add(Me.LblDestino)
        Me.Controls.Add(Me.txtNombre)
        Me.Controls.Add(Me.LblNombre)
        Me.Controls.Add(Me.txtArticulo)
        Me.Controls.Add(Me.LblArticulo)
        Me.Controls.Add(Me.txtRenglon)
        Me.Controls.Add(Me.LblRenglon)
        Me.Controls.Add(Me.TxtPedido)
        Me.Controls.Add(Me.LblPedido)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCambiaEstatusPedArt"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Estatus del Articulo"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LblPedido As System.Windows.Forms.Label
    Friend WithEvents TxtPedido As System.Windows.Forms.TextBox
    Friend WithEvents LblRenglon As System.Windows.Forms.Label
    Friend WithEvents txtRenglon As System.Windows.Forms.TextBox
    Friend WithEvents LblArticulo As System.Windows.Forms.Label
    Friend WithEvents txtArticulo As System.Windows.Forms.TextBox
    Friend WithEvents LblNombre As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents LblDestino As System.Windows.Forms.Label
    Friend WithEvents txtDestino As System.Windows.Forms.TextBox
    Friend WithEvents LblOpcion As System.Windows.Forms.Label
    Friend WithEvents txtOpcion As System.Windows.Forms.TextBox
    Friend WithEvents LblEstatusActual As System.Windows.Forms.Label
    Friend WithEvents txtEstatusActual As System.Windows.Forms.TextBox
    Friend WithEvents LblEstatusArticulo As System.Windows.Forms.Label
    Friend WithEvents cboEstatusArticulo As System.Windows.Forms.ComboBox
    Friend WithEvents LblCantidadActual As System.Windows.Forms.Label
    Friend WithEvents txtCantidadActual As System.Windows.Forms.TextBox
    Friend WithEvents LblCantidadNueva As System.Windows.Forms.Label
    Friend WithEvents TxtCantidadNueva As System.Windows.Forms.TextBox
    Friend WithEvents LblIdRastreo As System.Windows.Forms.Label
    Friend WithEvents cboIdRastreo As System.Windows.Forms.ComboBox
    Friend WithEvents CmdAceptar As System.Windows.Forms.Button
    Friend WithEvents CmdCancelar As System.Windows.Forms.Button
End Class
