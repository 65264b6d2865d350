<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmComSolicitaAutorizacion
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
        Me.LblTipoAutorizacion = New System.Windows.Forms.Label()
        Me.txtTipoAutorizacion = New System.Windows.Forms.TextBox()
        Me.LblTabla = New System.Windows.Forms.Label()
        Me.txtTabla = New System.Windows.Forms.TextBox()
        Me.LblMovimiento = New System.Windows.Forms.Label()
        Me.txtMovimiento = New System.Windows.Forms.TextBox()
        Me.LblDocumento = New System.Windows.Forms.Label()
        Me.txtDocumento = New System.Windows.Forms.TextBox()
        Me.Lbl_Id_Sucursal = New System.Windows.Forms.Label()
        Me.txt_Id_Sucursal = New System.Windows.Forms.TextBox()
        Me.LblId_Proveedor = New System.Windows.Forms.Label()
        Me.txtId_Proveedor = New System.Windows.Forms.TextBox()
        Me.LblProveedor = New System.Windows.Forms.Label()
        Me.TxtProveedor = New System.Windows.Forms.TextBox()
        Me.LblTotal = New System.Windows.Forms.Label()
        Me.txtTotal = New System.Windows.Forms.TextBox()
        Me.LblDeptoAutoriza = New System.Windows.Forms.Label()
        Me.txtDeptoAutoriza = New System.Windows.Forms.TextBox()
        Me.LblFechaSolicitud = New System.Windows.Forms.Label()
        Me.txtFechaSolicitud = New System.Windows.Forms.TextBox()
        Me.LblConcepto = New System.Windows.Forms.Label()
        Me.txtConcepto = New System.Windows.Forms.TextBox()
        Me.LblComentarios = New System.Windows.Forms.Label()
        Me.txtComentarios = New System.Windows.Forms.TextBox()
        Me.CmdEnviar = New System.Windows.Forms.Button()
        Me.CmdCancelar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LblTipoAutorizacion
        '
        Me.LblTipoAutorizacion.AutoSize = True
        Me.LblTipoAutorizacion.Location = New System.Drawing.Point(10, 18)
        Me.LblTipoAutorizacion.Name = "LblTipoAutorizacion"
        Me.LblTipoAutorizacion.TabIndex = 0
        Me.LblTipoAutorizacion.Text = "Tipo"
        '
        'txtTipoAutorizacion
        '
        Me.txtTipoAutorizacion.Location = New System.Drawing.Point(130, 15)
        Me.txtTipoAutorizacion.Name = "txtTipoAutorizacion"
        Me.txtTipoAutorizacion.ReadOnly = True
        Me.txtTipoAutorizacion.Size = New System.Drawing.Size(330, 20)
        Me.txtTipoAutorizacion.TabIndex = 1
        '
        'LblTabla
        '
        Me.LblTabla.AutoSize = True
        Me.LblTabla.Location = New System.Drawing.Point(10, 45)
        Me.LblTabla.Name = "LblTabla"
        Me.LblTabla.TabIndex = 2
        Me.LblTabla.Text = "Tabla"
        '
        'txtTabla
        '
        Me.txtTabla.Location = New System.Drawing.Point(130, 42)
        Me.txtTabla.Name = "txtTabla"
        Me.txtTabla.ReadOnly = True
        Me.txtTabla.Size = New System.Drawing.Size(330, 20)
        Me.txtTabla.TabIndex = 3
        '
        'LblMovimiento
        '
        Me.LblMovimiento.AutoSize = True
        Me.LblMovimiento.Location = New System.Drawing.Point(10, 72)
        Me.LblMovimiento.Name = "LblMovimiento"
        Me.LblMovimiento.TabIndex = 4
        Me.LblMovimiento.Text = "Documento"
        '
        'txtMovimiento
        '
        Me.txtMovimiento.Location = New System.Drawing.Point(130, 69)
        Me.txtMovimiento.Name = "txtMovimiento"
        Me.txtMovimiento.ReadOnly = True
        Me.txtMovimiento.Size = New System.Drawing.Size(330, 20)
        Me.txtMovimiento.TabIndex = 5
        '
        'LblDocumento
        '
        Me.LblDocumento.AutoSize = True
        Me.LblDocumento.Location = New System.Drawing.Point(10, 99)
        Me.LblDocumento.Name = "LblDocumento"
        Me.LblDocumento.TabIndex = 6
        Me.LblDocumento.Text = "Tipo Documento"
        '
        'txtDocumento
        '
        Me.txtDocumento.Location = New System.Drawing.Point(130, 96)
        Me.txtDocumento.Name = "txtDocumento"
        Me.txtDocumento.ReadOnly = True
        Me.txtDocumento.Size = New System.Drawing.Size(330, 20)
        Me.txtDocumento.TabIndex = 7
        '
        'Lbl_Id_Sucursal
        '
        Me.Lbl_Id_Sucursal.AutoSize = True
        Me.Lbl_Id_Sucursal.Location = New System.Drawing.Point(10, 126)
        Me.Lbl_Id_Sucursal.Name = "Lbl_Id_Sucursal"
        Me.Lbl_Id_Sucursal.TabIndex = 8
        Me.Lbl_Id_Sucursal.Text = "Sucursal"
        '
        'txt_Id_Sucursal
        '
        Me.txt_Id_Sucursal.Location = New System.Drawing.Point(130, 123)
        Me.txt_Id_Sucursal.Name = "txt_Id_Sucursal"
        Me.txt_Id_Sucursal.ReadOnly = True
        Me.txt_Id_Sucursal.Size = New System.Drawing.Size(330, 20)
        Me.txt_Id_Sucursal.TabIndex = 9
        '
        'LblId_Proveedor
        '
        Me.LblId_Proveedor.AutoSize = True
        Me.LblId_Proveedor.Location = New System.Drawing.Point(10, 153)
        Me.LblId_Proveedor.Name = "LblId_Proveedor"
        Me.LblId_Proveedor.TabIndex = 10
        Me.LblId_Proveedor.Text = "Proveedor"
        '
        'txtId_Proveedor
        '
        Me.txtId_Proveedor.Location = New System.Drawing.Point(130, 150)
        Me.txtId_Proveedor.Name = "txtId_Proveedor"
        Me.txtId_Proveedor.ReadOnly = True
        Me.txtId_Proveedor.Size = New System.Drawing.Size(330, 20)
        Me.txtId_Proveedor.TabIndex = 11
        '
        'LblProveedor
        '
        Me.LblProveedor.AutoSize = True
        Me.LblProveedor.Location = New System.Drawing.Point(10, 180)
        Me.LblProveedor.Name = "LblProveedor"
        Me.LblProveedor.TabIndex = 12
        Me.LblProveedor.Text = "Nombre Proveedor"
        '
        'TxtProveedor
        '
        Me.TxtProveedor.Location = New System.Drawing.Point(130, 177)
        Me.TxtProveedor.Name = "TxtProveedor"
        Me.TxtProveedor.ReadOnly = True
        Me.TxtProveedor.Size = New System.Drawing.Size(330, 20)
        Me.TxtProveedor.TabIndex = 13
        '
        'LblTotal
        '
        Me.LblTotal.AutoSize = True
        Me.LblTotal.Location = New System.Drawing.Point(10, 207)
        Me.LblTotal.Name = "LblTotal"
        Me.LblTotal.TabIndex = 14
        Me.LblTotal.Text = "Total"
        '
        'txtTotal
        '
        Me.txtTotal.Location = New System.Drawing.Point(130, 204)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.ReadOnly = True
        Me.txtTotal.Size = New System.Drawing.Size(330, 20)
        Me.txtTotal.TabIndex = 15
        '
        'LblDeptoAutoriza
        '
        Me.LblDeptoAutoriza.AutoSize = True
        Me.LblDeptoAutoriza.Location = New System.Drawing.Point(10, 234)
        Me.LblDeptoAutoriza.Name = "LblDeptoAutoriza"
        Me.LblDeptoAutoriza.TabIndex = 16
        Me.LblDeptoAutoriza.Text = "Depto Autoriza"
        '
        'txtDeptoAutoriza
        '
        Me.txtDeptoAutoriza.Location = New System.Drawing.Point(130, 231)
        Me.txtDeptoAutoriza.Name = "txtDeptoAutoriza"
        Me.txtDeptoAutoriza.ReadOnly = True
        Me.txtDeptoAutoriza.Size = New System.Drawing.Size(330, 20)
        Me.txtDeptoAutoriza.TabIndex = 17
        '
        'LblFechaSolicitud
        '
        Me.LblFechaSolicitud.AutoSize = True
        Me.LblFechaSolicitud.Location = New System.Drawing.Point(10, 261)
        Me.LblFechaSolicitud.Name = "LblFechaSolicitud"
        Me.LblFechaSolicitud.TabIndex = 18
        Me.LblFechaSolicitud.Text = "Fecha Solicitud"
        '
        'txtFechaSolicitud
        '
        Me.txtFechaSolicitud.Location = New System.Drawing.Point(130, 258)
        Me.txtFechaSolicitud.Name = "txtFechaSolicitud"
        Me.txtFechaSolicitud.ReadOnly = True
        Me.txtFechaSolicitud.Size = New System.Drawing.Size(330, 20)
        Me.txtFechaSolicitud.TabIndex = 19
        '
        'LblConcepto
        '
        Me.LblConcepto.AutoSize = True
        Me.LblConcepto.Location = New System.Drawing.Point(10, 288)
        Me.LblConcepto.Name = "LblConcepto"
        Me.LblConcepto.TabIndex = 20
        Me.LblConcepto.Text = "Concepto"
        '
        'txtConcepto
        '
        Me.txtConcepto.Location = New System.Drawing.Point(130, 285)
        Me.txtConcepto.Name = "txtConcepto"
        Me.txtConcepto.ReadOnly = True
        Me.txtConcepto.Size = New System.Drawing.Size(330, 20)
        Me.txtConcepto.TabIndex = 21
        '
        'LblComentarios
        '
        Me.LblComentarios.AutoSize = True
        Me.LblComentarios.Location = New System.Drawing.Point(10, 315)
        Me.LblComentarios.Name = "LblComentarios"
        Me.LblComentarios.TabIndex = 22
        Me.LblComentarios.Text = "Comentarios"
        '
        'txtComentarios
        '
        Me.txtComentarios.Location = New System.Drawing.Point(130, 312)
        Me.txtComentarios.Name = "txtComentarios"
        Me.txtComentarios.Size = New System.Drawing.Size(330, 20)
        Me.txtComentarios.TabIndex = 23
        '
        'CmdEnviar
        '
        Me.CmdEnviar.Location = New System.Drawing.Point(304, 344)
        Me.CmdEnviar.Name = "CmdEnviar"
        Me.CmdEnviar.Size = New System.Drawing.Size(75, 28)
        Me.CmdEnviar.TabIndex = 24
        Me.CmdEnviar.Text = "&Enviar"
        '
        'CmdCancelar
        '
        Me.CmdCancelar.Location = New System.Drawing.Point(385, 344)
        Me.CmdCancelar.Name = "CmdCancelar"
        Me.CmdCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CmdCancelar.Size = New System.Drawing.Size(75, 28)
        Me.CmdCancelar.TabIndex = 25
        Me.CmdCancelar.Text = "&Cancelar"
        '
        'FrmComSolicitaAutorizacion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AcceptButton = Me.CmdEnviar
        Me.CancelButton = Me.CmdCancelar
        Me.ClientSize = New System.Drawing.Size(475, 384)
        Me.Controls.Add(Me.CmdCancelar)
        Me.Controls.Add(Me.CmdEnviar)
        Me.Controls.Add(Me.txtComentarios)
        Me.Controls.Add(Me.LblComentarios)
        Me.Controls.Add(Me.txtConcepto)
        Me.Controls.Add(Me.LblConcepto)
        Me.Controls.Add(Me.txtFechaSolicitud)
        Me.Controls.Add(Me.LblFechaSolicitud)
        Me.Controls.Add(Me.txtDeptoAutoriza)
        Me.Controls.Add(Me.LblDeptoAutoriza)
        Me.Controls.Add(Me.txtTotal)
        Me.Controls.Add(Me.LblTotal)
        Me.Controls.Add(Me.TxtProveedor)
        Me.Controls.Add(Me.LblProveedor)
        Me.Controls.Add(Me.txtId_Proveedor)
        Me.Controls.Add(Me.LblId_Proveedor)
        Me.Controls.Add(Me.txt_Id_Sucursal)
        Me.Controls.Add(Me.Lbl_Id_Sucursal)
        Me.Controls.Add(Me.txtDocumento)
        Me.Controls.Add(Me.LblDocumento)
        Me.Controls.Add(Me.txtMovimiento)
        Me.Controls.Add(Me.LblMovimiento)
        Me.Controls.Add(Me.txtTabla)
        Me.Controls.Add(Me.LblTabla)
        Me.Controls.Add(Me.txtTipoAutorizacion)
        Me.Controls.Add(Me.LblTipoAutorizacion)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmComSolicitaAutorizacion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Solicitud de Autorizacion"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LblTipoAutorizacion As System.Windows.Forms.Label
    Friend WithEvents txtTipoAutorizacion As System.Windows.Forms.TextBox
    Friend WithEvents LblTabla As System.Windows.Forms.Label
    Friend WithEvents txtTabla As System.Windows.Forms.TextBox
    Friend WithEvents LblMovimiento As System.Windows.Forms.Label
    Friend WithEvents txtMovimiento As System.Windows.Forms.TextBox
    Friend WithEvents LblDocumento As System.Windows.Forms.Label
    Friend WithEvents txtDocumento As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Id_Sucursal As System.Windows.Forms.Label
    Friend WithEvents txt_Id_Sucursal As System.Windows.Forms.TextBox
    Friend WithEvents LblId_Proveedor As System.Windows.Forms.Label
    Friend WithEvents txtId_Proveedor As System.Windows.Forms.TextBox
    Friend WithEvents LblProveedor As System.Windows.Forms.Label
    Friend WithEvents TxtProveedor As System.Windows.Forms.TextBox
    Friend WithEvents LblTotal As System.Windows.Forms.Label
    Friend WithEvents txtTotal As System.Windows.Forms.TextBox
    Friend WithEvents LblDeptoAutoriza As System.Windows.Forms.Label
    Friend WithEvents txtDeptoAutoriza As System.Windows.Forms.TextBox
    Friend WithEvents LblFechaSolicitud As System.Windows.Forms.Label
    Friend WithEvents txtFechaSolicitud As System.Windows.Forms.TextBox
    Friend WithEvents LblConcepto As System.Windows.Forms.Label
    Friend WithEvents txtConcepto As System.Windows.Forms.TextBox
    Friend WithEvents LblComentarios As System.Windows.Forms.Label
    Friend WithEvents txtComentarios As System.Windows.Forms.TextBox
    Friend WithEvents CmdEnviar As System.Windows.Forms.Button
    Friend WithEvents CmdCancelar As System.Windows.Forms.Button
End Class
