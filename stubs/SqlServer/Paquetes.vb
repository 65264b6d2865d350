' Paquetes TDS: lectura de mensajes (varios paquetes hasta EOM), escritura partida al tamano
' negociado, PRELOGIN sin cifrado y LOGIN7.
Imports System.IO

Public Class Mensaje
    Public Tipo As Byte
    Public Reinicia As Boolean   ' RESETCONNECTION en el primer paquete
    Public Datos As Byte()
End Class

Public Class Paquetes
    Private ReadOnly Flujo As Stream
    Public Tamano As Integer = 4096

    Public Sub New(flujo As Stream)
        Me.Flujo = flujo
    End Sub

    Private Function LeerExacto(n As Integer) As Byte()
        Dim b(n - 1) As Byte, leidos = 0
        While leidos < n
            Dim r = Flujo.Read(b, leidos, n - leidos)
            If r <= 0 Then Return Nothing
            leidos += r
        End While
        Return b
    End Function

    ' Devuelve Nothing cuando el cliente cerro la conexion.
    Public Function Leer() As Mensaje
        Dim m As New Mensaje, datos As New MemoryStream, primero = True
        Do
            Dim cab = LeerExacto(8)
            If cab Is Nothing Then Return Nothing
            Dim largo = cab(2) * 256 + cab(3)
            Dim cuerpo = LeerExacto(largo - 8)
            If cuerpo Is Nothing Then Return Nothing
            If primero Then m.Tipo = cab(0) : m.Reinicia = (cab(1) And 8) <> 0 : primero = False
            datos.Write(cuerpo, 0, cuerpo.Length)
            If (cab(1) And 1) <> 0 Then Exit Do
        Loop
        m.Datos = datos.ToArray()
        Return m
    End Function

    Public Sub Escribir(tipo As Byte, datos As Byte())
        Dim max = Tamano - 8, pos = 0, num As Byte = 1
        Do
            Dim n = Math.Min(max, datos.Length - pos)
            Dim ultimo = pos + n >= datos.Length
            Dim p(n + 7) As Byte
            p(0) = tipo : p(1) = If(ultimo, CByte(1), CByte(0))
            ' Bytes 4 and 5 (the SPID) and byte 7 (the window) stay zero in every packet here,
            ' unlike SQL Server, which puts the session's SPID in each response header.
            p(2) = CByte((n + 8) >> 8) : p(3) = CByte((n + 8) And 255)
            p(6) = num : num = CByte((num + 1) Mod 256)
            Buffer.BlockCopy(datos, pos, p, 8, n)
            Flujo.Write(p, 0, p.Length)
            pos += n
            If ultimo Then Exit Do
        Loop
        Flujo.Flush()
    End Sub

    ' Respuesta a PRELOGIN: version 15.0.2000, ENCRYPT_NOT_SUP (sin TLS), sin MARS.
    Public Shared Function RespuestaPrelogin() As Byte()
        Return New Byte() {0, 0, &H1A, 0, 6, 1, 0, &H20, 0, 1, 2, 0, &H21, 0, 1, 3, 0, &H22, 0, 0, 4, 0, &H22, 0, 1, &HFF,
                           &HF, 0, 7, &HD0, 0, 0, 2, 0, 0}
    End Function
End Class

' Lector de un mensaje de peticion (little endian).
Public Class Lector
    Public Datos As Byte()
    Public Pos As Integer

    Public Sub New(datos As Byte(), Optional pos As Integer = 0)
        Me.Datos = datos : Me.Pos = pos
    End Sub
    Public ReadOnly Property Fin As Boolean
        Get
            Return Pos >= Datos.Length
        End Get
    End Property
    Public Function U8() As Byte
        Pos += 1 : Return Datos(Pos - 1)
    End Function
    Public Function U16() As Integer
        Pos += 2 : Return BitConverter.ToUInt16(Datos, Pos - 2)
    End Function
    Public Function I32() As Integer
        Pos += 4 : Return BitConverter.ToInt32(Datos, Pos - 4)
    End Function
    Public Function U32() As UInteger
        Pos += 4 : Return BitConverter.ToUInt32(Datos, Pos - 4)
    End Function
    Public Function I64() As Long
        Pos += 8 : Return BitConverter.ToInt64(Datos, Pos - 8)
    End Function
    Public Function Bytes(n As Integer) As Byte()
        Dim b(n - 1) As Byte
        Buffer.BlockCopy(Datos, Pos, b, 0, n) : Pos += n
        Return b
    End Function
    Public Function Texto(caracteres As Integer) As String
        Pos += caracteres * 2 : Return Encoding.Unicode.GetString(Datos, Pos - caracteres * 2, caracteres * 2)
    End Function
    ' Salta ALL_HEADERS al inicio de SQLBatch, RPC y peticiones de transaccion.
    Public Sub SaltarEncabezados()
        Dim total = BitConverter.ToInt32(Datos, Pos)
        If total >= 4 AndAlso total <= Datos.Length - Pos Then Pos += total
    End Sub
End Class

Public Class Login7
    Public TamanoPaquete As Integer
    Public Usuario As String
    Public BaseDatos As String

    ''' <summary>
    ''' Only the packet size, user name and database are read; the password and the other LOGIN7
    ''' fields are ignored, so no credentials are checked, unlike SQL Server.
    ''' </summary>
    Public Sub New(d As Byte())
        TamanoPaquete = BitConverter.ToInt32(d, 8)
        Usuario = Campo(d, 40)
        BaseDatos = Campo(d, 68)
    End Sub

    Private Shared Function Campo(d As Byte(), donde As Integer) As String
        Dim desde = BitConverter.ToUInt16(d, donde), largo = BitConverter.ToUInt16(d, donde + 2)
        Return Encoding.Unicode.GetString(d, desde, largo * 2)
    End Function
End Class
