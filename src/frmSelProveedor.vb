Option Strict Off
Option Explicit On

' Selector de proveedores de la empresa del tipo de CboTipo (PROVEEDOR o ACREEDOR; todos si va
' vacio): deja la clave elegida en Glb_Proveedor y se cierra.
Public Class frmSelProveedor

    Private Sub LlenaGrid()
        Try
            DgvProveedores.DataSource = DameTabla("SELECT Proveedor, Nombre, RFC, Tipo FROM Proveedores WHERE Id_Empresa = @Id_Empresa AND (@Tipo = '' OR Tipo = @Tipo) ORDER BY Nombre",
                                                  "@Id_Empresa", Trim(Glb_Id_Empresa), "@Tipo", Trim(CboTipo.Text))
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Proveedores")
        End Try
    End Sub

    Private Sub frmSelProveedor_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then LlenaGrid()
    End Sub

    Private Sub CboTipo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboTipo.SelectedIndexChanged
        If Me.Visible Then LlenaGrid()
    End Sub

    Private Sub CmdAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdAceptar.Click
        If DgvProveedores.CurrentRow Is Nothing Then Exit Sub
        Glb_Proveedor = Trim(DgvProveedores.CurrentRow.Cells("Proveedor").Value.ToString)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub DgvProveedores_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DgvProveedores.CellDoubleClick
        ' Se acepta despues del evento: cerrar la forma dentro de el hace fallar al grid de Mono.
        If e.RowIndex >= 0 Then BeginInvoke(New MethodInvoker(AddressOf CmdAceptar.PerformClick))
    End Sub

End Class
