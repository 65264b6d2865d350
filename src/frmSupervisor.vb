Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

' Autorizacion de un supervisor: el permiso a conceder llega en txtPermisoAutorizacion; si el
' usuario y clave escritos son de un usuario con ese permiso deja Supervisor = "SI", si no "NO".
Public Class frmSupervisor

    Private Sub frmSupervisor_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            ' Showing resets Supervisor to "NO" and empties both boxes, so an earlier approval
            ' never carries into a new request; the cursor starts on the user box.
            Supervisor = "NO"
            txtUsuario.Text = ""
            txtClave.Text = ""
            txtUsuario.Focus()
        End If
    End Sub

    Private Sub CmdAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdAceptar.Click
        Try
            Dim Valido As Integer
            Using Cnn As SqlConnection = Glb_cnnServer()
                ' Counts the Gob_Usuarios rows matching both values. The user is trimmed, but the
                ' password is sent exactly as typed, so leading or trailing spaces count.
                Dim Cmd As New SqlCommand("SELECT COUNT(*) FROM Gob_Usuarios WHERE Usuario = @Usuario AND Clave = @Clave", Cnn)
                Cmd.Parameters.AddWithValue("@Usuario", Trim(txtUsuario.Text))
                Cmd.Parameters.AddWithValue("@Clave", txtClave.Text)
                ' Any count above zero means the user and password matched.
                Valido = CInt(Cmd.ExecuteScalar())
            End Using
            ' AndAlso calls ChecaPermisoDeUsuario only when the credentials matched; it receives
            ' the same trimmed user and the trimmed permission.
            If Valido > 0 AndAlso ChecaPermisoDeUsuario(Trim(txtUsuario.Text), Trim(txtPermisoAutorizacion.Text)) Then
                Supervisor = "SI"
                Me.DialogResult = DialogResult.OK
                Me.Close()
            Else
                ' The form stays open for another try, with Supervisor kept at "NO".
                Supervisor = "NO"
                MsgBox("Usuario o clave incorrectos, o sin el permiso " & Trim(txtPermisoAutorizacion.Text), MsgBoxStyle.Exclamation, "Autorizacion de Supervisor")
            End If
        Catch ex As Exception
            ' An error here happens before "SI" can be set, so Supervisor keeps its "NO" from
            ' showing or from an earlier failed try.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Autorizacion de Supervisor")
        End Try
    End Sub

    Private Sub CmdCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdCancelar.Click
        ' Cancel always reports "NO", whatever was typed.
        Supervisor = "NO"
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
