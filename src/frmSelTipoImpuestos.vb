Option Strict Off
Option Explicit On

' Selector de impuestos (A trasladado, R retencion): deja la cuenta en Glb_CtaCtbImpuesto, el
' concepto en Glb_ConceptoImpuesto, el tipo en Glb_TipoImpuesto y el porcentaje en
' Glb_Porc_Impuesto y se cierra.
Public Class frmSelTipoImpuestos

    Private Sub frmSelTipoImpuestos_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' Every showing resets the four results, with the percentage set to 0, so Cancel or
        ' closing the window leaves nothing from an earlier pick.
        If Not Me.Visible Then Exit Sub
        Glb_CtaCtbImpuesto = ""
        Glb_ConceptoImpuesto = ""
        Glb_TipoImpuesto = ""
        Glb_Porc_Impuesto = 0
        Try
            ' Sorting by Tipo first lists every A row before the R rows, each group ordered by
            ' account.
            DgvImpuestos.DataSource = DameTabla("SELECT CtaCtb, Concepto, Tipo, Porcentaje FROM CtbTipoImpuestos ORDER BY Tipo, CtaCtb")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Impuestos")
        End Try
    End Sub

    Private Sub CmdAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdAceptar.Click
        If DgvImpuestos.CurrentRow Is Nothing Then Exit Sub
        Dim Fila As DataGridViewRow = DgvImpuestos.CurrentRow
        Glb_CtaCtbImpuesto = Trim(Fila.Cells("CtaCtb").Value.ToString)
        Glb_ConceptoImpuesto = Trim(Fila.Cells("Concepto").Value.ToString)
        Glb_TipoImpuesto = Trim(Fila.Cells("Tipo").Value.ToString)
        ' The percentage is taken as stored and converted with CDec without scaling. For example,
        ' a cell holding 16 leaves 16, not 0.16.
        Glb_Porc_Impuesto = CDec(Fila.Cells("Porcentaje").Value)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub DgvImpuestos_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DgvImpuestos.CellDoubleClick
        ' Only data rows accept on double click; the header has RowIndex -1.
        If e.RowIndex >= 0 Then CmdAceptar.PerformClick()
    End Sub

    Private Sub CmdCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdCancelar.Click
        ' Cancel keeps the values cleared on showing, with the percentage at 0.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
