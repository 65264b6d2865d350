Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

' Muestra una poliza contable: la empresa (CmbEmpresa), el numero (TxtPoliza) y la accion
' (TxtAccion, CONSULTA) llegan antes de abrirla; enseña su concepto, sus partidas y sus totales.
Public Class frmVerCtbPoliza

    Private Sub frmVerCtbPoliza_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' The header and the lines are read again on each showing, from the company and number
        ' already in the boxes.
        If Not Me.Visible Then Exit Sub
        Try
            Using Cnn As SqlConnection = Glb_cnnServer()
                ' The header row comes from CtbPolizas, keyed by the trimmed company and poliza
                ' number.
                Dim Cmd As New SqlCommand("SELECT Concepto, Cargos, Abonos FROM CtbPolizas WHERE Id_Empresa = @Empresa AND Poliza = @Poliza", Cnn)
                Cmd.Parameters.AddWithValue("@Empresa", Trim(CmbEmpresa.Text))
                Cmd.Parameters.AddWithValue("@Poliza", Trim(TxtPoliza.Text))
                Using Dr As SqlDataReader = Cmd.ExecuteReader()
                    ' On a missing poliza, Exit Sub leaves both Using blocks, disposing the reader
                    ' and the connection, and skips the lines query. The boxes and the grid keep
                    ' whatever they held before.
                    If Not Dr.Read() Then
                        MsgBox("La poliza " & Trim(TxtPoliza.Text) & " no existe", MsgBoxStyle.Exclamation, Me.Text)
                        Exit Sub
                    End If
                    TxtConcepto.Text = Trim(Dr("Concepto").ToString)
                    ' The totals are shown with two decimals and digit grouping per the regional
                    ' settings. For example, 1234.5 shows as 1,234.50 with a comma separator.
                    TxtCargos.Text = FormatNumber(Dr("Cargos"), 2)
                    TxtAbonos.Text = FormatNumber(Dr("Abonos"), 2)
                End Using
            End Using
            ' The lines are loaded only after the header connection is closed, with the same
            ' trimmed keys, in Renglon order.
            DgvPartidas.DataSource = DameTabla("SELECT Renglon, CtaCtb, Concepto, Cargo, Abono FROM CtbPolizasDet WHERE Id_Empresa = @Empresa AND Poliza = @Poliza ORDER BY Renglon",
                                               "@Empresa", Trim(CmbEmpresa.Text), "@Poliza", Trim(TxtPoliza.Text))
        Catch ex As Exception
            ' Errors from either query use the window title as the caption.
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    Private Sub CmdCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdCerrar.Click
        ' Closes the window without touching any shared value.
        Me.Close()
    End Sub

End Class
