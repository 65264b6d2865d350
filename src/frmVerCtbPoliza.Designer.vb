<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVerCtbPoliza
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
        Me.DgvPartidas = New System.Windows.Forms.DataGridView()
        Me.CmbEmpresa = New System.Windows.Forms.ComboBox()
        Me.LblCmbEmpresa = New System.Windows.Forms.Label()
        Me.TxtPoliza = New System.Windows.Forms.TextBox()
        Me.LblTxtPoliza = New System.Windows.Forms.Label()
        Me.TxtAccion = New System.Windows.Forms.TextBox()
        Me.LblTxtAccion = New System.Windows.Forms.Label()
        Me.TxtConcepto = New System.Windows.Forms.TextBox()
        Me.LblTxtConcepto = New System.Windows.Forms.Label()
        Me.TxtCargos = New System.Windows.Forms.TextBox()
        Me.LblTxtCargos = New System.Windows.Forms.Label()
        Me.TxtAbonos = New System.Windows.Forms.TextBox()
        Me.LblTxtAbonos = New System.Windows.Forms.Label()
        Me.CmdCerrar = New System.Windows.Forms.Button()
        CType(Me.DgvPartidas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LblCmbEmpresa
        '
        Me.LblCmbEmpresa.Location = New System.Drawing.Point(8, 11)
        Me.LblCmbEmpresa.Name = "LblCmbEmpresa"
        Me.LblCmbEmpresa.Size = New System.Drawing.Size(75, 18)
        Me.LblCmbEmpresa.Text = "Empresa"
        '
        'CmbEmpresa
        '
        Me.CmbEmpresa.Enabled = False
        Me.CmbEmpresa.Location = New System.Drawing.Point(86, 8)
        Me.CmbEmpresa.Name = "CmbEmpresa"
        Me.CmbEmpresa.Size = New System.Drawing.Size(90, 21)
        '
        'LblTxtPoliza
        '
        Me.LblTxtPoliza.Location = New System.Drawing.Point(190, 11)
        Me.LblTxtPoliza.Name = "LblTxtPoliza"
        Me.LblTxtPoliza.Size = New System.Drawing.Size(75, 18)
        Me.LblTxtPoliza.Text = "Poliza"
        '
        'TxtPoliza
        '
        Me.TxtPoliza.Location = New System.Drawing.Point(268, 8)
        Me.TxtPoliza.Name = "TxtPoliza"
        Me.TxtPoliza.ReadOnly = True
        Me.TxtPoliza.Size = New System.Drawing.Size(90, 20)
        '
        'LblTxtAccion
        '
        Me.LblTxtAccion.Location = New System.Drawing.Point(370, 11)
        Me.LblTxtAccion.Name = "LblTxtAccion"
        Me.LblTxtAccion.Size = New System.Drawing.Size(75, 18)
        Me.LblTxtAccion.Text = "Accion"
        '
        'TxtAccion
        '
        Me.TxtAccion.Location = New System.Drawing.Point(448, 8)
        Me.TxtAccion.Name = "TxtAccion"
        Me.TxtAccion.ReadOnly = True
        Me.TxtAccion.Size = New System.Drawing.Size(80, 20)
        '
        'LblTxtConcepto
        '
        Me.LblTxtConcepto.Location = New System.Drawing.Point(8, 37)
        Me.LblTxtConcepto.Name = "LblTxtConcepto"
        Me.LblTxtConcepto.Size = New System.Drawing.Size(75, 18)
        Me.LblTxtConcepto.Text = "Concepto"
        '
        'TxtConcepto
        '
        Me.TxtConcepto.Location = New System.Drawing.Point(86, 34)
        Me.TxtConcepto.Name = "TxtConcepto"
        Me.TxtConcepto.ReadOnly = True
        Me.TxtConcepto.Size = New System.Drawing.Size(360, 20)
        '
        'LblTxtCargos
        '
        Me.LblTxtCargos.Location = New System.Drawing.Point(8, 63)
        Me.LblTxtCargos.Name = "LblTxtCargos"
        Me.LblTxtCargos.Size = New System.Drawing.Size(75, 18)
        Me.LblTxtCargos.Text = "Cargos"
        '
        'TxtCargos
        '
        Me.TxtCargos.Location = New System.Drawing.Point(86, 60)
        Me.TxtCargos.Name = "TxtCargos"
        Me.TxtCargos.ReadOnly = True
        Me.TxtCargos.Size = New System.Drawing.Size(100, 20)
        '
        'LblTxtAbonos
        '
        Me.LblTxtAbonos.Location = New System.Drawing.Point(190, 63)
        Me.LblTxtAbonos.Name = "LblTxtAbonos"
        Me.LblTxtAbonos.Size = New System.Drawing.Size(75, 18)
        Me.LblTxtAbonos.Text = "Abonos"
        '
        'TxtAbonos
        '
        Me.TxtAbonos.Location = New System.Drawing.Point(268, 60)
        Me.TxtAbonos.Name = "TxtAbonos"
        Me.TxtAbonos.ReadOnly = True
        Me.TxtAbonos.Size = New System.Drawing.Size(100, 20)
        '
        'DgvPartidas
        '
        Me.DgvPartidas.AllowUserToAddRows = False
        Me.DgvPartidas.AllowUserToDeleteRows = False
        Me.DgvPartidas.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DgvPartidas.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DgvPartidas.Location = New System.Drawing.Point(8, 88)
        Me.DgvPartidas.MultiSelect = False
        Me.DgvPartidas.Name = "DgvPartidas"
        Me.DgvPartidas.ReadOnly = True
        Me.DgvPartidas.RowHeadersVisible = False
        Me.DgvPartidas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgvPartidas.Size = New System.Drawing.Size(604, 260)
        '
        'CmdCerrar
        '
        Me.CmdCerrar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdCerrar.Location = New System.Drawing.Point(532, 353)
        Me.CmdCerrar.Name = "CmdCerrar"
        Me.CmdCerrar.Size = New System.Drawing.Size(75, 25)
        Me.CmdCerrar.Text = "&Cerrar"
        '
        'frmVerCtbPoliza
        '
        Me.ClientSize = New System.Drawing.Size(620, 385)
        Me.Controls.Add(Me.LblTxtPoliza)
        Me.Controls.Add(Me.TxtPoliza)
        Me.Controls.Add(Me.LblTxtAccion)
        Me.Controls.Add(Me.TxtAccion)
        Me.Controls.Add(Me.LblTxtConcepto)
        Me.Controls.Add(Me.TxtConcepto)
        Me.Controls.Add(Me.LblTxtCargos)
        Me.Controls.Add(Me.TxtCargos)
        Me.Controls.Add(Me.LblTxtAbonos)
        Me.Controls.Add(Me.TxtAbonos)
        Me.Controls.Add(Me.DgvPartidas)
        Me.Controls.Add(Me.LblCmbEmpresa)
        Me.Controls.Add(Me.CmbEmpresa)
        Me.Controls.Add(Me.CmdCerrar)
        Me.MinimizeBox = False
        Me.Name = "frmVerCtbPoliza"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Poliza Contable"
        CType(Me.DgvPartidas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents LblTxtPoliza As System.Windows.Forms.Label
    Friend WithEvents TxtPoliza As System.Windows.Forms.TextBox
    Friend WithEvents LblTxtAccion As System.Windows.Forms.Label
    Friend WithEvents TxtAccion As System.Windows.Forms.TextBox
    Friend WithEvents LblTxtConcepto As System.Windows.Forms.Label
    Friend WithEvents TxtConcepto As System.Windows.Forms.TextBox
    Friend WithEvents LblTxtCargos As System.Windows.Forms.Label
    Friend WithEvents TxtCargos As System.Windows.Forms.TextBox
    Friend WithEvents LblTxtAbonos As System.Windows.Forms.Label
    Friend WithEvents TxtAbonos As System.Windows.Forms.TextBox
    Friend WithEvents DgvPartidas As System.Windows.Forms.DataGridView
    Friend WithEvents CmdCerrar As System.Windows.Forms.Button
    Friend WithEvents LblCmbEmpresa As System.Windows.Forms.Label
    Friend WithEvents CmbEmpresa As System.Windows.Forms.ComboBox
End Class
