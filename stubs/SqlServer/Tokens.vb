' Tokens de respuesta TDS y tipos: TYPE_INFO de columnas y parametros, codificacion y lectura de valores.
Imports System.IO
Imports System.Numerics

' Tipo de una columna de resultado o de un parametro RPC (Tipo = el tipo TDS de largo variable).
Public Class Columna
    Public Nombre As String = ""
    Public Tipo As Byte
    Public Largo As Integer        ' bytes de INTN/FLTN/...; caracteres o bytes de cadenas; -1 = (max)
    Public Precision As Byte, Escala As Byte
    Public Nulable As Boolean = True
    Public Crudo As Byte()         ' TYPE_INFO tal como llego (parametros)

    Public Function Fijo() As Byte
        If Nulable Then Return 0
        Select Case Tipo
            Case &H26 : Return If(Largo = 1, &H30, If(Largo = 2, &H34, If(Largo = 4, &H38, &H7F)))
            Case &H68 : Return &H32
            Case &H6D : Return &H3E
            Case &H6E : Return &H3C
            Case &H6F : Return &H3D
        End Select
        Return 0
    End Function
End Class

Public Class Tokens
    Public Shared ReadOnly Intercalacion As Byte() = {9, 4, &HD0, 0, &H34}
    Private ReadOnly ms As New MemoryStream
    Private ReadOnly w As New BinaryWriter(ms)
    Private posDone As Long = -1, finDone As Long = -1
    Private Shared ReadOnly Cp1252 As Encoding = ObtenerCp1252()

    Private Shared Function ObtenerCp1252() As Encoding
        Try
            Return Encoding.GetEncoding(1252)
        Catch
            Return Encoding.GetEncoding(28591)
        End Try
    End Function

    ' Posicion para deshacer lo escrito de un resultado que fallo a medias.
    Public Property Marca As Long
        Get
            Return ms.Position
        End Get
        Set(value As Long)
            ms.SetLength(value) : ms.Position = value
        End Set
    End Property

    Public Function Bytes() As Byte()
        Return ms.ToArray()
    End Function

    Private Sub BVarchar(s As String)
        w.Write(CByte(s.Length)) : w.Write(Encoding.Unicode.GetBytes(s))
    End Sub
    Private Sub UsVarchar(s As String)
        w.Write(CUShort(s.Length)) : w.Write(Encoding.Unicode.GetBytes(s))
    End Sub

    ' DONE (FD), DONEPROC (FE), DONEINPROC (FF). Estado: 1 MORE, 2 ERROR, 0x10 COUNT.
    Public Sub Done(token As Byte, estado As Integer, cmd As Integer, filas As Long)
        w.Write(token) : posDone = ms.Position
        w.Write(CUShort(estado)) : w.Write(CUShort(cmd)) : w.Write(filas)
        finDone = ms.Position
    End Sub
    Public ReadOnly Property TerminaEnDone As Boolean
        Get
            Return finDone = ms.Position
        End Get
    End Property
    ' El ultimo DONE de una respuesta no lleva DONE_MORE.
    Public Sub QuitarMas()
        Dim p = ms.Position : ms.Position = posDone
        Dim b = ms.GetBuffer()(CInt(posDone))
        w.Write(CByte(b And &HFE)) : ms.Position = p
    End Sub

    Private Function Bloque(cuerpo As Action) As Integer
        Dim inicio = ms.Position
        w.Write(CUShort(0)) : cuerpo()
        Dim fin = ms.Position
        ms.Position = inicio : w.Write(CUShort(fin - inicio - 2)) : ms.Position = fin
        Return 0
    End Function

    Public Sub EnvCambio(tipo As Byte, nuevo As String, viejo As String)
        w.Write(CByte(&HE3))
        Bloque(Sub()
                   w.Write(tipo) : BVarchar(nuevo) : BVarchar(viejo)
               End Sub)
    End Sub
    Public Sub EnvCambioBytes(tipo As Byte, nuevo As Byte(), viejo As Byte())
        w.Write(CByte(&HE3))
        Bloque(Sub()
                   w.Write(tipo) : w.Write(CByte(nuevo.Length)) : w.Write(nuevo) : w.Write(CByte(viejo.Length)) : w.Write(viejo)
               End Sub)
    End Sub

    ''' <summary>
    ''' The stub acknowledges every login with the same fixed TDS version, server name and version
    ''' bytes, whatever the client requested; a real SQL Server reports its own build and settles
    ''' the TDS version with the client.
    ''' </summary>
    Public Sub LoginAck()
        w.Write(CByte(&HAD))
        Bloque(Sub()
                   w.Write(CByte(1)) : w.Write(New Byte() {&H74, 0, 0, 4})
                   BVarchar("Microsoft SQL Server") : w.Write(New Byte() {&HF, 0, 7, &HD0})
               End Sub)
    End Sub

    Public Sub Err(numero As Integer, mensaje As String, Optional clase As Byte = 16, Optional token As Byte = &HAA)
        w.Write(token)
        Bloque(Sub()
                   ' The state byte is always 1. On the next line the server name is a fixed
                   ' string, the procedure name is empty and the line number is always 1. A real
                   ' SQL Server fills these from its instance and from the batch that raised the
                   ' message.
                   w.Write(numero) : w.Write(CByte(1)) : w.Write(clase)
                   UsVarchar(If(mensaje.Length > 4000, mensaje.Substring(0, 4000), mensaje)) : BVarchar("fenrolix") : BVarchar("") : w.Write(1)
               End Sub)
    End Sub

    Public Sub EstadoRetorno(valor As Integer)
        w.Write(CByte(&H79)) : w.Write(valor)
    End Sub

    Public Sub ValorRetorno(ordinal As Integer, c As Columna, v As Object)
        w.Write(CByte(&HAC)) : w.Write(CUShort(ordinal)) : BVarchar(c.Nombre) : w.Write(CByte(1))
        w.Write(0UI) : w.Write(CUShort(1)) : w.Write(c.Crudo)
        Valor(c, v)
    End Sub

    Public Sub Metadatos(cols As List(Of Columna))
        w.Write(CByte(&H81)) : w.Write(CUShort(cols.Count))
        For Each c In cols
            ' The user type is always 0, and the flags carry only nullability plus one fixed bit.
            ' A real SQL Server also reports each column's identity, computed and updatable flags.
            w.Write(0UI) : w.Write(CUShort(If(c.Nulable, 1, 0) Or 8))
            Dim f = c.Fijo()
            If f <> 0 Then
                w.Write(f)
            Else
                w.Write(c.Tipo)
                Select Case c.Tipo
                    Case &H26, &H68, &H6D, &H6E, &H6F, &H24 : w.Write(CByte(c.Largo))
                    Case &H6A, &H6C : w.Write(CByte(LargoDecimal(c.Precision))) : w.Write(c.Precision) : w.Write(c.Escala)
                    Case &H29, &H2A : w.Write(c.Escala)
                    Case &HE7, &HEF
                        w.Write(CUShort(If(c.Largo < 0, &HFFFF, c.Largo * 2))) : w.Write(Intercalacion)
                    Case &HA5, &HAD : w.Write(CUShort(If(c.Largo < 0, &HFFFF, c.Largo)))
                End Select
            End If
            BVarchar(c.Nombre)
        Next
    End Sub

    Public Sub Fila(cols As List(Of Columna), valores As Object())
        w.Write(CByte(&HD1))
        For i = 0 To cols.Count - 1
            Valor(cols(i), valores(i))
        Next
    End Sub

    Public Shared Function LargoDecimal(p As Integer) As Integer
        Return If(p <= 9, 5, If(p <= 19, 9, If(p <= 28, 13, 17)))
    End Function

    ' Un valor con el tipo de la columna (formas fijas si la columna es NOT NULL).
    Public Sub Valor(c As Columna, v As Object)
        Dim nulo = v Is Nothing OrElse TypeOf v Is DBNull
        Dim fijo = c.Fijo() <> 0
        Select Case c.Tipo
            Case &H26, &H68, &H6D, &H6E, &H6F, &H24, &H6A, &H6C, &H28, &H29, &H2A
                If nulo Then w.Write(CByte(0)) : Return
                Dim cuerpo = ValorFijo(c, v)
                If Not fijo Then w.Write(CByte(cuerpo.Length))
                w.Write(cuerpo)
            Case &HE7, &HEF, &HA7, &HAF, &HA5, &HAD
                Dim b As Byte() = Nothing
                If Not nulo Then
                    If c.Tipo = &HA5 Or c.Tipo = &HAD Then
                        b = If(TypeOf v Is Byte(), DirectCast(v, Byte()), Encoding.UTF8.GetBytes(v.ToString()))
                    ElseIf c.Tipo = &HA7 Or c.Tipo = &HAF Then
                        b = Cp1252.GetBytes(Texto(v))
                    Else
                        b = Encoding.Unicode.GetBytes(Texto(v))
                    End If
                End If
                If c.Largo < 0 Then
                    If b Is Nothing Then w.Write(&HFFFFFFFFFFFFFFFFUL) : Return
                    w.Write(CULng(b.Length))
                    If b.Length > 0 Then w.Write(b.Length) : w.Write(b)
                    w.Write(0)
                Else
                    If b Is Nothing Then w.Write(CUShort(&HFFFF)) : Return
                    w.Write(CUShort(b.Length)) : w.Write(b)
                End If
        End Select
    End Sub

    Private Shared Function Texto(v As Object) As String
        If TypeOf v Is Date Then Return DirectCast(v, Date).ToString("yyyy-MM-dd HH:mm:ss")
        If TypeOf v Is Byte() Then Return Encoding.UTF8.GetString(DirectCast(v, Byte()))
        Return Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)
    End Function

    Private Shared Function ValorFijo(c As Columna, v As Object) As Byte()
        Select Case c.Tipo
            Case &H26
                Dim n = Convert.ToInt64(v)
                Select Case c.Largo
                    Case 1 : Return {CByte(n And 255)}
                    Case 2 : Return BitConverter.GetBytes(CShort(n))
                    Case 4 : Return BitConverter.GetBytes(CInt(n))
                    Case Else : Return BitConverter.GetBytes(n)
                End Select
            Case &H68 : Return {If(Convert.ToBoolean(v), CByte(1), CByte(0))}
            Case &H6D
                If c.Largo = 4 Then Return BitConverter.GetBytes(Convert.ToSingle(v))
                Return BitConverter.GetBytes(Convert.ToDouble(v))
            Case &H6E
                Dim n = CLng(Decimal.Round(Convert.ToDecimal(v) * 10000D))
                If c.Largo = 4 Then Return BitConverter.GetBytes(CInt(n))
                Dim r(7) As Byte
                Buffer.BlockCopy(BitConverter.GetBytes(CInt(n >> 32)), 0, r, 0, 4)
                Buffer.BlockCopy(BitConverter.GetBytes(CUInt(n And &HFFFFFFFFL)), 0, r, 4, 4)
                Return r
            Case &H6F
                Dim d = Fecha(v)
                Dim dias = (d.Date - New Date(1900, 1, 1)).Days
                Dim tics = CLng(Math.Round(d.TimeOfDay.Ticks * 300.0 / TimeSpan.TicksPerSecond))
                If tics >= 300L * 86400 Then dias += 1 : tics = 0
                If c.Largo = 4 Then
                    Return {CByte(dias And 255), CByte((dias >> 8) And 255), CByte((tics \ 18000) And 255), CByte((tics \ 18000) >> 8)}
                End If
                Dim r(7) As Byte
                Buffer.BlockCopy(BitConverter.GetBytes(dias), 0, r, 0, 4)
                Buffer.BlockCopy(BitConverter.GetBytes(CUInt(tics)), 0, r, 4, 4)
                Return r
            Case &H28
                Return Tres((Fecha(v).Date - Date.MinValue).Days)
            Case &H29, &H2A
                Dim d As Date, hora As TimeSpan
                If TypeOf v Is TimeSpan Then hora = DirectCast(v, TimeSpan) Else d = Fecha(v) : hora = d.TimeOfDay
                Dim t = hora.Ticks \ CLng(Math.Pow(10, 7 - c.Escala))
                Dim lt = If(c.Escala <= 2, 3, If(c.Escala <= 4, 4, 5))
                Dim b = BitConverter.GetBytes(t)
                Dim r As New List(Of Byte)(b.Take(lt))
                If c.Tipo = &H2A Then r.AddRange(Tres((d.Date - Date.MinValue).Days))
                Return r.ToArray()
            Case &H24
                Return If(TypeOf v Is Guid, DirectCast(v, Guid), New Guid(v.ToString())).ToByteArray()
            Case Else ' &H6A, &H6C
                Dim dec = Decimal.Round(Convert.ToDecimal(v), c.Escala)
                Dim bits = Decimal.GetBits(dec)
                Dim escala = (bits(3) >> 16) And 255
                Dim mag = (New BigInteger(bits(2) And &HFFFFFFFFL) << 64) + (New BigInteger(bits(1) And &HFFFFFFFFL) << 32) + New BigInteger(bits(0) And &HFFFFFFFFL)
                mag *= BigInteger.Pow(10, c.Escala - escala)
                Dim largo = LargoDecimal(c.Precision)
                Dim r(largo - 1) As Byte
                r(0) = If(dec < 0, CByte(0), CByte(1))
                Dim mb = mag.ToByteArray()
                Buffer.BlockCopy(mb, 0, r, 1, Math.Min(mb.Length, largo - 1))
                Return r
        End Select
    End Function

    Private Shared Function Tres(n As Integer) As Byte()
        Return {CByte(n And 255), CByte((n >> 8) And 255), CByte((n >> 16) And 255)}
    End Function

    Private Shared Function Fecha(v As Object) As Date
        If TypeOf v Is Date Then Return DirectCast(v, Date)
        Return Convert.ToDateTime(v, Globalization.CultureInfo.InvariantCulture)
    End Function

    ' TYPE_INFO de un parametro RPC.
    Public Shared Function LeerTipo(l As Lector) As Columna
        Dim c As New Columna, inicio = l.Pos
        c.Tipo = l.U8()
        Select Case c.Tipo
            Case &H30 : c.Tipo = &H26 : c.Largo = 1 : c.Nulable = False
            Case &H34 : c.Tipo = &H26 : c.Largo = 2 : c.Nulable = False
            Case &H38 : c.Tipo = &H26 : c.Largo = 4 : c.Nulable = False
            Case &H7F : c.Tipo = &H26 : c.Largo = 8 : c.Nulable = False
            Case &H32 : c.Tipo = &H68 : c.Largo = 1 : c.Nulable = False
            Case &H3B : c.Tipo = &H6D : c.Largo = 4 : c.Nulable = False
            Case &H3E : c.Tipo = &H6D : c.Largo = 8 : c.Nulable = False
            Case &H7A : c.Tipo = &H6E : c.Largo = 4 : c.Nulable = False
            Case &H3C : c.Tipo = &H6E : c.Largo = 8 : c.Nulable = False
            Case &H3A : c.Tipo = &H6F : c.Largo = 4 : c.Nulable = False
            Case &H3D : c.Tipo = &H6F : c.Largo = 8 : c.Nulable = False
            Case &H1F : c.Largo = 0
            Case &H26, &H68, &H6D, &H6E, &H6F, &H24 : c.Largo = l.U8()
            Case &H6A, &H6C : l.U8() : c.Precision = l.U8() : c.Escala = l.U8()
            Case &H28
            Case &H29, &H2A, &H2B : c.Escala = l.U8()
            Case &HE7, &HEF, &HA7, &HAF
                ' The five collation bytes sent by the client are read and discarded. Later,
                ' varchar and char values are decoded with code page 1252 (or Latin-1 if that is
                ' unavailable) whatever collation was sent, whereas SQL Server uses that
                ' collation.
                Dim m = l.U16() : l.Bytes(5)
                c.Largo = If(m = &HFFFF, -1, If(c.Tipo = &HE7 Or c.Tipo = &HEF, m \ 2, m))
            Case &HA5, &HAD
                Dim m = l.U16() : c.Largo = If(m = &HFFFF, -1, m)
            Case &H22, &H23, &H63
                c.Largo = l.I32()
                ' The collation of text and ntext parameters is also skipped. Text values are then
                ' decoded with the same fixed code page.
                If c.Tipo <> &H22 Then l.Bytes(5)
            Case Else
                Throw New NotSupportedException("Tipo de parametro TDS no soportado: 0x" & c.Tipo.ToString("X2"))
        End Select
        c.Crudo = l.Datos.Skip(inicio).Take(l.Pos - inicio).ToArray()
        Return c
    End Function

    ' Valor de un parametro RPC; DBNull si es NULL.
    Public Shared Function LeerValor(l As Lector, c As Columna) As Object
        Dim n As Integer
        Select Case c.Tipo
            Case &H1F : Return DBNull.Value
            Case &H22, &H23, &H63
                n = l.I32()
                If n = -1 Then Return DBNull.Value
                Dim t = l.Bytes(n)
                Return If(c.Tipo = &H22, CObj(t), If(c.Tipo = &H63, Encoding.Unicode.GetString(t), Cp1252.GetString(t)))
            Case &HE7, &HEF, &HA7, &HAF, &HA5, &HAD
                Dim b As Byte()
                If c.Largo < 0 Then
                    Dim total = l.I64()
                    If total = -1 Then Return DBNull.Value
                    Dim ms As New MemoryStream
                    Do
                        Dim trozo = l.I32()
                        If trozo = 0 Then Exit Do
                        ms.Write(l.Datos, l.Pos, trozo) : l.Pos += trozo
                    Loop
                    b = ms.ToArray()
                Else
                    n = l.U16()
                    If n = &HFFFF Then Return DBNull.Value
                    b = l.Bytes(n)
                End If
                If c.Tipo = &HA5 Or c.Tipo = &HAD Then Return b
                If c.Tipo = &HA7 Or c.Tipo = &HAF Then Return Cp1252.GetString(b)
                Return Encoding.Unicode.GetString(b)
        End Select
        If c.Nulable Then
            n = l.U8()
            If n = 0 Then Return DBNull.Value
        Else
            n = c.Largo
        End If
        Select Case c.Tipo
            Case &H26
                Select Case n
                    Case 1 : Return CInt(l.U8())
                    Case 2 : l.Pos += 2 : Return CInt(BitConverter.ToInt16(l.Datos, l.Pos - 2))
                    Case 4 : Return l.I32()
                    Case Else : Return l.I64()
                End Select
            Case &H68 : Return l.U8() <> 0
            Case &H6D
                If n = 4 Then l.Pos += 4 : Return CDbl(BitConverter.ToSingle(l.Datos, l.Pos - 4))
                l.Pos += 8 : Return BitConverter.ToDouble(l.Datos, l.Pos - 8)
            Case &H6E
                If n = 4 Then Return l.I32() / 10000D
                Dim alto = CLng(l.I32()), bajo = CLng(l.U32())
                Return ((alto << 32) Or bajo) / 10000D
            Case &H6F
                If n = 4 Then
                    Dim dias = l.U16(), minutos = l.U16()
                    Return New Date(1900, 1, 1).AddDays(dias).AddMinutes(minutos)
                End If
                Dim d = l.I32(), t = l.U32()
                Return New Date(1900, 1, 1).AddDays(d).AddTicks(CLng(Math.Round(t * TimeSpan.TicksPerSecond / 300.0 / TimeSpan.TicksPerMillisecond)) * TimeSpan.TicksPerMillisecond)
            Case &H24 : Return New Guid(l.Bytes(16))
            Case &H6A, &H6C
                Dim signo = l.U8()
                Dim mb = l.Bytes(n - 1).Concat({CByte(0)}).ToArray()
                Dim mag = New BigInteger(mb)
                Dim r = CDec(mag) / CDec(BigInteger.Pow(10, c.Escala))
                r = Decimal.Round(r, c.Escala)
                Return If(signo = 0, -r, r)
            Case &H28
                Return Date.MinValue.AddDays(Dias3(l.Bytes(3)))
            Case &H29, &H2A, &H2B
                Dim lt = If(c.Escala <= 2, 3, If(c.Escala <= 4, 4, 5))
                Dim tb = l.Bytes(lt).Concat(New Byte(7 - lt) {}).ToArray()
                Dim tics = BitConverter.ToInt64(tb, 0) * CLng(Math.Pow(10, 7 - c.Escala))
                If c.Tipo = &H29 Then Return New TimeSpan(tics)
                Dim fecha = Date.MinValue.AddDays(Dias3(l.Bytes(3))).AddTicks(tics)
                ' The two-byte time zone offset of a datetimeoffset parameter is skipped, and the
                ' returned Date carries no offset. SQL Server keeps the offset as part of the
                ' value.
                If c.Tipo = &H2B Then l.Pos += 2
                Return fecha
        End Select
        Throw New NotSupportedException("Tipo de parametro TDS no soportado: 0x" & c.Tipo.ToString("X2"))
    End Function

    Private Shared Function Dias3(b As Byte()) As Integer
        Return b(0) Or (CInt(b(1)) << 8) Or (CInt(b(2)) << 16)
    End Function
End Class
