Option Strict Off
Option Explicit On

' Registros de logistica del pedido de txtPedido (Prov.LogisticaPedidos).
Public Class frmInfoLogisticaPedidoPoveedor

    ''' <summary>
    ''' The list reloads each time the form is shown, oldest entry first. If the query fails, the
    ''' error is shown and the grid keeps its earlier rows.
    ''' </summary>
    Private Sub frmInfoLogisticaPedidoPoveedor_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Not Me.Visible Then Exit Sub
        Try
            DgvLogistica.DataSource = DameTabla("SELECT Fecha, Estatus, Comentarios, Id_Usuario FROM Prov.LogisticaPedidos WHERE Pedido = @Pedido ORDER BY Fecha",
                                                "@Pedido", Trim(txtPedido.Text))
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Logistica del Pedido")
        End Try
    End Sub

End Class
