<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInfoLogisticaPedidoPoveedor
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
        Me.txtPedido = New System.Windows.Forms.TextBox()
        Me.DgvLogistica = New System.Windows.Forms.DataGridView()
        Me.CmdCerrar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LblPedido
        '
        Me.LblPedido.AutoSize = True
        Me.LblPedido.Location = New System.Drawing.Point(10, 15)
        Me.LblPedido.Name = "LblPedido"
        Me.LblPedido.TabIndex = 0
        Me.LblPedido.Text = "Pedido"
        '
        'txtPedido
        '
        Me.txtPedido.Location = New System.Drawing.Point(60, 12)
        Me.txtPedido.Name = "txtPedido"
        Me.txtPedido.ReadOnly = True
        Me.txtPedido.Size = New System.Drawing.Size(120, 20)
        Me.txtPedido.TabIndex = 1
        '
        'DgvLogistica
        '
        Me.DgvLogistica.Location = New System.Drawing.Point(10, 40)
        Me.DgvLogistica.Name = "DgvLogistica"
        Me.DgvLogistica.AllowUserToAddRows = False
        Me.DgvLogistica.AllowUserToDeleteRows = False
        Me.DgvLogistica.ReadOnly = True
        Me.DgvLogistica.RowHeadersVisible = False
        Me.DgvLogistica.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DgvLogistica.BackgroundColor = System.Drawing.Color.White
        Me.DgvLogistica.Size = New System.Drawing.Size(600, 260)
        Me.DgvLogistica.TabIndex = 2
        '
        'CmdCerrar
        '
        Me.CmdCerrar.Location = New System.Drawing.Point(535, 310)
        Me.CmdCerrar.Name = "CmdCerrar"
        Me.CmdCerrar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CmdCerrar.Size = New System.Drawing.Size(75, 28)
        Me.CmdCerrar.TabIndex = 3
        Me.CmdCerrar.Text = "&Cerrar"
        '
        'frmInfoLogisticaPedidoPoveedor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CmdCerrar
        Me.ClientSize = New System.Drawing.Size(620, 350)
        Me.Controls.Add(Me.CmdCerrar)
        Me.Controls.Add(Me.DgvLogistica)
        Me.Controls.Add(Me.txtPedido)
        Me.Controls.Add(Me.LblPedido)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInfoLogisticaPedidoPoveedor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Logistica del Pedido"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LblPedido As System.Windows.Forms.Label
    Friend WithEvents txtPedido As System.Windows.Forms.TextBox
    Friend WithEvents DgvLogistica As System.Windows.Forms.DataGridView
    Friend WithEvents CmdCerrar As System.Windows.Forms.Button
End Class
