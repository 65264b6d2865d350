Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Threading.Tasks
Imports Azure
Imports Azure.Storage.Blobs

' Archivos de los pedidos en el almacen de blobs (cadena de conexion en la configuracion).
Public Class ABC_Blobs_2

    Private Const Contenedor As String = "pedidos"

    Private Function ContenedorPedidos() As BlobContainerClient
        Dim Cliente As New BlobContainerClient(My.Settings.CadenaBlobs, Contenedor)
        Cliente.CreateIfNotExists()
        Return Cliente
    End Function

    ' Sube el archivo como <carpeta>/<tipo>/<nombre> (lo reemplaza si existe) y devuelve su direccion.
    Public Async Function UploadFilesAsyncXMLPedidos(ByVal NombreArchivo As String, ByVal TipoArchivo As String, ByVal Datos As Byte(), ByVal Carpeta As String) As Task(Of List(Of Uri))
        Dim Blob As BlobClient = ContenedorPedidos().GetBlobClient(Carpeta & "/" & TipoArchivo & "/" & NombreArchivo)
        Using ms As New MemoryStream(Datos)
            Await Blob.UploadAsync(ms, True).ConfigureAwait(False)
        End Using
        Return New List(Of Uri) From {Blob.Uri}
    End Function

    ' Contenido del blob de la ruta dada; Nothing si no existe.
    Public Async Function GetBlobContentAsyncPedidosXML(ByVal Ruta As String) As Task(Of Byte())
        Dim Blob As BlobClient = ContenedorPedidos().GetBlobClient(Ruta.Replace("\"c, "/"c))
        Try
            Dim Respuesta = Await Blob.DownloadContentAsync().ConfigureAwait(False)
            Return Respuesta.Value.Content.ToArray()
        Catch ex As RequestFailedException When ex.Status = 404
            Return Nothing
        End Try
    End Function

End Class
