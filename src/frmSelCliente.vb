Option Strict Off
Option Explicit On

' Selector de clientes: deja la clave y el nombre elegidos en Glb_IdCliente y Glb_NombreCliente
' y se cierra.
Public Class frmSelCliente

    ''' <summary>
    ''' Refills the grid from Clientes, matching the trimmed search text anywhere in the name or the
    ''' key. For example, "lop" becomes "%lop%", and an empty box becomes "%", so every client is
    ''' listed, ordered by name.
    ''' </summary>
    Private Sub LlenaGrid()
        Try
            DgvClientes.DataSource = DameTabla("SELECT Id_Cliente, Nombre, RFC FROM Clientes WHERE Nombre LIKE @Buscar OR Id_Cliente LIKE @Buscar ORDER BY Nombre",
                                               "@Buscar", "%" & Trim(TxtBuscar.Text) & "%")
        Catch ex As Exception
            ' A failed query never reaches the DataSource assignment, so the grid keeps its
            ' previous rows and only the message is shown.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Clientes")
        End Try
    End Sub

    Private Sub frmSelCliente_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then LlenaGrid()
    End Sub

    Private Sub TxtBuscar_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtBuscar.TextChanged
        ' Because of the Visible check, text set while the form is hidden runs no query; the grid
        ' is filled once, when the form is shown.
        If Me.Visible Then LlenaGrid()
    End Sub

    Private Sub CmdAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdAceptar.Click
        ' With no current row, as with an empty result, the button does nothing and the form stays
        ' open.
        If DgvClientes.CurrentRow Is Nothing Then Exit Sub
        Glb_IdCliente = Trim(DgvClientes.CurrentRow.Cells("Id_Cliente").Value.ToString)
        Glb_NombreCliente = Trim(DgvClientes.CurrentRow.Cells("Nombre").Value.ToString)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub DgvClientes_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DgvClientes.CellDoubleClick
        ' The header row has RowIndex -1, so only a double click on a data row accepts, through
        ' the same path as the button.
        If e.RowIndex >= 0 Then CmdAceptar.PerformClick()
    End Sub

End Class
