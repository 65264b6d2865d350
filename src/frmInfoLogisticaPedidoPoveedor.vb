Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

' Registros de logistica del pedido de txtPedido (Prov.LogisticaPedidos).
Public Class frmInfoLogisticaPedidoPoveedor

    Private Sub frmInfoLogisticaPedidoPoveedor_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Not Me.Visible Then Exit Sub
        Try
            Dim Tabla As New DataTable
            Using Cnn As SqlConnection = Glb_cnnServer()
                Dim Cmd As New SqlCommand("SELECT Fecha, Estatus, Comentarios, Id_Usuario FROM Prov.LogisticaPedidos WHERE Pedido = @Pedido ORDER BY Fecha", Cnn)
                Cmd.Parameters.AddWithValue("@Pedido", Trim(txtPedido.Text))
                Tabla.Load(Cmd.ExecuteReader())
            End Using
            DgvLogistica.DataSource = Tabla
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Logistica del Pedido")
        End Try
    End Sub

End Class
