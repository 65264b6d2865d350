' Attaches a fiscal XML file to the order in TxtPedido and later opens the stored copy. CargarXML
' parses the chosen XML to get the UUID from the tfd:TimbreFiscalDigital node and the first
' cfdi:Concepto description. It then registers the blob path through dbo.sp_rel_pedidos_xml with
' @opc 2, uploads the raw file bytes and fills the form's text boxes. Button2_Click calls the same
' procedure with @opc 1, downloads the blob at the first row's Ruta, writes it to a temp file and
' opens it. Both handlers read the order number from TxtPedido and get back a tuple of table,
' error code and message from _consultasGenerales.
Imports System.IO
Imports System.Xml
Imports System.Data.SqlTypes
Imports System.Net.Mail
Imports System.Data.SqlClient
Imports Newtonsoft
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Math
Imports System.Drawing.Printing
Imports Azure
Imports Azure.Storage.Blobs
Imports Azure.Storage.Blobs.Models

Partial Public Class frmPedidosSinInv
    Inherits Form

    ''' <summary>
    ''' rutaXMLIMAGEs starts as a file path and is overwritten with the XML text after parsing.
    ''' tipoArchivo becomes both the blob folder and the file name prefix.
    ''' </summary>
    Private Async Sub CargarXML(rutaXMLIMAGEs As String, nombreArchivoXML As String, tipoArchivo As String)

        If nombreArchivoXML.Length = 0 Or rutaXMLIMAGEs.Length = 0 Then
            MsgBox("Favor de agregar  un archivo XML correctamente.", vbInformation, "Referencia Incorrecta")
            Exit Sub
        End If
        If String.IsNullOrEmpty(TxtPedido.Text) Then
            MsgBox("No se encontró el pedido, favor de salir y entrar nuevamente al pedido actual.", vbInformation, "Pedido Incorrecta")
            Exit Sub
        End If

        Dim PedidoXML As String = TxtPedido.Text.Trim()
        ' The path is kept here because rutaXMLIMAGEs holds XML text after the Using block, and
        ' the upload needs the original file.
        Dim archivoOriginal As String = rutaXMLIMAGEs
        Try
            Using XTR As New XmlTextReader(rutaXMLIMAGEs)
                ' With no resolver, external DTDs and entities are not fetched while reading.
                XTR.XmlResolver = Nothing
                ' SqlXml consumes the reader, so badly formed XML throws and falls into the Catch
                ' below. Value then returns the document as a string.
                Dim XmlImage As New SqlTypes.SqlXml(XTR)
                rutaXMLIMAGEs = XmlImage.Value
            End Using
        Catch ex As Exception
            MsgBox("El XML que quiere importar no tiene el formato correcto, favor de abrirlo con un explorador web como EDGE." & vbLf &
              "Esto para asegurarse de que su XML tenga un formato correcto." & vbLf & vbLf &
              "En caso de no visualizar un XML favor de solicitar nuevamente sus documentos fiscales, ya sea con su proveedor o directamente al SAT." & vbLf, vbCritical, "Error de XML")
            ' The cursor is reset in case a caller switched it to a wait cursor before calling.
            Cursor = Cursors.Default
            Exit Sub
        End Try

        Try
            Dim document As New XmlDocument()
            document.LoadXml(rutaXMLIMAGEs)

            Dim NodeList As XmlNodeList
            Dim node As XmlNode
            ' If there are several timbre nodes, the last UUID wins. If there are none, uuid stays
            ' Nothing and the check below exits.
            NodeList = document.GetElementsByTagName("tfd:TimbreFiscalDigital")
            Dim uuid As String
            For Each node In NodeList
                uuid = node.Attributes.GetNamedItem("UUID").InnerText
            Next

            Dim conceptos As New List(Of String)
            NodeList = document.GetElementsByTagName("cfdi:Concepto")
            Dim concepto As String
            For Each node In NodeList
                concepto = node.Attributes.GetNamedItem("Descripcion").InnerText
                conceptos.Add(concepto)
            Next

            ' With no cfdi:Concepto nodes, indexing 0 throws, and the outer Catch shows the
            ' message.
            Dim primerConcepto = conceptos(0)

            If String.IsNullOrWhiteSpace(uuid) Then
                MsgBox("XML en formato incorrecto")
                Exit Sub
            End If

            ' The original file bytes are uploaded, not the text that was parsed.
            Dim blobdata() As Byte = IO.File.ReadAllBytes(archivoOriginal)
            ' For example, tipoArchivo "XML", order "12345" and file "factura.xml" give
            ' "XML_12345.xml" and rutaBlob "PedSinInvt/XML/XML_12345.xml". The same order and type
            ' always yield the same name.
            Dim blobfilename As String = tipoArchivo & "_" & PedidoXML & Path.GetExtension(archivoOriginal)
            Dim rutaBlob As String = "PedSinInvt/" & tipoArchivo & "/" & blobfilename
            'Sp que traera lo datos recibidos de acuerdo a los parámetros que se envíen
            Try
                'Grabar XML y PDF en BD
                Dim dicSqlPedidosXML As New Dictionary(Of String, Object) From {
                    {"nameProcedure", "dbo.sp_rel_pedidos_xml"},
                    {"@opc", 2},
                    {"@Id", 0},
                    {"@Pedido", PedidoXML},
                    {"@Ruta", rutaBlob},
                    {"@NombreArchivo", blobfilename},
                    {"@TipoArchivo", tipoArchivo},
                    {"@UUID", uuid},
                    {"@iError", 0},
                    {"@msg", ""}
                }
                ' The database row is written before the upload, so an error here leaves nothing
                ' uploaded.
                Dim DatosPedidosXML = _consultasGenerales.GetConsultaSP(dicSqlPedidosXML)
                ' Item2 is the procedure's @iError code and Item3 its @msg text. Any non-zero code
                ' aborts.
                Dim ierror = DatosPedidosXML.Item2
                Dim msg = DatosPedidosXML.Item3
                If ierror <> 0 Then
                    MsgBox("Error: " & msg, vbCritical, Application.ProductName)
                    Exit Sub
                End If

            Catch ex As Exception
                MsgBox("Error: " & ex.Message)
                Exit Sub
            End Try

            Dim abcBlobsService As New ABC_Blobs_2()
            Dim uris As List(Of Uri) = Await abcBlobsService.UploadFilesAsyncXMLPedidos(blobfilename, tipoArchivo, blobdata, "PedSinInvt")

            ' The text boxes change only after the upload call completes without throwing.
            txt_XML_Filename.Text = blobfilename
            TxtConcepto.Text = primerConcepto

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try



    End Sub
    ''' <summary>
    ''' Downloads the order's stored file and opens it with the file type's associated application.
    ''' </summary>
    Private Async Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim rutaBlob As String = ""
        Try
            If String.IsNullOrEmpty(TxtPedido.Text) Then
                MsgBox("No se encontró el pedido, favor de salir y entrar nuevamente al pedido actual.", vbInformation, "Pedido Incorrecta")
                Exit Sub
            End If

            Dim PedidoXML As String = TxtPedido.Text.Trim()
            Dim dicSqlPedidosXML As New Dictionary(Of String, Object) From {
            {"nameProcedure", "dbo.sp_rel_pedidos_xml"},
            {"@opc", 1},
            {"@Id", 0},
            {"@Pedido", PedidoXML},
            {"@Ruta", ""},
            {"@NombreArchivo", ""},
            {"@TipoArchivo", ""},
            {"@UUID", ""},
            {"@iError", 0},
            {"@msg", ""}
        }
            Dim DatosPedidosXML = _consultasGenerales.GetConsultaSP(dicSqlPedidosXML)
            Dim dtPedidosXML = DatosPedidosXML.Item1
            Dim ierror = DatosPedidosXML.Item2
            Dim msg = DatosPedidosXML.Item3
            If ierror <> 0 Then
                MsgBox("Error: " & msg, vbCritical, Application.ProductName)
                Exit Sub
            End If
            ' Only the first returned row is used. An empty result ends silently.
            If dtPedidosXML.Rows.Count > 0 Then
                rutaBlob = dtPedidosXML.Rows(0)("Ruta").ToString

                Dim abcBlobsService As New ABC_Blobs_2()
                ' A Nothing result is reported below instead of raising an error.
                Dim blobContent As Byte() = Await abcBlobsService.GetBlobContentAsyncPedidosXML(rutaBlob)
                If blobContent IsNot Nothing Then
                    Dim extension As String = Path.GetExtension(rutaBlob)
                    ' A GUID name keeps repeated downloads from clashing. The extension is kept so
                    ' the shell chooses the matching program.
                    Dim tempPath As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & extension)
                    File.WriteAllBytes(tempPath, blobContent)
                    ' Disposing the Process releases only this handle. The opened application
                    ' keeps running.
                    Using p As New Process()
                        p.StartInfo.FileName = tempPath
                        p.Start()
                    End Using
                Else
                    MsgBox("El blob no se encontró o hubo un error al obtenerlo.")
                End If
            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
        End Try
    End Sub
End Class
