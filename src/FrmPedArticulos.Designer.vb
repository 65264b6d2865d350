<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPedArticulos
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
        Me.TxtTitulo = New System.Windows.Forms.TextBox()
        Me.LblPedido = New System.Windows.Forms.Label()
        Me.TxtPedido = New System.Windows.Forms.TextBox()
        Me.LblSucursal = New System.Windows.Forms.Label()
        Me.TxtSucursal = New System.Windows.Forms.TextBox()
        Me.LblProveedor = New System.Windows.Forms.Label()
        Me.TxtProveedor = New System.Windows.Forms.TextBox()
        Me.LblNomProveedor = New System.Windows.Forms.Label()
        Me.TxtNomProveedor = New System.Windows.Forms.TextBox()
        Me.LblDepartamento = New System.Windows.Forms.Label()
        Me.TxtDepartamento = New System.Windows.Forms.TextBox()
        Me.LblLimite = New System.Windows.Forms.Label()
        Me.TxtLimite = New System.Windows.Forms.TextBox()
        Me.LblFormato = New System.Windows.Forms.Label()
        Me.TxtFormato = New System.Windows.Forms.TextBox()
        Me.LblAutoNumSuc = New System.Windows.Forms.Label()
        Me.TxtAutoNumSuc = New System.Windows.Forms.TextBox()
        Me.LblObservacion1 = New System.Windows.Forms.Label()
        Me.TxtObservacion1 = New System.Windows.Forms.TextBox()
        Me.LblTablaPedido = New System.Windows.Forms.Label()
        Me.CmbTablaPedido = New System.Windows.Forms.ComboBox()
        Me.chkInterCias = New System.Windows.Forms.CheckBox()
        Me.LblArticulo = New System.Windows.Forms.Label()
        Me.TxtArticulo = New System.Windows.Forms.TextBox()
        Me.LblNomArticulo = New System.Windows.Forms.Label()
        Me.TxtNomArticulo = New System.Windows.Forms.TextBox()
        Me.LblCantidad = New System.Windows.Forms.Label()
        Me.TxtCantidad = New System.Windows.Forms.TextBox()
        Me.LblCosto = New System.Windows.Forms.Label()
        Me.TxtCosto = New System.Windows.Forms.TextBox()
        Me.LblIva = New System.Windows.Forms.Label()
        Me.CmbIva = New System.Windows.Forms.ComboBox()
        Me.BtnBuscaArticulo = New System.Windows.Forms.Button()
        Me.CmdAceptar = New System.Windows.Forms.Button()
        Me.CmdCancelar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'TxtTitulo
        '
        Me.TxtTitulo.Location = New System.Drawing.Point(10, 10)
        Me.TxtTitulo.Name = "TxtTitulo"
        Me.TxtTitulo.ReadOnly = True
        Me.TxtTitulo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.TxtTitulo.Size = New System.Drawing.Size(560, 20)
        Me.TxtTitulo.TabIndex = 0
        '
        'LblPedido
        '
        Me.LblPedido.AutoSize = True
        Me.LblPedido.Location = New System.Drawing.Point(10, 43)
        Me.LblPedido.Name = "LblPedido"
        Me.LblPedido.TabIndex = 1
        Me.LblPedido.Text = "Pedido"
        '
        'TxtPedido
        '
        Me.TxtPedido.Location = New System.Drawing.Point(130, 40)
        Me.TxtPedido.Name = "TxtPedido"
        Me.TxtPedido.ReadOnly = True
        Me.TxtPedido.Size = New System.Drawing.Size(420, 20)
        Me.TxtPedido.TabIndex = 2
        '
        'LblSucursal
        '
        Me.LblSucursal.AutoSize = True
        Me.LblSucursal.Location = New System.Drawing.Point(10, 70)
        Me.LblSucursal.Name = "LblSucursal"
        Me.LblSucursal.TabIndex = 3
        Me.LblSucursal.Text = "Sucursal"
        '
        'TxtSucursal
        '
        Me.TxtSucursal.Location = New System.Drawing.Point(130, 67)
        Me.TxtSucursal.Name = "TxtSucursal"
        Me.TxtSucursal.ReadOnly = True
        Me.TxtSucursal.Size = New System.Drawing.Size(420, 20)
        Me.TxtSucursal.TabIndex = 4
        '
        'LblProveedor
        '
        Me.LblProveedor.AutoSize = True
        Me.LblProveedor.Location = New System.Drawing.Point(10, 97)
        Me.LblProveedor.Name = "LblProveedor"
        Me.LblProveedor.TabIndex = 5
        Me.LblProveedor.Text = "Proveedor"
        '
        'TxtProveedor
        '
        Me.TxtProveedor.Location = New System.Drawing.Point(130, 94)
        Me.TxtProveedor.Name = "TxtProveedor"
        Me.TxtProveedor.ReadOnly = True
        Me.TxtProveedor.Size = New System.Drawing.Size(420, 20)
        Me.TxtProveedor.TabIndex = 6
        '
        'LblNomProveedor
        '
        Me.LblNomProveedor.AutoSize = True
        Me.LblNomProveedor.Location = New System.Drawing.Point(10, 124)
        Me.LblNomProveedor.Name = "LblNomProveedor"
        Me.LblNomProveedor.TabIndex = 7
        Me.LblNomProveedor.Text = "Nombre Proveedor"
        '
        'TxtNomProveedor
        '
        Me.TxtNomProveedor.Location = New System.Drawing.Point(130, 121)
        Me.TxtNomProveedor.Name = "TxtNomProveedor"
        Me.TxtNomProveedor.ReadOnly = True
        Me.TxtNomProveedor.Size = New System.Drawing.Size(420, 20)
        Me.TxtNomProveedor.TabIndex = 8
        '
        'LblDepartamento
        '
        Me.LblDepartamento.AutoSize = True
        Me.LblDepartamento.Location = New System.Drawing.Point(10, 151)
        Me.LblDepartamento.Name = "LblDepartamento"
        Me.LblDepartamento.TabIndex = 9
        Me.LblDepartamento.Text = "Departamento"
        '
        'TxtDepartamento
        '
        Me.TxtDepartamento.Location = New System.Drawing.Point(130, 148)
        Me.TxtDepartamento.Name = "TxtDepartamento"
        Me.TxtDepartamento.ReadOnly = True
        Me.TxtDepartamento.Size = New System.Drawing.Size(420, 20)
        Me.TxtDepartamento.TabIndex = 10
        '
        'LblLimite
        '
        Me.LblLimite.AutoSize = True
        Me.LblLimite.Location = New System.Drawing.Point(10, 178)
        Me.LblLimite.Name = "LblLimite"
        Me.LblLimite.TabIndex = 11
        Me.LblLimite.Text = "Concepto Gasto"
        '
        'TxtLimite
        '
        Me.TxtLimite.Location = New System.Drawing.Point(130, 175)
        Me.TxtLimite.Name = "TxtLimite"
        Me.TxtLimite.ReadOnly = True
        Me.TxtLimite.Size = New System.Drawing.Size(420, 20)
        Me.TxtLimite.TabIndex = 12
        '
        'LblFormato
        '
        Me.LblFormato.AutoSize = True
        Me.LblFormato.Location = New System.Drawing.Point(10, 205)
        Me.LblFormato.Name = "LblFormato"
        Me.LblFormato.TabIndex = 13
        Me.LblFormato.Text = "Documento"
        '
        'TxtFormato
        '
        Me.TxtFormato.Location = New System.Drawing.Point(130, 202)
        Me.TxtFormato.Name = "TxtFormato"
        Me.TxtFormato.ReadOnly = True
        Me.TxtFormato.Size = New System.Drawing.Size(420, 20)
        Me.TxtFormato.TabIndex = 14
        '
        'LblAutoNumSuc
        '
        Me.LblAutoNumSuc.AutoSize = True
        Me.LblAutoNumSuc.Location = New System.Drawing.Point(10, 232)
        Me.LblAutoNumSuc.Name = "LblAutoNumSuc"
        Me.LblAutoNumSuc.TabIndex = 15
        Me.LblAutoNumSuc.Text = "Folio Sucursal"
        '
        'TxtAutoNumSuc
        '
        Me.TxtAutoNumSuc.Location = New System.Drawing.Point(130, 229)
        Me.TxtAutoNumSuc.Name = "TxtAutoNumSuc"
        Me.TxtAutoNumSuc.ReadOnly = True
        Me.TxtAutoNumSuc.Size = New System.Drawing.Size(420, 20)
        Me.TxtAutoNumSuc.TabIndex = 16
        '
        'LblObservacion1
        '
        Me.LblObservacion1.AutoSize = True
        Me.LblObservacion1.Location = New System.Drawing.Point(10, 259)
        Me.LblObservacion1.Name = "LblObservacion1"
        Me.LblObservacion1.TabIndex = 17
        Me.LblObservacion1.Text = "Concepto"
        '
        'TxtObservacion1
        '
        Me.TxtObservacion1.Location = New System.Drawing.Point(130, 256)
        Me.TxtObservacion1.Name = "TxtObservacion1"
        Me.TxtObservacion1.ReadOnly = True
        Me.TxtObservacion1.Size = New System.Drawing.Size(420, 20)
        Me.TxtObservacion1.TabIndex = 18
        '
        'LblTablaPedido
        '
        Me.LblTablaPedido.AutoSize = True
        Me.LblTablaPedido.Location = New System.Drawing.Point(10, 286)
        Me.LblTablaPedido.Name = "LblTablaPedido"
        Me.LblTablaPedido.TabIndex = 19
        Me.LblTablaPedido.Text = "Tabla"
        '
        'CmbTablaPedido
        '
        Me.CmbTablaPedido.Items.AddRange(New Object() {"PedidosDet"})
        Me.CmbTablaPedido.Location = New System.Drawing.Point(130, 283)
        Me.CmbTablaPedido.Name = "CmbTablaPedido"
        Me.CmbTablaPedido.Enabled = False
        Me.CmbTablaPedido.Size = New System.Drawing.Size(420, 21)
        Me.CmbTablaPedido.TabIndex = 20
        '
        'chkInterCias
        '
        Me.chkInterCias.Location = New System.Drawing.Point(130, 310)
        Me.chkInterCias.Name = "chkInterCias"
        Me.chkInterCias.Enabled = False
        Me.chkInterCias.Size = New System.Drawing.Size(200, 20)
        Me.chkInterCias.TabIndex = 21
        Me.chkInterCias.Text = "Pedido Inter Compañias"
        '
        'LblArticulo
        '
        Me.LblArticulo.AutoSize = True
        Me.LblArticulo.Location = New System.Drawing.Point(10, 343)
        Me.LblArticulo.Name = "LblArticulo"
        Me.LblArticulo.TabIndex = 22
        Me.LblArticulo.Text = "Articulo"
        '
        'TxtArticulo
        '
        Me.TxtArticulo.Location = New System.Drawing.Point(130, 340)
        Me.TxtArticulo.Name = "TxtArticulo"
        Me.TxtArticulo.Size = New System.Drawing.Size(300, 20)
        Me.TxtArticulo.TabIndex = 23
        '
        'LblNomArticulo
        '
        Me.LblNomArticulo.AutoSize = True
        Me.LblNomArticulo.Location = New System.Drawing.Point(10, 370)
        Me.LblNomArticulo.Name = "LblNomArticulo"
        Me.LblNomArticulo.TabIndex = 24
        Me.LblNomArticulo.Text = "Descripcion"
        '
        'TxtNomArticulo
        '
        Me.TxtNomArticulo.Location = New System.Drawing.Point(130, 367)
        Me.TxtNomArticulo.Name = "TxtNomArticulo"
        Me.TxtNomArticulo.ReadOnly = True
        Me.TxtNomArticulo.Size = New System.Drawing.Size(300, 20)
        Me.TxtNomArticulo.TabIndex = 25
        '
        'LblCantidad
        '
        Me.LblCantidad.AutoSize = True
        Me.LblCantidad.Location = New System.Drawing.Point(10, 397)
        Me.LblCantidad.Name = "LblCantidad"
        Me.LblCantidad.TabIndex = 26
        Me.LblCantidad.Text = "Cantidad"
        '
        'TxtCantidad
        '
        Me.TxtCantidad.Location = New System.Drawing.Point(130, 394)
        Me.TxtCantidad.Name = "TxtCantidad"
        Me.TxtCantidad.Size = New System.Drawing.Size(300, 20)
        Me.TxtCantidad.TabIndex = 27
        '
        'LblCosto
        '
        Me.LblCosto.AutoSize = True
        Me.LblCosto.Location = New System.Drawing.Point(10, 424)
        Me.LblCosto.Name = "LblCosto"
        Me.LblCosto.TabIndex = 28
        Me.LblCosto.Text = "Costo Unitario"
        '
        'TxtCosto
        '
        Me.TxtCosto.Location = New System.Drawing.Point(130, 421)
        Me.TxtCosto.Name = "TxtCosto"
        Me.TxtCosto.Size = New System.Drawing.Size(300, 20)
        Me.TxtCosto.TabIndex = 29
        '
        'LblIva
        '
        Me.LblIva.AutoSize = True
        Me.LblIva.Location = New System.Drawing.Point(10, 451)
        Me.LblIva.Name = "LblIva"
        Me.LblIva.TabIndex = 30
        Me.LblIva.Text = "% IVA"
        '
        'CmbIva
        '
        Me.CmbIva.Items.AddRange(New Object() {"16", "8", "0"})
        Me.CmbIva.Location = New System.Drawing.Point(130, 448)
        Me.CmbIva.Name = "CmbIva"
        Me.CmbIva.Size = New System.Drawing.Size(300, 21)
        Me.CmbIva.TabIndex = 31
        '
        'BtnBuscaArticulo
        '
        Me.BtnBuscaArticulo.Location = New System.Drawing.Point(435, 339)
        Me.BtnBuscaArticulo.Name = "BtnBuscaArticulo"
        Me.BtnBuscaArticulo.Size = New System.Drawing.Size(24, 22)
        Me.BtnBuscaArticulo.TabIndex = 32
        Me.BtnBuscaArticulo.Text = "..."
        '
        'CmdAceptar
        '
        Me.CmdAceptar.Location = New System.Drawing.Point(420, 485)
        Me.CmdAceptar.Name = "CmdAceptar"
        Me.CmdAceptar.Size = New System.Drawing.Size(75, 28)
        Me.CmdAceptar.TabIndex = 33
        Me.CmdAceptar.Text = "&Aceptar"
        '
        'CmdCancelar
        '
        Me.CmdCancelar.Location = New System.Drawing.Point(501, 485)
        Me.CmdCancelar.Name = "CmdCancelar"
        Me.CmdCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CmdCancelar.Size = New System.Drawing.Size(75, 28)
        Me.CmdCancelar.TabIndex = 34
        Me.CmdCancelar.Text = "&Cancelar"
        '
        'FrmPedArticulos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AcceptButton = Me.CmdAceptar
        Me.CancelButton = Me.CmdCancelar
        Me.ClientSize = New System.Drawing.Size(590, 525)
        Me.Controls.Add(Me.CmdCancelar)
        Me.Controls.Add(Me.CmdAceptar)
        Me.Controls.Add(Me.BtnBuscaArticulo)
        Me.Controls.Add(Me.CmbIva)
        Me.Controls.Add(Me.LblIva)
        Me.Controls.Add(Me.TxtCosto)
        Me.Controls.Add(Me.LblCosto)
        Me.Controls.Add(Me.TxtCantidad)
        Me.Controls.Add(Me.LblCantidad)
        Me.Controls.Add(Me.TxtNomArticulo)
        Me.Controls.Add(Me.LblNomArticulo)
        Me.Controls.Add(Me.TxtArticulo)
        Me.Controls.Add(Me.LblArticulo)
        Me.Controls.Add(Me.chkInterCias)
        Me.Controls.Add(Me.CmbTablaPedido)
        Me.Controls.Add(Me.LblTablaPedido)
        Me.Controls.Add(Me.TxtObservacion1)
        Me.Controls.Add(Me.LblObservacion1)
        Me.Controls.Add(Me.TxtAutoNumSuc)
        Me.Controls.Add(Me.LblAutoNumSuc)
        Me.Controls.Add(Me.TxtFormato)
        Me.Controls.Add(Me.LblFormato)
        Me.Controls.Add(Me.TxtLimite)
        Me.Controls.Add(Me.LblLimite)
        Me.Controls.Add(Me.TxtDepartamento)
        Me.Controls.Add(Me.LblDepartamento)
        Me.Controls.Add(Me.TxtNomProveedor)
        Me.Controls.Add(Me.LblNomProveedor)
        Me.Controls.Add(Me.TxtProveedor)
        Me.Controls.Add(Me.LblProveedor)
        Me.Controls.Add(Me.TxtSucursal)
        Me.Controls.Add(Me.LblSucursal)
        Me.Controls.Add(Me.TxtPedido)
        Me.Controls.Add(Me.LblPedido)
        Me.Controls.Add(Me.TxtTitulo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmPedArticulos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Articulos del Pedido"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TxtTitulo As System.Windows.Forms.TextBox
    Friend WithEvents LblPedido As System.Windows.Forms.Label
    Friend WithEvents TxtPedido As System.Windows.Forms.TextBox
    Friend WithEvents LblSucursal As System.Windows.Forms.Label
    Friend WithEvents TxtSucursal As System.Windows.Forms.TextBox
    Friend WithEvents LblProveedor As System.Windows.Forms.Label
    Friend WithEvents TxtProveedor As System.Windows.Forms.TextBox
    Friend WithEvents LblNomProveedor As System.Windows.Forms.Label
    Friend WithEvents TxtNomProveedor As System.Windows.Forms.TextBox
    Friend WithEvents LblDepartamento As System.Windows.Forms.Label
    Friend WithEvents TxtDepartamento As System.Windows.Forms.TextBox
    Friend WithEvents LblLimite As System.Windows.Forms.Label
    Friend WithEvents TxtLimite As System.Windows.Forms.TextBox
    Friend WithEvents LblFormato As System.Windows.Forms.Label
    Friend WithEvents TxtFormato As System.Windows.Forms.TextBox
    Friend WithEvents LblAutoNumSuc As System.Windows.Forms.Label
    Friend WithEvents TxtAutoNumSuc As System.Windows.Forms.TextBox
    Friend WithEvents LblObservacion1 As System.Windows.Forms.Label
    Friend WithEvents TxtObservacion1 As System.Windows.Forms.TextBox
    Friend WithEvents LblTablaPedido As System.Windows.Forms.Label
    Friend WithEvents CmbTablaPedido As System.Windows.Forms.ComboBox
    Friend WithEvents chkInterCias As System.Windows.Forms.CheckBox
    Friend WithEvents LblArticulo As System.Windows.Forms.Label
    Friend WithEvents TxtArticulo As System.Windows.Forms.TextBox
    Friend WithEvents LblNomArticulo As System.Windows.Forms.Label
    Friend WithEvents TxtNomArticulo As System.Windows.Forms.TextBox
    Friend WithEvents LblCantidad As System.Windows.Forms.Label
    Friend WithEvents TxtCantidad As System.Windows.Forms.TextBox
    Friend WithEvents LblCosto As System.Windows.Forms.Label
    Friend WithEvents TxtCosto As System.Windows.Forms.TextBox
    Friend WithEvents LblIva As System.Windows.Forms.Label
    Friend WithEvents CmbIva As System.Windows.Forms.ComboBox
    Friend WithEvents BtnBuscaArticulo As System.Windows.Forms.Button
    Friend WithEvents CmdAceptar As System.Windows.Forms.Button
    Friend WithEvents CmdCancelar As System.Windows.Forms.Button
End Class
