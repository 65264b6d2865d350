' Creates or updates the cost row in the Costos table that links an article to a provider for the
' current company. CmdAceptar_Click checks that the article and provider exist and that the cost
' is numeric, then uses TxtAccion to choose the write. "ALTA" inserts a new row once the pair is
' confirmed not to be linked yet, and any other value updates the existing row and shifts the old
' cost into CostoAnterior. Both writes use the connection from Glb_cnnServer() and take the
' company and user from Glb_Id_Empresa and Glb_Usuario. The search buttons fill the code and name
' boxes from modal selection dialogs, and a successful save clears the boxes and closes the form.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Public Class frmAltaCostos

    ''' <summary>
    ''' Checks run in a fixed order: article, provider, then cost. The first failure selects the
    ''' offending text, focuses it and returns, so nothing is written unless all three pass.
    ''' </summary>
    Private Sub CmdAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdAceptar.Click
        If ExisteArticulo(Trim(TxtArticulo.Text), "", Nothing) <= 0 Then
            MsgBox("El Artículo : " & Trim(TxtArticulo.Text) & " No Existe en la Base de Datos, Verifica Informacion.", MsgBoxStyle.Critical, "Articulo Inexistente")
            TxtArticulo.SelectionStart = 0
            TxtArticulo.SelectionLength = Len(TxtArticulo.Text)
            TxtArticulo.Focus()
            Exit Sub
        End If

        If ExisteProveedor(Trim(TxtProveedor.Text)) <= 0 Then
            MsgBox("El Proveedor : " & Trim(TxtProveedor.Text) & " No Existe en la Base de Datos, Verifica Informacion.", MsgBoxStyle.Critical, "Proveedor Inexistente")
            TxtProveedor.SelectionStart = 0
            TxtProveedor.SelectionLength = Len(TxtProveedor.Text)
            TxtProveedor.Focus()
            Exit Sub
        End If

        ' IsNumeric accepts negative text such as "-5", so this check alone lets it through;
        ' txtCostoActual_LostFocus is where negatives are turned back to "0.00".
        If IsNumeric(txtCostoActual.Text) = False Then
            MsgBox("El Costo Del Articulo Es Incorrecto, Verifica Informacion", MsgBoxStyle.Critical, "Costo Incorrecto")
            txtCostoActual.SelectionStart = 0
            txtCostoActual.SelectionLength = Len(txtCostoActual.Text)
            txtCostoActual.Focus()
            Exit Sub
        End If

        ' Only the exact trimmed text "ALTA" inserts; any other value, including an empty box,
        ' takes the update path.
        Select Case Trim(TxtAccion.Text)
            Case "ALTA"
                ' A result of one or more means the pair already has a row, so inserting again
                ' would duplicate it.
                If ExisteRelacionArticuloProveedor(Trim(TxtProveedor.Text), Trim(TxtArticulo.Text)) >= 1 Then
                    MsgBox("La Relacion Articulo - Proveedor : " & Trim(TxtArticulo.Text) & " - " & Trim(TxtProveedor.Text) & ", ya Existe en la Base de Datos, Verifica Informacion.", MsgBoxStyle.Critical, "Relacion Existente")
                    TxtArticulo.SelectionStart = 0
                    TxtArticulo.SelectionLength = Len(TxtArticulo.Text)
                    TxtArticulo.Focus()
                    Exit Sub
                Else
                    ' InsertaCosto returns True whenever its command runs without throwing, and an
                    ' exception from it is not caught here.
                    If InsertaCosto() = True Then
                        MsgBox("La Relacion Articulo-Proveedor Se Registro Correctamente", MsgBoxStyle.Information, "Pedido ")
                        Reset()
                        Me.Close()
                        Exit Sub
                    End If
                End If

            Case Else
                ' ActualizaCosto returns -1 only after a row changed. When no row matches, it
                ' shows its own message and returns 0, so the form stays open for correction.
                If ActualizaCosto() = -1 Then
                    MsgBox("La Relacion Articulo-Proveedor Se Actualizo Correctamente", MsgBoxStyle.Information, "Pedido ")
                    Reset()
                    Me.Close()
                    Exit Sub
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Puts the boxes back to empty with a cost of "0". TxtAccion is not touched.
    ''' </summary>
    Private Sub Reset()
        TxtArticulo.Text = ""
        TxtNomArticulo.Text = ""
        TxtProveedor.Text = ""
        TxtNomProveedor.Text = ""
        txtCostoActual.Text = "0"
    End Sub

    ''' <summary>
    ''' The cost and both dates are written into the SQL text, while provider, article, user and
    ''' company go in as parameters. In SQL Server, CostoAnterior = CostoActual reads the value from
    ''' before this statement, so the old cost is kept as the previous one.
    ''' </summary>
    Private Function ActualizaCosto() As Integer
        Dim Consulta_sql As String = ""
        Dim miComando As SqlCommand

        Consulta_sql = ""
        Consulta_sql = Consulta_sql & " Update Costos "
        Consulta_sql = Consulta_sql & " Set    CostoAnterior = CostoActual, "
        ' CDbl then CStr normalizes the text through the current culture, so an input of " 12.50"
        ' is written as "12.5".
        Consulta_sql = Consulta_sql & "        CostoActual = '" & CStr(CDbl(txtCostoActual.Text)) & "', "
        ' FechaCamb gets today's date only, while Fum below gets the full timestamp. Both use the
        ' yyyy/MM/dd order.
        Consulta_sql = Consulta_sql & "        FechaCamb   = '" & Format(Date.Today, "yyyy/MM/dd") & "', "
        Consulta_sql = Consulta_sql & "        Id_Usuario  = @Id_Usuario, "
        Consulta_sql = Consulta_sql & "        Fum         = '" & Format(Date.Now, "yyyy/MM/dd HH:mm:ss") & "' "
        Consulta_sql = Consulta_sql & " Where  Proveedor   = @Proveedor   "
        Consulta_sql = Consulta_sql & " And    Articulo    = @Articulo    "
        Consulta_sql = Consulta_sql & " And    Id_Empresa  = @Id_Empresa    "

        miComando = New SqlCommand(Consulta_sql, Glb_cnnServer())
        miComando.Parameters.AddWithValue("@Id_Usuario", Trim(Glb_Usuario))
        miComando.Parameters.AddWithValue("@Proveedor", Trim(TxtProveedor.Text))
        miComando.Parameters.AddWithValue("@Articulo", Trim(TxtArticulo.Text))
        miComando.Parameters.AddWithValue("@Id_Empresa", Trim(Glb_Id_Empresa))
        ' A pair with no cost row for this company matches no row, so nothing is saved.
        If miComando.ExecuteNonQuery() = 0 Then
            MsgBox("La Relacion Articulo - Proveedor : " & Trim(TxtArticulo.Text) & " - " & Trim(TxtProveedor.Text) & ", no Existe en la Base de Datos, Verifica Informacion.", MsgBoxStyle.Critical, "Relacion Inexistente")
            Exit Function
        End If

        ' These two are set only after the update changed a row.
        CostoArticuloNew = CStr(CDbl(txtCostoActual.Text))
        RefrescaCostoArticuloNew = True

        ' -1 is the value CmdAceptar_Click tests for success. An exception from ExecuteNonQuery,
        ' or no row to update, leaves this method before that point.
        ActualizaCosto = -1
    End Function

    ''' <summary>
    ''' Writes one new row with the entered cost and fixed defaults for every other column. Unlike
    ''' ActualizaCosto, it leaves CostoArticuloNew and RefrescaCostoArticuloNew unchanged.
    ''' </summary>
    Private Function InsertaCosto() As Boolean
        Dim Consulta_sql As String = ""
        Dim miComando As SqlCommand

        Consulta_sql = ""
        Consulta_sql = Consulta_sql & " Insert Into       "
        Consulta_sql = Consulta_sql & " Costos (          "
        Consulta_sql = Consulta_sql & " Id_Empresa,         "
        Consulta_sql = Consulta_sql & " Articulo,         "
        Consulta_sql = Consulta_sql & " proveedor,        "
        Consulta_sql = Consulta_sql & " grupo,            "
        Consulta_sql = Consulta_sql & " familia,          "
        Consulta_sql = Consulta_sql & " condiciongral,    "
        Consulta_sql = Consulta_sql & " condiciondscto,   "
        Consulta_sql = Consulta_sql & " refprov,          "
        Consulta_sql = Consulta_sql & " unidadcom,        "
        Consulta_sql = Consulta_sql & " capacidad,        "
        Consulta_sql = Consulta_sql & " empaque,          "
        Consulta_sql = Consulta_sql & " moneda,           "
        Consulta_sql = Consulta_sql & " costoanterior,    "
        Consulta_sql = Consulta_sql & " costoactual,      "
        Consulta_sql = Consulta_sql & " oferta,           "
        Consulta_sql = Consulta_sql & " fechacamb,        "
        Consulta_sql = Consulta_sql & " boletin,          "
        Consulta_sql = Consulta_sql & " fechafinoferta,   "
        Consulta_sql = Consulta_sql & " desctoadic,       "
        Consulta_sql = Consulta_sql & " factor,           "
        Consulta_sql = Consulta_sql & " resurtido,        "
        Consulta_sql = Consulta_sql & " orden,            "
        Consulta_sql = Consulta_sql & " basico,           "
        Consulta_sql = Consulta_sql & " diasrespuesta,    "
        Consulta_sql = Consulta_sql & " id_usuario,       "
        Consulta_sql = Consulta_sql & " fum )             "
        Consulta_sql = Consulta_sql & " Values            "
        Consulta_sql = Consulta_sql & " (@Id_Empresa,    "
        Consulta_sql = Consulta_sql & " @Articulo,    "
        Consulta_sql = Consulta_sql & " @Proveedor, "
        ' Values match the 26 listed columns by position, so adding or removing a column needs a
        ' matching change here. Grupo and familia start empty, and the two condition columns start
        ' at '0'.
        Consulta_sql = Consulta_sql & " '',   "
        Consulta_sql = Consulta_sql & " '',   "
        Consulta_sql = Consulta_sql & " '0',  "
        Consulta_sql = Consulta_sql & " '0',  "
        Consulta_sql = Consulta_sql & " '',   "
        Consulta_sql = Consulta_sql & " '',   "
        ' Capacidad starts at '1' and moneda at '$'. Empaque, between them, is empty.
        Consulta_sql = Consulta_sql & " '1',  "
        Consulta_sql = Consulta_sql & " '',   "
        Consulta_sql = Consulta_sql & " '$',  "
        ' Costoanterior starts at '0' because a new pair has no earlier cost. The entered cost
        ' fills costoactual next, normalized as in ActualizaCosto.
        Consulta_sql = Consulta_sql & " '0',  "
        Consulta_sql = Consulta_sql & " '" & CStr(CDbl(txtCostoActual.Text)) & "',  "
        Consulta_sql = Consulta_sql & " '0',  "
        Consulta_sql = Consulta_sql & " '" & Format(Date.Today, "yyyy/MM/dd") & "',   "
        Consulta_sql = Consulta_sql & " '',   "
        ' Fechafinoferta also gets today's date, the same as fechacamb.
        Consulta_sql = Consulta_sql & " '" & Format(Date.Today, "yyyy/MM/dd") & "',"
        Consulta_sql = Consulta_sql & " '0',  "
        Consulta_sql = Consulta_sql & " '0',  "
        ' Resurtido and basico start as 'NO', and the numeric columns around them start at '0'.
        Consulta_sql = Consulta_sql & " 'NO', "
        Consulta_sql = Consulta_sql & " '0',  "
        Consulta_sql = Consulta_sql & " 'NO', "
        Consulta_sql = Consulta_sql & " '0',  "
        Consulta_sql = Consulta_sql & " @Id_Usuario,"
        Consulta_sql = Consulta_sql & " '" & Format(Date.Now, "yyyy/MM/dd HH:mm:ss") & "')"
        miComando = New SqlCommand(Consulta_sql, Glb_cnnServer())
        miComando.Parameters.AddWithValue("@Id_Empresa", Trim(Glb_Id_Empresa))
        miComando.Parameters.AddWithValue("@Articulo", Trim(TxtArticulo.Text))
        miComando.Parameters.AddWithValue("@Proveedor", Trim(TxtProveedor.Text))
        miComando.Parameters.AddWithValue("@Id_Usuario", Trim(Glb_Usuario))
        ' The affected-row count is ignored. Any run that does not throw reports success.
        miComando.ExecuteNonQuery()
        InsertaCosto = True
    End Function

    ''' <summary>
    ''' Non-numeric or negative text is replaced by "0.00" and focus stays here. Other numeric
    ''' text sends focus to Aceptar.
    ''' </summary>
    Private Sub txtCostoActual_LostFocus(sender As Object, e As System.EventArgs) Handles txtCostoActual.LostFocus
        ' Or evaluates both sides, so Valor is called even for non-numeric text.
        If IsNumeric(txtCostoActual.Text) = False Or Valor(txtCostoActual.Text) < 0 Then
            ' Only a negative value gets a message. Non-numeric text is replaced silently.
            If Valor(txtCostoActual.Text) < 0 Then MsgBox("El costo del articulo debe ser un valor numerico positivo, verifica costo ", MsgBoxStyle.OkOnly, "Costo de articulo incorrecto")
            txtCostoActual.Text = "0.00"
            txtCostoActual.Focus()
            Exit Sub
        End If
        CmdAceptar.Focus()
    End Sub

    ''' <summary>
    ''' Both Salir and Cancela clear the boxes and close without writing. Cancela also tells the
    ''' user the action was cancelled.
    ''' </summary>
    Private Sub CmdSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSalir.Click
        Reset()
        Me.Close()
    End Sub

    Private Sub CmdCancela_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdCancela.Click
        Reset()
        MsgBox("Accion Cancelada", MsgBoxStyle.Exclamation, "Cancelar")
        Me.Close()
    End Sub

    Private Sub cmdBuscaArtiConsulta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBuscaArtiConsulta.Click
        ' With errors skipped, every following line still runs even if the dialog or the lookup
        ' fails. A failed assignment leaves that box with its previous text.
        On Error Resume Next
        frmSelArticulo.ShowDialog()
        ' The code comes from Glb_Articulo once the modal dialog has closed, and the name is then
        ' looked up from that code.
        TxtArticulo.Text = Trim(Glb_Articulo)
        TxtNomArticulo.Text = TraeArticulo(TxtArticulo.Text, "")
        TxtArticulo.Focus()
    End Sub

    Private Sub BtnBuscaProv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscaProv.Click
        On Error Resume Next
        frmSelProveedor.ShowDialog()
        TxtProveedor.Text = Trim(Glb_Proveedor)
        ' The name shown gets a leading space. The lookup passes the fixed kind "PROVEEDOR" with
        ' the trimmed code.
        TxtNomProveedor.Text = " " & TraeProveedor(Trim(TxtProveedor.Text), "", "PROVEEDOR")
    End Sub

End Class
