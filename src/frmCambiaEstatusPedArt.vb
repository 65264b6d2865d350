Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

' Cambia un renglon del pedido: txtOpcion 1 el estatus de la mercancia y la cantidad pedida,
' 2 el id de rastreo.
Public Class frmCambiaEstatusPedArt

    ''' <summary>
    ''' Option 1 enables status and quantity, and option 2 enables only the tracking id. Any other
    ''' value disables all three controls, and Aceptar then closes the dialog with a message.
    ''' </summary>
    Private Sub frmCambiaEstatusPedArt_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Not Me.Visible Then Exit Sub
        cboEstatusArticulo.Enabled = (Trim(txtOpcion.Text) = "1")
        TxtCantidadNueva.Enabled = (Trim(txtOpcion.Text) = "1")
        cboIdRastreo.Enabled = (Trim(txtOpcion.Text) = "2")
    End Sub

    ' La opcion es de una sola apertura: la siguiente la pone de nuevo quien abre el dialogo.
    Private Sub frmCambiaEstatusPedArt_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        txtOpcion.Text = ""
    End Sub

    Private Sub CmdAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdAceptar.Click
        Dim Sql As String
        Select Case Trim(txtOpcion.Text)
            Case "1"
                ' IsNumeric runs first, so CDbl never sees non-numeric text. Negative amounts such
                ' as -3 are rejected, while 0 is accepted.
                If Not IsNumeric(TxtCantidadNueva.Text) OrElse CDbl(TxtCantidadNueva.Text) < 0 Then
                    MsgBox("La Cantidad Nueva debe ser un numero", MsgBoxStyle.Information, "Cantidad Incorrecta")
                    Exit Sub
                End If
                ' The pending amount is computed on the server from the new quantity. For example,
                ' Pedida 10 with Recibida 4 gives CantPendiente 6, and a new quantity below
                ' Recibida makes the pending amount negative.
                Sql = "UPDATE PedidosDet SET EstatusMercancia = @Estatus, Pedida = @Cantidad, CantPendiente = @Cantidad - Recibida WHERE Pedido = @Pedido AND Renglon = @Renglon"
            Case "2"
                Sql = "UPDATE PedidosDet SET IdRastreo = @Rastreo WHERE Pedido = @Pedido AND Renglon = @Renglon"
            Case Else
                MsgBox("El pedido debe estar Actualizado para cambiar sus articulos", MsgBoxStyle.Exclamation, "Estatus Incorrecto")
                Me.Close()
                Exit Sub
        End Select
        Using Cnn As SqlConnection = Glb_cnnServer()
            ' BeginTransaction is called right away, so Glb_cnnServer must return an already open
            ' connection.
            Dim Tr As SqlTransaction = Cnn.BeginTransaction()
            Try
                Dim Cmd As New SqlCommand(Sql, Cnn, Tr)
                ' All five parameters are added for either statement, and each statement uses only
                ' the ones it names.
                Cmd.Parameters.AddWithValue("@Estatus", Trim(cboEstatusArticulo.Text))
                Cmd.Parameters.AddWithValue("@Cantidad", Valor(TxtCantidadNueva.Text))
                Cmd.Parameters.AddWithValue("@Rastreo", Trim(cboIdRastreo.Text))
                Cmd.Parameters.AddWithValue("@Pedido", Trim(TxtPedido.Text))
                ' Val turns non-numeric line text into 0.
                Cmd.Parameters.AddWithValue("@Renglon", Val(txtRenglon.Text))
                Cmd.ExecuteNonQuery()
                ' The totals update runs in the same transaction, so if it fails, the line change
                ' is rolled back with it.
                ActualizaTotalesPedido(Trim(TxtPedido.Text), Tr)
                Tr.Commit()
                Me.DialogResult = DialogResult.OK
                Me.Close()
            Catch ex As Exception
                ' After a rollback the dialog stays open and DialogResult is not set, so the user
                ' can correct the input and retry.
                Tr.Rollback()
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Error ( Estatus del Articulo )")
            End Try
        End Using
    End Sub

End Class
