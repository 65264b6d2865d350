Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

' Solicitud de autorizacion de un documento (p. ej. un pedido de compra): la registra pendiente
' en Com_SolicitudesAutorizacion y deja su numero en el documento (Pedidos.Id_Autorizacion).
Public Class FrmComSolicitaAutorizacion

    ''' <summary>
    ''' Records the request with Estatus 'PENDIENTE' and, when the table is Pedidos, stores the new
    ''' request's number on the order, with both writes in one transaction.
    ''' </summary>
    Private Sub CmdEnviar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdEnviar.Click
        Using Cnn As SqlConnection = Glb_cnnServer()
            ' The insert and the order update run under this transaction, so they are committed or
            ' undone together.
            Dim Tr As SqlTransaction = Cnn.BeginTransaction()
            Try
                Dim Cmd As New SqlCommand("INSERT INTO Com_SolicitudesAutorizacion (TipoAutorizacion, Tabla, Movimiento, Documento, Id_Sucursal, Proveedor, NomProveedor, Total, DeptoAutoriza, FechaSolicitud, Concepto, Comentarios, Estatus, Id_Usuario) " &
                    "VALUES (@Tipo, @Tabla, @Movimiento, @Documento, @Sucursal, @Proveedor, @NomProveedor, @Total, @Depto, @Fecha, @Concepto, @Comentarios, 'PENDIENTE', @Usuario)", Cnn, Tr)
                Cmd.Parameters.AddWithValue("@Tipo", Trim(txtTipoAutorizacion.Text))
                Cmd.Parameters.AddWithValue("@Tabla", Trim(txtTabla.Text))
                Cmd.Parameters.AddWithValue("@Movimiento", Trim(txtMovimiento.Text))
                Cmd.Parameters.AddWithValue("@Documento", Trim(txtDocumento.Text))
                Cmd.Parameters.AddWithValue("@Sucursal", Trim(txt_Id_Sucursal.Text))
                Cmd.Parameters.AddWithValue("@Proveedor", Trim(txtId_Proveedor.Text))
                Cmd.Parameters.AddWithValue("@NomProveedor", Trim(TxtProveedor.Text))
                Cmd.Parameters.AddWithValue("@Total", Valor(txtTotal.Text))
                Cmd.Parameters.AddWithValue("@Depto", Trim(txtDeptoAutoriza.Text))
                ' The request date is the client machine's clock at send time, not a date taken
                ' from the form.
                Cmd.Parameters.AddWithValue("@Fecha", Now)
                Cmd.Parameters.AddWithValue("@Concepto", Trim(txtConcepto.Text))
                Cmd.Parameters.AddWithValue("@Comentarios", Trim(txtComentarios.Text))
                Cmd.Parameters.AddWithValue("@Usuario", Glb_Usuario)
                Cmd.ExecuteNonQuery()
                ' Trim and UCase make the table match ignore case and padding, so "pedidos " also
                ' links the order.
                If UCase(Trim(txtTabla.Text)) = "PEDIDOS" Then
                    ' The command and its bound parameters are reused, so @Movimiento and @Tabla
                    ' still hold the sent values. MAX(Id) takes the largest Id among requests for
                    ' that movement and table: with ids 7 and 12 present, the order gets 12.
                    Cmd.CommandText = "UPDATE Pedidos SET Id_Autorizacion = (SELECT MAX(Id) FROM Com_SolicitudesAutorizacion WHERE Movimiento = @Movimiento AND Tabla = @Tabla) WHERE Pedido = @Movimiento"
                    Cmd.ExecuteNonQuery()
                End If
                ' DialogResult becomes OK only after the commit, so the caller sees OK only when
                ' both writes succeeded.
                Tr.Commit()
                MsgBox("La Solicitud de Autorizacion del documento " & Trim(txtMovimiento.Text) & " ha sido enviada", MsgBoxStyle.Information, "Solicitud de Autorizacion")
                Me.DialogResult = DialogResult.OK
                Me.Close()
            Catch ex As Exception
                ' Any failure undoes both statements and leaves the form open for another try.
                Tr.Rollback()
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Error ( Solicitud de Autorizacion )")
            End Try
        End Using
    End Sub

End Class
