''' <summary>
''' Edits an existing fuel request. On load it fills the provider combo for the order type and
''' preselects the current provider. The modify button checks odometer, provider, litres, concept
''' and reason in that order, then sends the values to
''' Conexiones.ACT_SP_Modificacion_Pedido_X_Error. Cancel just closes the form.
''' </summary>
Public Class FrmModificarSolicitudcombustible
    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click

        Me.Close()
    End Sub
    Private Sub FrmModificarSolicitudcombustible_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The provider list is loaded using the order type in lblTipoPedido, so that label must
        ' hold its value before the form loads.
        Call Conexiones.CargaProveedorcombustible(cmbProveedor, lblTipoPedido.Text, True)
        ' This must run after the list is filled, because the current provider named in
        ' lblProveedor can only be matched against entries that already exist.
        Call VOficina.SeleccionarValorconTexto(cmbProveedor, lblProveedor.Text)
    End Sub
    Private Sub btnModificarpedido_Click(sender As Object, e As EventArgs) Handles btnModificarpedido.Click
        Me.Cursor = Cursors.WaitCursor

        ' Each check stops at the first empty field (or odometer or litres that are not a number)
        ' and resets the cursor before leaving, since the wait cursor is already set. txtOdometro
        ' starts at "0", so it fails only when cleared or not a number.
        If txtOdometro.Text.Length = 0 Or Not IsNumeric(txtOdometro.Text) Then
            MsgBox("Debe especificar alguna Odometro para realizar la modificacion ", MsgBoxStyle.Critical, "Odometro no Valido")

            txtOdometro.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub

        End If
        If cmbProveedor.Text = "SELECCIONAR" Then
            MsgBox("Debe especificar alguna Proveedor para realizar la modificacion ", MsgBoxStyle.Critical, "Proveedor no Valido")

            cmbProveedor.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub

        End If
        If txtLitros.Text.Length = 0 Or Not IsNumeric(txtLitros.Text) Then
            MsgBox("Debe especificar alguna Cantidad en litros solicitada para realizar la modificacion ", MsgBoxStyle.Critical, "Litros no Valido")

            txtLitros.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub

        End If
        If TxtConcepto.Text.Length = 0 Or TxtConcepto.Text = "" Then
            MsgBox("Debe especificar algun Concepto para realizar la modificacion ", MsgBoxStyle.Critical, "Concepto no Valido")

            TxtConcepto.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        If txtRazon.Text.Length = 0 Or txtRazon.Text = "" Then
            MsgBox("Debe especificar alguna razon para realizar la modificacion ", MsgBoxStyle.Critical, "Razon no Valido")

            Me.Cursor = Cursors.Default
            Exit Sub

        End If

        ' This is reached only when every check above passes. Litres and odometer already passed
        ' IsNumeric, so CDbl can convert them.
        Call Conexiones.ACT_SP_Modificacion_Pedido_X_Error(1, txtSolicitud.Text, CInt(cmbProveedor.SelectedValue), CDbl(txtLitros.Text), CDbl(txtOdometro.Text), Conexiones.Pub_FechayHora_Str(DpFecha.Value, 0), TxtConcepto.Text, txtRazon.Text)

        ' No confirmation is shown and the form stays open after the update.
        Me.Cursor = Cursors.Default
    End Sub
End Class
