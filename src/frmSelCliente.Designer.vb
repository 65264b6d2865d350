<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelCliente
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
        Me.LblBuscar = New System.Windows.Forms.Label()
        Me.TxtBuscar = New System.Windows.Forms.TextBox()
        Me.DgvClientes = New System.Windows.Forms.DataGridView()
        Me.CmdAceptar = New System.Windows.Forms.Button()
        Me.CmdCancelar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LblBuscar
        '
        Me.LblBuscar.AutoSize = True
        Me.LblBuscar.Location = New System.Drawing.Point(10, 15)
        Me.LblBuscar.Name = "LblBuscar"
        Me.LblBuscar.TabIndex = 0
        Me.LblBuscar.Text = "Buscar"
        '
        'TxtBuscar
        '
        Me.TxtBuscar.Location = New System.Drawing.Point(60, 12)
        Me.TxtBuscar.Name = "TxtBuscar"
        Me.TxtBuscar.Size = New System.Drawing.Size(300, 20)
        Me.TxtBuscar.TabIndex = 1
        '
        'DgvClientes
        '
        Me.DgvClientes.Location = New System.Drawing.Point(10, 40)
        Me.DgvClientes.Name = "DgvClientes"
        Me.DgvClientes.AllowUserToAddRows = False
        Me.DgvClientes.AllowUserToDeleteRows = False
        Me.DgvClientes.ReadOnly = True
        Me.DgvClientes.RowHeadersVisible = False
        Me.DgvClientes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgvClientes.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DgvClientes.BackgroundColor = System.Drawing.Color.White
        Me.DgvClientes.Size = New System.Drawing.Size(460, 260)
        Me.DgvClientes.TabIndex = 2
        '
        'CmdAceptar
        '
        Me.CmdAceptar.Location = New System.Drawing.Point(314, 310)
        Me.CmdAceptar.Name = "CmdAceptar"
        Me.CmdAceptar.Size = New System.Drawing.Size(75, 28)
        Me.CmdAceptar.TabIndex = 3
        Me.CmdAceptar.Text = "&Aceptar"
        '
        'CmdCancelar
        '
        Me.CmdCancelar.Location = New System.Drawing.Point(395, 310)
        Me.CmdCancelar.Name = "CmdCancelar"
        Me.CmdCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CmdCancelar.Size = New System.Drawing.Size(75, 28)
        Me.CmdCancelar.TabIndex = 4
        Me.CmdCancelar.Text = "&Cancelar"
        '
        'frmSelCliente
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AcceptButton = Me.CmdAceptar
        Me.CancelButton = Me.CmdCancelar
        Me.ClientSize = New System.Drawing.Size(480, 350)
        Me.Controls.Add(Me.CmdCancelar)
        Me.Controls.Add(Me.CmdAceptar)
        Me.Controls.Add(Me.DgvClientes)
        Me.Controls.Add(Me.TxtBuscar)
        Me.Controls.Add(Me.LblBuscar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSelCliente"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Seleccionar Cliente"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LblBuscar As System.Windows.Forms.Label
    Friend WithEvents TxtBuscar As System.Windows.Forms.TextBox
    Friend WithEvents DgvClientes As System.Windows.Forms.DataGridView
    Friend WithEvents CmdAceptar As System.Windows.Forms.Button
    Friend WithEvents CmdCancelar As System.Windows.Forms.Button
End Class
