Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

' Renglones de articulos de un pedido de compra (tabla de CmbTablaPedido). El modo viene en
' AccionArticulosPedidoSDet: 1 agregar, 2 modificar, 3 consultar, 4 quitar el articulo de
' TxtArticulo. Al guardar recalcula los totales del pedido y, con chkInterCias, lo marca como
' pedido inter compañias.
Public Class FrmPedArticulos

    Private Sub FrmPedArticulos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only add mode (1) lets the article be typed or searched. Add and modify (2) allow
        ' editing quantity, cost and tax, while consult (3) and remove (4) show the row read-only.
        Dim Edita As Boolean = (AccionArticulosPedidoSDet = 1 Or AccionArticulosPedidoSDet = 2)
        TxtArticulo.ReadOnly = (AccionArticulosPedidoSDet <> 1)
        BtnBuscaArticulo.Enabled = (AccionArticulosPedidoSDet = 1)
        TxtCantidad.ReadOnly = Not Edita
        TxtCosto.ReadOnly = Not Edita
        CmbIva.Enabled = Edita
        ' The 16 is only a default. It is set before TraeRenglon so that a rate derived from a
        ' saved row replaces it.
        CmbIva.Text = "16"
        Me.Text = TxtTitulo.Text
        If AccionArticulosPedidoSDet = 4 Then CmdAceptar.Text = "&Quitar"
        ' In every mode except add, the article row already exists and is loaded into the fields.
        If AccionArticulosPedidoSDet <> 1 Then TraeRenglon()
    End Sub

    ' Muestra el renglon del articulo de TxtArticulo.
    Private Sub TraeRenglon()
        Try
            Using Cnn As SqlConnection = Glb_cnnServer()
                Dim Cmd As New SqlCommand("SELECT D.Pedida, D.Costo, D.CostoNeto, D.ImpIva, A.Nombre FROM PedidosDet D INNER JOIN alm.Articulos A ON D.Articulo = A.Articulo WHERE D.Pedido = @Pedido AND D.Articulo = @Articulo", Cnn)
                Cmd.Parameters.AddWithValue("@Pedido", Trim(TxtPedido.Text))
                Cmd.Parameters.AddWithValue("@Articulo", Trim(TxtArticulo.Text))
                Using Dr As SqlDataReader = Cmd.ExecuteReader()
                    If Dr.Read() Then
                        TxtNomArticulo.Text = Trim(Dr("Nombre").ToString)
                        ' Quantity shows up to two decimals and cost up to four, so 12.500 appears
                        ' as 12.5.
                        TxtCantidad.Text = CDec(Dr("Pedida")).ToString("0.##")
                        TxtCosto.Text = CDec(Dr("Costo")).ToString("0.####")
                        ' The tax rate is recovered as a whole percent of the net cost. For
                        ' example, ImpIva 8.04 over CostoNeto 50 gives 16.08, shown as 16. A zero
                        ' net cost skips the division and keeps the default.
                        If CDec(Dr("CostoNeto")) <> 0 Then CmbIva.Text = Math.Round(CDec(Dr("ImpIva")) * 100 / CDec(Dr("CostoNeto"))).ToString
                    End If
                End Using
            End Using
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error ( Articulos del Pedido )")
        End Try
    End Sub

    Private Sub BtnBuscaArticulo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscaArticulo.Click
        ' The variable is cleared first, so closing the selector without choosing keeps the
        ' current article. The name is looked up again either way.
        Glb_Articulo = ""
        frmSelArticulo.ShowDialog()
        If Glb_Articulo <> "" Then TxtArticulo.Text = Glb_Articulo
        TxtNomArticulo.Text = TraeArticulo(TxtArticulo.Text, "")
    End Sub

    Private Sub TxtArticulo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtArticulo.LostFocus
        If Trim(TxtArticulo.Text) <> "" Then TxtNomArticulo.Text = TraeArticulo(TxtArticulo.Text, "")
    End Sub

    Private Sub CmdAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdAceptar.Click
        ' In consult mode Aceptar only closes the form. DialogResult is not set to OK.
        If AccionArticulosPedidoSDet = 3 Then
            Me.Close()
            Exit Sub
        End If
        ' Catalog and quantity checks apply only to add and modify. Removing a row skips them.
        If AccionArticulosPedidoSDet = 1 Or AccionArticulosPedidoSDet = 2 Then
            If ExisteArticulo(TxtArticulo.Text, "", Nothing) <= 0 Then
                MsgBox("El Articulo no existe en el catalogo, Verifica Articulo", MsgBoxStyle.Information, "Articulo Incorrecto")
                Exit Sub
            End If
            If Valor(TxtCantidad.Text) <= 0 Then
                MsgBox("La Cantidad debe ser mayor a cero", MsgBoxStyle.Information, "Cantidad Incorrecta")
                Exit Sub
            End If
        End If
        Dim Costo As Decimal = Valor(TxtCosto.Text)
        ' The tax amount is the cost times the rate, rounded to four decimals. For example, cost
        ' 250 at rate 16 gives 40.0000.
        Dim Iva As Decimal = Math.Round(Costo * Valor(CmbIva.Text) / 100, 4)
        Using Cnn As SqlConnection = Glb_cnnServer()
            ' Every statement below runs in this one transaction. ActualizaTotalesPedido receives
            ' the same transaction, so the row change, the intercompany flag and the totals commit
            ' or roll back together.
            Dim Tr As SqlTransaction = Cnn.BeginTransaction()
            Try
                ' One command is reused for every statement. All parameters are added once, and
                ' each CommandText uses the ones it needs.
                Dim Cmd As New SqlCommand("", Cnn, Tr)
                Cmd.Parameters.AddWithValue("@Empresa", Trim(Glb_Id_Empresa))
                Cmd.Parameters.AddWithValue("@Sucursal", Trim(TxtSucursal.Text))
                Cmd.Parameters.AddWithValue("@Pedido", Trim(TxtPedido.Text))
                Cmd.Parameters.AddWithValue("@Articulo", Trim(TxtArticulo.Text))
                Cmd.Parameters.AddWithValue("@Cantidad", Valor(TxtCantidad.Text))
                Cmd.Parameters.AddWithValue("@Costo", Costo)
                Cmd.Parameters.AddWithValue("@Iva", Iva)
                Select Case AccionArticulosPedidoSDet
                    Case 1
                        Cmd.CommandText = "SELECT COUNT(*) FROM PedidosDet WHERE Pedido = @Pedido AND Articulo = @Articulo"
                        ' An article may appear only once per order. The transaction is rolled
                        ' back before leaving.
                        If CInt(Cmd.ExecuteScalar()) > 0 Then
                            Tr.Rollback()
                            MsgBox("El Articulo ya esta en el pedido, modificalo", MsgBoxStyle.Information, "Articulo Repetido")
                            Exit Sub
                        End If
                        ' The line number is one more than the highest on the order: rows 1, 2 and
                        ' 5 give 6, and an empty order gives 1. The pending quantity starts at the
                        ' full quantity, and the net cost starts equal to the cost.
                        Cmd.CommandText = "INSERT INTO PedidosDet (Id_Empresa, Id_Sucursal, Id_Sucursal1, Pedido, Renglon, Articulo, RecPed, IdRastreo, EstatusMercancia, Pedida, Recibida, Rechazada, CantPendiente, Costo, ImpIva, CostoNeto, Descto1) " &
                            "SELECT @Empresa, @Sucursal, @Sucursal, @Pedido, COALESCE(MAX(Renglon), 0) + 1, @Articulo, '', '', '', @Cantidad, 0, 0, @Cantidad, @Costo, @Iva, @Costo, 0 FROM PedidosDet WHERE Pedido = @Pedido"
                    Case 2
                        ' The pending quantity keeps what has already been received. For example,
                        ' 10 ordered with 4 received leaves 6.
                        Cmd.CommandText = "UPDATE PedidosDet SET Pedida = @Cantidad, CantPendiente = @Cantidad - Recibida, Costo = @Costo, CostoNeto = @Costo, ImpIva = @Iva WHERE Pedido = @Pedido AND Articulo = @Articulo"
                    Case 4
                        Cmd.CommandText = "DELETE FROM PedidosDet WHERE Pedido = @Pedido AND Articulo = @Articulo"
                End Select
                Cmd.ExecuteNonQuery()
                ' The box can only set the intercompany flag on the order. An unchecked box leaves
                ' the flag as it was.
                If chkInterCias.Checked Then
                    Cmd.CommandText = "UPDATE Pedidos SET Intercia = 1 WHERE Pedido = @Pedido"
                    Cmd.ExecuteNonQuery()
                End If
                ActualizaTotalesPedido(Trim(TxtPedido.Text), Tr)
                Tr.Commit()
                ' OK tells the caller that the order changed.
                Me.DialogResult = DialogResult.OK
                Me.Close()
            Catch ex As Exception
                ' Any failure undoes every statement made in this transaction.
                Tr.Rollback()
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Error ( Articulos del Pedido )")
            End Try
        End Using
    End Sub

End Class
