Option Strict Off
Option Explicit On

' Selector del catalogo de articulos: deja la clave elegida en Glb_Articulo y se cierra.
Public Class frmSelArticulo

    Private Sub frmSelArticulo_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Not Me.Visible Then Exit Sub
        Try
            DgvArticulos.DataSource = DameTabla("SELECT Articulo, Nombre FROM alm.Articulos ORDER BY Nombre")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Articulos")
        End Try
    End Sub

    Private Sub CmdAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdAceptar.Click
        If DgvArticulos.CurrentRow Is Nothing Then Exit Sub
        Glb_Articulo = Trim(DgvArticulos.CurrentRow.Cells("Articulo").Value.ToString)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub DgvArticulos_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DgvArticulos.CellDoubleClick
        ' Se acepta despues del evento: cerrar la forma dentro de el hace fallar al grid de Mono.
        If e.RowIndex >= 0 Then BeginInvoke(New MethodInvoker(AddressOf CmdAceptar.PerformClick))
    End Sub

End Class
