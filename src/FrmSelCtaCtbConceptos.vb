Option Strict Off
Option Explicit On

' Selector de conceptos de gasto con su cuenta contable para el departamento (txtClaveDepto) y
' el tipo de pedido (txtTipoPedido): deja la cuenta en NumCuentaContable y el concepto en
' NomConceptoDetalle y se cierra.
Public Class FrmSelCtaCtbConceptos

    ''' <summary>
    ''' Runs each time the dialog is shown, so a reused instance reloads the concepts for the
    ''' current department and order type. Hiding the form also raises this event, and the early
    ''' exit skips that case.
    ''' </summary>
    Private Sub FrmSelCtaCtbConceptos_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Not Me.Visible Then Exit Sub
        ' Both globals are cleared before the query. A caller that reads them after Cancel, after
        ' closing the window or after a failed query gets empty text, not an earlier pick.
        NumCuentaContable = ""
        NomConceptoDetalle = ""
        Try
            ' Department and order type are trimmed before binding. If the query throws, the grid
            ' keeps its previous data source.
            DgvConceptos.DataSource = DameTabla("SELECT CtaCtb, Concepto FROM CtbConceptosGastos WHERE Depto = @Depto AND TipoPedido = @Tipo ORDER BY Concepto",
                                                "@Depto", Trim(txtClaveDepto.Text), "@Tipo", Trim(txtTipoPedido.Text))
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Conceptos")
        End Try
    End Sub

    Private Sub CmdAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdAceptar.Click
        ' With an empty grid there is no current row, so Aceptar does nothing and the dialog stays
        ' open.
        If DgvConceptos.CurrentRow Is Nothing Then Exit Sub
        NumCuentaContable = Trim(DgvConceptos.CurrentRow.Cells("CtaCtb").Value.ToString)
        NomConceptoDetalle = Trim(DgvConceptos.CurrentRow.Cells("Concepto").Value.ToString)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub DgvConceptos_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DgvConceptos.CellDoubleClick
        ' Header double-clicks report RowIndex -1 and are ignored. Row double-clicks reuse Aceptar
        ' through PerformClick, so both paths fill the globals the same way.
        If e.RowIndex >= 0 Then CmdAceptar.PerformClick()
    End Sub

    Private Sub CmdCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdCancelar.Click
        ' Cancel leaves both globals as they were cleared when the dialog was shown.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
