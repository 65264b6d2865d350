<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSelCtaCtbConceptos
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.DgvConceptos = New System.Windows.Forms.DataGridView()
        Me.txtClaveDepto = New System.Windows.Forms.TextBox()
        Me.LbltxtClaveDepto = New System.Windows.Forms.Label()
        Me.txtTipoPedido = New System.Windows.Forms.TextBox()
        Me.LbltxtTipoPedido = New System.Windows.Forms.Label()
        Me.txt_Id_Empleado = New System.Windows.Forms.TextBox()
        Me.Lbltxt_Id_Empleado = New System.Windows.Forms.Label()
        Me.CmdCancelar = New System.Windows.Forms.Button()
        Me.CmdAceptar = New System.Windows.Forms.Button()
        CType(Me.DgvConceptos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LbltxtClaveDepto
        '
        Me.LbltxtClaveDepto.Location = New System.Drawing.Point(8, 11)
        Me.LbltxtClaveDepto.Name = "LbltxtClaveDepto"
        Me.LbltxtClaveDepto.Size = New System.Drawing.Size(75, 18)
        Me.LbltxtClaveDepto.Text = "Depto"
        '
        'txtClaveDepto
        '
        Me.txtClaveDepto.Location = New System.Drawing.Point(86, 8)
        Me.txtClaveDepto.Name = "txtClaveDepto"
        Me.txtClaveDepto.ReadOnly = True
        Me.txtClaveDepto.Size = New System.Drawing.Size(140, 20)
        '
        'LbltxtTipoPedido
        '
        Me.LbltxtTipoPedido.Location = New System.Drawing.Point(240, 11)
        Me.LbltxtTipoPedido.Name = "LbltxtTipoPedido"
        Me.LbltxtTipoPedido.Size = New System.Drawing.Size(75, 18)
        Me.LbltxtTipoPedido.Text = "Tipo"
        '
        'txtTipoPedido
        '
        Me.txtTipoPedido.Location = New System.Drawing.Point(318, 8)
        Me.txtTipoPedido.Name = "txtTipoPedido"
        Me.txtTipoPedido.ReadOnly = True
        Me.txtTipoPedido.Size = New System.Drawing.Size(100, 20)
        '
        'Lbltxt_Id_Empleado
        '
        Me.Lbltxt_Id_Empleado.Location = New System.Drawing.Point(440, 11)
        Me.Lbltxt_Id_Empleado.Name = "Lbltxt_Id_Empleado"
        Me.Lbltxt_Id_Empleado.Size = New System.Drawing.Size(75, 18)
        Me.Lbltxt_Id_Empleado.Text = "Empleado"
        '
        'txt_Id_Empleado
        '
        Me.txt_Id_Empleado.Location = New System.Drawing.Point(518, 8)
        Me.txt_Id_Empleado.Name = "txt_Id_Empleado"
        Me.txt_Id_Empleado.ReadOnly = True
        Me.txt_Id_Empleado.Size = New System.Drawing.Size(60, 20)
        '
        'DgvConceptos
        '
        Me.DgvConceptos.AllowUserToAddRows = False
        Me.DgvConceptos.AllowUserToDeleteRows = False
        Me.DgvConceptos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DgvConceptos.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DgvConceptos.Location = New System.Drawing.Point(8, 36)
        Me.DgvConceptos.MultiSelect = False
        Me.DgvConceptos.Name = "DgvConceptos"
        Me.DgvConceptos.ReadOnly = True
        Me.DgvConceptos.RowHeadersVisible = False
        Me.DgvConceptos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgvConceptos.Size = New System.Drawing.Size(544, 270)
        '
        'CmdCancelar
        '
        Me.CmdCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdCancelar.Location = New System.Drawing.Point(472, 313)
        Me.CmdCancelar.Name = "CmdCancelar"
        Me.CmdCancelar.Size = New System.Drawing.Size(75, 25)
        Me.CmdCancelar.Text = "&Cancelar"
        '
        'CmdAceptar
        '
        Me.CmdAceptar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdAceptar.Location = New System.Drawing.Point(392, 313)
        Me.CmdAceptar.Name = "CmdAceptar"
        Me.CmdAceptar.Size = New System.Drawing.Size(75, 25)
        Me.CmdAceptar.Text = "&Aceptar"
        '
        'FrmSelCtaCtbConceptos
        '
        Me.ClientSize = New System.Drawing.Size(560, 345)
        Me.Controls.Add(Me.LbltxtClaveDepto)
        Me.Controls.Add(Me.txtClaveDepto)
        Me.Controls.Add(Me.LbltxtTipoPedido)
        Me.Controls.Add(Me.txtTipoPedido)
        Me.Controls.Add(Me.Lbltxt_Id_Empleado)
        Me.Controls.Add(Me.txt_Id_Empleado)
        Me.Controls.Add(Me.DgvConceptos)
        Me.Controls.Add(Me.CmdCancelar)
        Me.Controls.Add(Me.CmdAceptar)
        Me.MinimizeBox = False
        Me.Name = "FrmSelCtaCtbConceptos"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Seleccionar Concepto de Gasto"
        CType(Me.DgvConceptos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents LbltxtClaveDepto As System.Windows.Forms.Label
    Friend WithEvents txtClaveDepto As System.Windows.Forms.TextBox
    Friend WithEvents LbltxtTipoPedido As System.Windows.Forms.Label
    Friend WithEvents txtTipoPedido As System.Windows.Forms.TextBox
    Friend WithEvents Lbltxt_Id_Empleado As System.Windows.Forms.Label
    Friend WithEvents txt_Id_Empleado As System.Windows.Forms.TextBox
    Friend WithEvents DgvConceptos As System.Windows.Forms.DataGridView
    Friend WithEvents CmdCancelar As System.Windows.Forms.Button
    Friend WithEvents CmdAceptar As System.Windows.Forms.Button
End Class
