' Loads, edits and acts on orders for the form. It reads an order's header from ActFijos_Pedidos
' into the edit controls and its detail rows from ActFijos_Pedidosdet into dtDetallePedido, which
' GridArti displays. New detail rows come from CFDI XML invoice files. Stored XML or ticket images
' are viewed by writing them to the Documents folder and opening them. Grid actions delete,
' confirm, finalize or modify the selected order. These members share the form-level Pedido field,
' dtDetallePedido, RowTemDetalle and EsXml. Formatearboton has to run each time GridArti is
' rebound, because the "Ver" labels it writes are what the cell-click handler checks.
Imports System.Xml
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices.Marshal
Imports System.Net.Mail
Imports System.Security
Imports System.Security.Cryptography.X509Certificates
Imports CrystalDecisions.Shared
Imports System.Drawing.Imaging

Partial Public Class FrmLibraPedidos
    Inherits System.Windows.Forms.Form

#Region "Private Declarations"

#End Region

    ''' <summary>
    ''' Fills the header controls of the order held in the form-level Pedido field. The provider's
    ''' name comes from a correlated subquery on proveedores, so the combo box can be matched by its
    ''' text. If the query returns no row, the controls keep their previous values. If it returns
    ''' several rows, the last row read wins. id_proveedor keeps the raw provider key for later
    ''' saves.
    ''' </summary>
    Public Sub CargaModificacionPedido()
        Dim Sql As String

        Sql = "Select *,(Select nombre from proveedores where id_empresa =A.Id_Empresa And Id_Proveedor=A.Proveedor)NomProveedor"
        Sql = Sql & " from ActFijos_Pedidos A where pedido =@Pedido"
        Dim cmd As New SqlClient.SqlCommand(Sql, Conexiones.Glb_cnnServer)
        ' A Nothing Pedido is sent as an empty string rather than as a null parameter.
        cmd.Parameters.AddWithValue("@Pedido", If(Pedido, ""))
        Dim dr As SqlClient.SqlDataReader = cmd.ExecuteReader

        Cursor = Cursors.WaitCursor
        Try
            If dr.HasRows Then
                While dr.Read
                    txtVehiculoOdometro.Text = Trim(dr.Item("Kilometraje"))
                    SeleccionarValorconTexto(cmbCombustibleProveedor, Trim(dr.Item("NomProveedor")))
                    DpFecha.Value = CDate(Trim(dr.Item("Fecha")))
                    TxtConcepto.Text = Trim(dr.Item("Concepto"))
                    TxtSubtotal.Text = Trim(dr.Item("Subtotal"))
                    txtImpuestos.Text = Trim(dr.Item("Iva"))
                    txtRetenciones.Text = Trim(dr.Item("Retenciones"))
                    TxtTotal.Text = Trim(dr.Item("Total"))
                    txtCantSolicitada.Text = Trim(dr.Item("CantidadSolicitada"))
                    txtCantReal.Text = Trim(dr.Item("CantidadReal"))
                    id_proveedor = Trim(dr.Item("Proveedor"))
                End While
            End If
        Finally
            ' The reader is closed in Finally so that the shared connection is free for the next
            ' command even if a conversion above throws.
            Cursor = Cursors.Default
            dr.Close()
        End Try
        dr = Nothing
    End Sub
    ''' <summary>
    ''' Rebuilds dtDetallePedido from the order's detail rows and rebinds GridArti. Any error jumps
    ''' to L0, which resets the cursor, closes the reader and reports the error in a message box.
    ''' </summary>
    Public Sub CargaModificacionPedidoDet()
        On Error GoTo L0
        Dim Sql As String
        Dim NumReg As Integer
        Sql = "select Renglon,Articulo,Descripcion,Cantidad,Importe,impuesto,retencion,Subtotal,coalesce(Xml,'')Xml "
        Sql = Sql & " ,Ticket ,Iva,ret ,FolioTicket,fechaCarga   from ActFijos_Pedidosdet where pedido =@Pedido"

        Cursor = Cursors.WaitCursor

        Dim cmd As New SqlClient.SqlCommand(Sql, Conexiones.Glb_cnnServer)
        cmd.Parameters.AddWithValue("@Pedido", If(Pedido, ""))
        Dim dr As SqlClient.SqlDataReader = cmd.ExecuteReader

        NumReg = 0

        Cursor = Cursors.WaitCursor
        ' The table is cleared first so that reloading an order replaces its rows instead of
        ' appending duplicates.
        dtDetallePedido.Rows.Clear()
        If dr.HasRows Then


            While dr.Read
                RowTemDetalle = dtDetallePedido.NewRow
                RowTemDetalle("renglon") = Trim(dr.Item("Renglon"))
                RowTemDetalle("articulo") = Trim(dr.Item("Articulo"))
                RowTemDetalle("Fecha") = Pub_Muestra_Fecha(CDate(Trim(dr.Item("fechaCarga"))), 0)
                RowTemDetalle("concepto") = Trim(dr.Item("Descripcion"))
                RowTemDetalle("cantidad") = Trim(dr.Item("Cantidad"))
                ' The database columns map onto differently named table columns: Importe becomes
                ' Subtotal, Impuesto becomes impuestos and Subtotal becomes Total. retenciones is
                ' always stored as 0 here.
                RowTemDetalle("Subtotal") = CDbl(Trim(dr.Item("Importe")))
                RowTemDetalle("iva") = CDbl(Trim(dr.Item("iva")))
                RowTemDetalle("ret") = CDbl(Trim(dr.Item("ret")))
                RowTemDetalle("impuestos") = CDbl(Trim(dr.Item("Impuesto")))
                RowTemDetalle("retenciones") = 0
                RowTemDetalle("Total") = CDbl(Trim(dr.Item("Subtotal")))
                RowTemDetalle("Xml") = Trim(dr.Item("Xml"))
                RowTemDetalle("Ticket") = dr.Item("Ticket")
                RowTemDetalle("FolioTicket") = dr.Item("FolioTicket")
                dtDetallePedido.Rows.Add(RowTemDetalle)
            End While

        End If
        Cursor = Cursors.Default
        GridArti.DataSource = dtDetallePedido
        NumReg = dtDetallePedido.Rows.Count
        ' Must run after the rebind, because it labels the button cells of the rows that are now
        ' bound.
        Formatearboton()
        TxtRenglones.Text = NumReg
        dr.Close()
        dr = Nothing

        Exit Sub
L0:
        Cursor = Cursors.Default
        If dr IsNot Nothing Then dr.Close()
        MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error ( RellenaGridArti )")
    End Sub
    ''' <summary>
    ''' Labels each row's view buttons. A row gets "Ver" when it has XML text or a non-null ticket,
    ''' and "....." otherwise. GridArti_CellContentClick acts only on cells labelled "Ver".
    ''' </summary>
    Sub Formatearboton()
        For Each Renglon As DataGridViewRow In GridArti.Rows
            If Renglon.Cells("ColXml").Value.ToString() = "" Then
                Renglon.Cells("ColVerXML").Value = "....."
            Else
                Renglon.Cells("ColVerXML").Value = "Ver"
            End If
            If IsDBNull(Renglon.Cells("Ticket").Value) Then
                Renglon.Cells("ColVerTicket").Value = "....."
            Else
                Renglon.Cells("ColVerTicket").Value = "Ver"
            End If
        Next Renglon
    End Sub
    ''' <summary>
    ''' Deletes the order selected in dgvGeneral after confirmation, then reloads the list. The
    ''' stored procedure is called with only the order number, the user, the detail table and ABC as
    ''' real inputs; every other argument is a fixed empty, zero or date value. The procedure needs
    ''' dtDetallePedido to have its columns, so they are created when the table has not been built
    ''' yet.
    ''' </summary>
    Public Sub Eliminar()
        If dgvGeneral.CurrentCell Is Nothing Then Exit Sub
        Pedido = Trim(dgvGeneral.Rows(dgvGeneral.CurrentCell.RowIndex).Cells("ColPedido").Value.ToString)
        If MsgBox("Esta Seguro que desea eliminar el pedido  " & Pedido, vbCritical + vbYesNo + vbQuestion, "Mensaje") = vbYes Then
            Cursor = Cursors.WaitCursor
            If dtDetallePedido.Columns.Count = 0 Then
                CrearDtDetalleArticulos()
            End If
            'Eliminar Pedido
            Call PRO_SP_ABC_Pedidos("", "", Pedido, "", "2020-01-01", 0, "", 0, 0, 0, 0, 0, Glb_Usuario, dtDetallePedido, ABC, 0, 0, 0)
            CargaPedido()
            Cursor = Cursors.Default
        End If
    End Sub
#Region "Eventos"

    Private Sub dgvGeneral_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvGeneral.CellDoubleClick
        ' Joined to CellDoubleClick: Mono never raises CellContentDoubleClick. Users without this
        ' permission get no response to the double click.
        If TienePermiso("CONFIRMAR_GAS_PRA_OTROS") Then
            Dim Pedido As String
            ' This local Pedido hides the form-level field, so confirming an order leaves the
            ' order loaded for editing unchanged.
            Pedido = dgvGeneral.Rows(dgvGeneral.CurrentCell.RowIndex).Cells("ColPedido").Value.ToString
            If MsgBox("Esta Seguro que desea Cambiar de estatus el pedido  " & Pedido, vbCritical + vbYesNo + vbQuestion, "Mensaje") = vbYes Then
                Cursor = Cursors.WaitCursor
                ACT_Confirmar_Pedidos(Pedido)
                CargaPedido()
                Cursor = Cursors.Default
            End If
        End If
    End Sub

    Private Sub btnFiltrarPedido_Click(sender As Object, e As EventArgs) Handles btnFiltrarPedido.Click
        CargaPedido()
    End Sub

#Region "Pestaña Combustible"

    Private Sub BtnImportarXML_Click(sender As Object, e As EventArgs) Handles BtnImportarXML.Click
        Dim s_docs As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal)
        Dim ofd As New OpenFileDialog
        ofd.InitialDirectory = s_docs
        ofd.Title = "Abrir XML desde..."
        ofd.Filter = "Archivo XML (*.xml)|*.xml|All Files (*.*)|*.*"

        'mostrando el dialogo de apertura que devuelve OK
        If ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtComprobante.Text = ofd.FileName
        End If
    End Sub
    ''' <summary>
    ''' Adds one detail row built from a CFDI XML file whose path is in txtComprobante. The file is
    ''' first read through an XmlTextReader into SqlXml. This rejects malformed XML with a guidance
    ''' message and turns the file into the string kept in the row's Xml column. External resolution
    ''' is disabled on the reader. The string is then parsed again with XmlDocument to extract
    ''' amounts, concept and tax rate.
    ''' </summary>
    Private Sub BtnRegistroComporbacion_Click(sender As Object, e As EventArgs) Handles BtnRegistroComporbacion.Click
        Cursor = Cursors.WaitCursor
        EsXml = True
        If txtComprobante.Text.Length = 0 Then
            MsgBox("Favor de introducir un número de referencia.", vbInformation, "Referencia Incorrecta")
            Cursor = Cursors.Default
            txtComprobante.Focus()
            Exit Sub
        End If
        Comporbante = txtComprobante.Text
        Dim objXmlReader As XmlTextReader
        Dim SqlComprobante As SqlTypes.SqlXml
        Try
            objXmlReader = New XmlTextReader(Comporbante)
            objXmlReader.XmlResolver = Nothing
            SqlComprobante = New SqlTypes.SqlXml(objXmlReader)
            Comporbante = SqlComprobante.Value
        Catch Exp As Exception
            MsgBox("El XML que quiere importar no tiene el formato correcto, favor de abrirlo con un explorador web como FIREFOX." & vbLf &
                   "Esto para asegurarse de que su XML tenga un formato correcto." & vbLf & vbLf &
                   "En caso de no visualizar un XML favor de solicitar nuevamente sus documentos fiscales, ya sea con su proveedor o directamente al SAT." & vbLf, vbCritical, "Error de XML")
            Cursor = Cursors.Default
            Exit Sub
        Finally
            If objXmlReader IsNot Nothing Then objXmlReader.Close()
        End Try

        Try
            Dim objDoc As New Xml.XmlDocument

            'Carga el documento por medio de un string
            objDoc.LoadXml(Comporbante)

            RowTemDetalle = dtDetallePedido.NewRow
            RowTemDetalle("Xml") = Comporbante
            RowTemDetalle("Ticket") = DameFoto(Nothing)
            Dim nodeList As XmlNodeList
            Dim nodo As XmlNode
            Dim elemento As XmlElement
            nodeList = objDoc.GetElementsByTagName("cfdi:Comprobante")
            For Each nodo In nodeList
                ' renglon is the current row count plus one because the new row is not added until
                ' the end. With 3 rows loaded, the new row is numbered 4.
                RowTemDetalle("renglon") = dtDetallePedido.Rows.Count + 1
                RowTemDetalle("Subtotal") = nodo.Attributes.GetNamedItem("SubTotal").InnerText
                RowTemDetalle("Total") = nodo.Attributes.GetNamedItem("Total").InnerText
            Next
            nodeList = objDoc.GetElementsByTagName("cfdi:Concepto")
            Dim ProdServ As String = ""
            Dim Concepto As String = ""
            Dim Cantidad As Double = 0.0
            ' Quantities from all concepts are summed, but the product key and description come
            ' from the last concept. With concepts of 10.5 and 4 units, cantidad is 14.5 and the
            ' text is the second concept's.
            For Each nodo In nodeList
                ProdServ = nodo.Attributes.GetNamedItem("ClaveProdServ").InnerText
                Concepto = nodo.Attributes.GetNamedItem("Descripcion").InnerText
                Cantidad += CDbl(nodo.Attributes.GetNamedItem("Cantidad").InnerText)
            Next
            RowTemDetalle("articulo") = ProdServ
            RowTemDetalle("concepto") = Concepto
            RowTemDetalle("cantidad") = Cantidad

            ' GetElementsByTagName returns every cfdi:Impuestos element at any depth. So
            ' "impuestos" and iva end up with the values from the last such node that has the
            ' needed attributes. A node without TotalImpuestosTrasladados throws at the next line,
            ' and the empty catch skips that whole node.
            nodeList = objDoc.GetElementsByTagName("cfdi:Impuestos")
            Dim Tasa As Decimal = 0
            Dim iva As Integer = 0
            For Each nodo In nodeList
                Try
                    RowTemDetalle("impuestos") = nodo.Attributes.GetNamedItem("TotalImpuestosTrasladados").InnerText
                    Dim nodeList2 = nodo.ChildNodes
                    For Each det In nodeList2
                        For Each elemento In det
                            Try
                                Dim Impuesto As String = Trim(elemento.Attributes.GetNamedItem("Impuesto").InnerText)
                                ' Entries without a rate (the document's retentions) are skipped.
                                If elemento.Attributes.GetNamedItem("TasaOCuota") Is Nothing Then Continue For
                                Tasa = Trim(elemento.Attributes.GetNamedItem("TasaOCuota").InnerText)
                                If Impuesto = "002" Then
                                    If Tasa = 0 Then
                                        iva = 0
                                    Else
                                        ' Only tax code "002" sets the rate. A TasaOCuota of
                                        ' 0.160000 becomes Tasa 0.16 and iva 16, stored as an
                                        ' Integer percentage.
                                        iva = Tasa * 100
                                    End If
                                End If
                            Catch ex As Exception
                                MsgBox(ex.Message, vbOKOnly, "Error ( Leer el XML )")
                            End Try

                        Next
                    Next

                Catch ex As Exception
                End Try
            Next

            RowTemDetalle("iva") = iva
            RowTemDetalle("ret") = 0
            RowTemDetalle("retenciones") = 0
            RowTemDetalle("FolioTicket") = 0
            RowTemDetalle("Fecha") = Pub_FechayHora_Str(Date.Now, 2)
            dtDetallePedido.Rows.Add(RowTemDetalle)
            GridArti.DataSource = dtDetallePedido
            Formatearboton()
            ' Runs after the row is added so that the totals include the imported document.
            TotalesDetalle()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Cursor = Cursors.Default
    End Sub
    Private Sub BtnEliminarRegistro_Click(sender As Object, e As EventArgs) Handles BtnEliminarRegistro.Click
        ' Sets the shared EsXml flag, as the XML import does, before removing the selected detail
        ' row.
        EsXml = True
        EliminarRenglonDetalle()
    End Sub

#End Region

#Region "Pestaña Gasolina"

    Private Sub BtnImportarTicket_Click(sender As Object, e As EventArgs) Handles BtnImportarTicket.Click
        Dim Archivo As New OpenFileDialog

        Archivo.Filter = "Imagen |*.jpg;*.jpeg;*.png;"

        If Archivo.ShowDialog = DialogResult.OK Then
            TxtComprobanteTicket.Text = Archivo.FileName
            ' The previous image is disposed before it is replaced. Image.FromFile keeps its file
            ' open until the image is disposed.
            If imgTicket.Image IsNot Nothing Then imgTicket.Image.Dispose()
            imgTicket.Image = Image.FromFile(Archivo.FileName)
            imgTicket.SizeMode = PictureBoxSizeMode.StretchImage
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Finalizes the order selected in dgvGeneral after confirmation. The order list is not
    ''' reloaded afterwards.
    ''' </summary>
    Private Sub BtnFinalizarSolicitud_Click(sender As Object, e As EventArgs) Handles BtnFinalizarSolicitud.Click
        Dim Pedido As String
        If dgvGeneral.CurrentCell Is Nothing Then Exit Sub
        Pedido = dgvGeneral.Rows(dgvGeneral.CurrentCell.RowIndex).Cells("ColPedido").Value.ToString
        If MsgBox("Esta Seguro que desea Finalizar el pedido  " & Pedido, vbCritical + vbYesNo + vbQuestion, "Mensaje") = vbYes Then
            Cursor = Cursors.WaitCursor
            ACT_SP_Finaliza_Solicitud(Pedido)
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Opens the XML or ticket stored in the clicked row. The content is written to a fixed file in
    ''' the Documents folder, XML.XML or Ticket.JPG, and handed to the shell. Each view therefore
    ''' overwrites the previous one. A cell still labelled "....." does nothing.
    ''' </summary>
    Private Sub GridArti_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles GridArti.CellContentClick
        If GridArti.Rows.Count > 0 Then
            Dim Columna As Integer
            Columna = GridArti.CurrentCell.ColumnIndex

            Dim s_docs As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal)
            ' The buttons are the ColVerXML and ColVerTicket columns.
            If Columna = GridArti.Columns("ColVerXML").Index Then
                If GridArti.Rows(GridArti.CurrentCell.RowIndex).Cells("ColVerXML").Value.ToString = "Ver" Then
                    Dim Xml As String = GridArti.Rows(GridArti.CurrentCell.RowIndex).Cells("ColXml").Value.ToString

                    s_docs = s_docs & "\XML.XML"
                    If My.Computer.FileSystem.FileExists(s_docs) Then
                        ' The old file is deleted first, so the append flag passed to the write
                        ' never adds to earlier content.
                        My.Computer.FileSystem.DeleteFile(s_docs)
                        My.Computer.FileSystem.WriteAllText(s_docs, Xml, True)
                        AbrirEnNavegador(s_docs)
                    Else
                        My.Computer.FileSystem.WriteAllText(s_docs, Xml, True)
                        AbrirEnNavegador(s_docs)
                    End If
                End If

            ElseIf Columna = GridArti.Columns("ColVerTicket").Index Then
                If GridArti.Rows(GridArti.CurrentCell.RowIndex).Cells("ColVerTicket").Value.ToString = "Ver" Then

                    s_docs = s_docs & "\Ticket.JPG"
                    ' The Ticket cell must hold a byte array for this conversion. Formatearboton
                    ' labels a row "Ver" only when the cell is not DBNull.
                    Dim vBinary() As Byte = GridArti.Rows(GridArti.CurrentCell.RowIndex).Cells("Ticket").Value
                    If My.Computer.FileSystem.FileExists(s_docs) Then
                        My.Computer.FileSystem.DeleteFile(s_docs)
                        My.Computer.FileSystem.WriteAllBytes(s_docs, vBinary, True)
                        AbrirEnNavegador(s_docs)
                    Else
                        My.Computer.FileSystem.WriteAllBytes(s_docs, vBinary, True)
                        AbrirEnNavegador(s_docs)
                    End If
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Opens the path with the program the shell associates with its extension. A Win32Exception is
    ''' shown only for the one error code tested; other Win32Exception codes are ignored without a
    ''' message.
    ''' </summary>
    Public Sub AbrirEnNavegador(ByVal target As String)
        Try
            Process.Start(target)
        Catch ex As System.ComponentModel.Win32Exception
            If ex.ErrorCode = -2147467259 Then
                MessageBox.Show(ex.Message)
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Tab changes are allowed only when iSelectTab is 1. The flag is then reset to 0, so code that
    ''' wants to switch tabs has to set it to 1 before each single switch. A user's click on a tab
    ''' is cancelled otherwise.
    ''' </summary>
    Private Sub SSTAB_Selecting(sender As Object, e As TabControlCancelEventArgs) Handles SSTAB.Selecting
        If iSelectTab <> 1 Then
            e.Cancel = True
            Exit Sub
        End If
        e.Cancel = False
        iSelectTab = 0
    End Sub
    ''' <summary>
    ''' Acts on the order selected in dgvGeneral according to the radio buttons. For a request, it
    ''' prefills the default instance of FrmModificarSolicitudcombustible and shows it modally. For
    ''' a proof, it calls the correction procedure with mode 2 and the current date and time.
    ''' </summary>
    Private Sub btnModificarpedido_Click(sender As Object, e As EventArgs) Handles btnModificarpedido.Click
        If dgvGeneral.Rows.Count = 0 Then
            MsgBox("No existen pedidos para Modificar", MsgBoxStyle.Information, "Modificacion de Pedido")
            Exit Sub
        End If
        Dim Pedido As String, Empleado As String, Odometro As Integer, Concepto As String, Proveedor As String, Fecha As Date, Litros As Double
        Pedido = Trim(dgvGeneral.Rows(dgvGeneral.CurrentCell.RowIndex).Cells("ColPedido").Value.ToString)
        Empleado = Trim(dgvGeneral.Rows(dgvGeneral.CurrentCell.RowIndex).Cells("ColResponsable").Value.ToString)
        ' The grid text is converted implicitly to Integer, Date and Double when it is assigned,
        ' so these cells must hold values that parse in the current culture.
        Odometro = Trim(dgvGeneral.Rows(dgvGeneral.CurrentCell.RowIndex).Cells("ColKM").Value.ToString)
        Concepto = Trim(dgvGeneral.Rows(dgvGeneral.CurrentCell.RowIndex).Cells("ColConcepto").Value.ToString)
        Proveedor = Trim(dgvGeneral.Rows(dgvGeneral.CurrentCell.RowIndex).Cells("ColProveedor").Value.ToString)
        Fecha = Trim(dgvGeneral.Rows(dgvGeneral.CurrentCell.RowIndex).Cells("ColFecha").Value.ToString)
        Litros = Trim(dgvGeneral.Rows(dgvGeneral.CurrentCell.RowIndex).Cells("ColCantSolicitada").Value.ToString)

        If rbSolicitud.Checked = True Then
            FrmModificarSolicitudcombustible.lblTipoPedido.Text = cmbTipoPedido.Text
            FrmModificarSolicitudcombustible.txtSolicitud.Text = Pedido
            FrmModificarSolicitudcombustible.txtSolicitante.Text = Empleado
            FrmModificarSolicitudcombustible.txtOdometro.Text = Odometro.ToString
            FrmModificarSolicitudcombustible.TxtConcepto.Text = Concepto
            FrmModificarSolicitudcombustible.lblProveedor.Text = Proveedor
            FrmModificarSolicitudcombustible.txtLitros.Text = Litros.ToString
            FrmModificarSolicitudcombustible.DpFecha.Value = Fecha
            FrmModificarSolicitudcombustible.ShowDialog()
        End If

        If rbComprobacion.Checked = True Then
            ACT_SP_Modificacion_Pedido_X_Error(2, Pedido, 0, 0, 0, Pub_FechayHora_Str(DateTime.Now, 0), "", "")
        End If
    End Sub

    ''' <summary>
    ''' The loan combo box is enabled only while the loan check box is ticked.
    ''' </summary>
    Private Sub chkPrestamo_CheckedChanged(sender As Object, e As EventArgs) Handles chkPrestamo.CheckedChanged
        If chkPrestamo.Checked = True Then
            cmbPrestamo.Enabled = True
        Else
            cmbPrestamo.Enabled = False
        End If
    End Sub

#End Region

End Class
