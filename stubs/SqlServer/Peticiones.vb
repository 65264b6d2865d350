' Una conexion de cliente: PRELOGIN, LOGIN7, SQLBatch, RPC (sp_executesql y procedimientos por nombre),
' peticiones de transaccion y RESETCONNECTION, contra su propia conexion de MariaDB.
Imports System.Net.Sockets

Public Class Parametro
    Public Nombre As String
    Public Salida As Boolean
    Public Tipo As Columna
    Public Valor As Object
End Class

Public Class Sesion
    Private ReadOnly Cliente As TcpClient
    Private ReadOnly Red As Paquetes
    Private Maria As MySqlConnection
    Private Base As String = ""
    Private Transaccion As Long            ' descriptor de la transaccion abierta, 0 sin transaccion
    Private Shared Descriptores As Long

    Public Sub New(cliente As TcpClient)
        Me.Cliente = cliente
        Red = New Paquetes(cliente.GetStream())
    End Sub

    Public Sub Atender()
        Try
            Do
                Dim m = Red.Leer()
                If m Is Nothing Then Exit Do
                If m.Reinicia Then Reiniciar()
                Select Case m.Tipo
                    Case &H12 : Red.Escribir(4, Paquetes.RespuestaPrelogin())
                    Case &H10 : Entrar(New Login7(m.Datos))
                    Case &H1 : Responder(AddressOf Lote, m.Datos)
                    Case &H3 : Responder(AddressOf Rpc, m.Datos)
                    Case &HE : Responder(AddressOf PeticionTransaccion, m.Datos)
                    Case &H6
                        ' Attention gets a DONE with the attention bit at once and nothing is
                        ' cancelled, since each request has already run to its end on this thread
                        ' before the next message is read.
                        Dim t As New Tokens : t.Done(&HFD, &H20, 0, 0) : Red.Escribir(4, t.Bytes())
                    Case Else
                        Anota("Paquete TDS no soportado: 0x" & m.Tipo.ToString("X2"))
                        Exit Do
                End Select
            Loop
        Catch ex As Exception
            If Not TypeOf ex Is IO.IOException Then Anota("Sesion terminada: " & ex.ToString())
        Finally
            Try
                If Maria IsNot Nothing Then Maria.Dispose()
            Catch
            End Try
            Cliente.Close()
        End Try
    End Sub

    Private Sub Entrar(login As Login7)
        Dim t As New Tokens
        Try
            Base = If(login.BaseDatos = "", New MySqlConnectionStringBuilder(CadenaMariaDB).Database, login.BaseDatos)
            Conectar()
        Catch ex As Exception
            ' Login fails only when the MariaDB connection cannot be opened, and the text after
            ' the user name is MariaDB's message, not SQL Server's.
            t.Err(18456, "Login failed for user '" & login.Usuario & "'. " & ex.Message, 14)
            t.Done(&HFD, 2, 0, 0)
            Red.Escribir(4, t.Bytes())
            Return
        End Try
        t.EnvCambio(1, Base, "master")
        t.EnvCambioBytes(7, Tokens.Intercalacion, New Byte() {})
        t.EnvCambio(2, "us_english", "")
        t.LoginAck()
        If login.TamanoPaquete >= 512 AndAlso login.TamanoPaquete <= 32767 Then
            t.EnvCambio(4, login.TamanoPaquete.ToString(), "4096")
        End If
        t.Done(&HFD, 0, 0, 0)
        Red.Escribir(4, t.Bytes())
        If login.TamanoPaquete >= 512 AndAlso login.TamanoPaquete <= 32767 Then Red.Tamano = login.TamanoPaquete
    End Sub

    Private Sub Conectar()
        If Maria IsNot Nothing Then Maria.Dispose()
        Dim b As New MySqlConnectionStringBuilder(CadenaMariaDB) With {.Database = Base}
        Maria = New MySqlConnection(b.ConnectionString)
        Maria.Open()
    End Sub

    ' RESETCONNECTION: la conexion vuelve del pool del cliente; MariaDB deshace la transaccion y borra
    ' las tablas temporales y variables de la sesion.
    Private Sub Reiniciar()
        Transaccion = 0
        Try
            If Maria IsNot Nothing AndAlso Maria.State = Data.ConnectionState.Open Then Maria.ResetConnectionAsync().GetAwaiter().GetResult()
        Catch ex As Exception
            Anota("RESET " & ex.Message)
            Maria.Dispose() : Maria = Nothing
        End Try
    End Sub

    Private Sub Sql(texto As String)
        If Maria Is Nothing OrElse Maria.State <> Data.ConnectionState.Open Then Conectar()
        Using cmd As New MySqlCommand(texto, Maria)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Private Sub Responder(accion As Action(Of Lector, Tokens), datos As Byte())
        Dim t As New Tokens
        Dim l As New Lector(datos)
        l.SaltarEncabezados()
        accion(l, t)
        If Not t.TerminaEnDone Then t.Done(&HFD, 0, 0, 0)
        t.QuitarMas()
        Red.Escribir(4, t.Bytes())
    End Sub

    Private Function NumeroError(ex As Exception) As Integer
        Dim errorMaria = TryCast(ex, MySqlException)
        If errorMaria Is Nothing Then Return 50000
        Select Case errorMaria.Number
            Case 1062 : Return 2627      ' llave duplicada
            Case 1451, 1452 : Return 547 ' llave foranea
            Case 1146 : Return 208       ' objeto inexistente
            Case 1054 : Return 207       ' columna inexistente
            Case 1305 : Return 2812      ' procedimiento inexistente
            ' Unmapped MariaDB errors keep MariaDB's own number, which does not follow SQL
            ' Server's numbering.
            Case Else : Return errorMaria.Number
        End Select
    End Function

    Private Sub Fallo(t As Tokens, ex As Exception, texto As String, Optional token As Byte = &HFD)
        Anota("ERROR " & ex.Message & " <- " & texto)
        If Maria IsNot Nothing AndAlso Maria.State <> Data.ConnectionState.Open Then Transaccion = 0
        t.Err(NumeroError(ex), ex.Message)
        t.Done(token, 2, 0, 0)
    End Sub

    Private Sub Lote(l As Lector, t As Tokens)
        Dim texto = l.Texto((l.Datos.Length - l.Pos) \ 2)
        Dim mdb As String = ""
        Try
            mdb = Reescritura.Convertir(texto, Nothing)
            Dim n = Ejecutar(mdb, t, &HFD)
            If n >= 0 Then t.Done(&HFD, &H11, &HC3, n)
        Catch ex As Exception
            Fallo(t, ex, texto & " => " & mdb)
        End Try
    End Sub

    ' Corre el texto en MariaDB; manda cada conjunto de resultados. Devuelve las filas afectadas (-1 si ninguna).
    Private Function Ejecutar(texto As String, t As Tokens, tokenDone As Byte) As Long
        If texto.Trim() = "" Then Return -1
        If Maria Is Nothing OrElse Maria.State <> Data.ConnectionState.Open Then Conectar()
        Using cmd As New MySqlCommand(texto, Maria)
            Using rd = cmd.ExecuteReader()
                Do
                    If rd.FieldCount > 0 Then
                        Dim filas As New List(Of Object())
                        While rd.Read()
                            Dim v(rd.FieldCount - 1) As Object
                            For i = 0 To rd.FieldCount - 1
                                Try
                                    v(i) = rd.GetValue(i)
                                Catch ex As MySqlConversionException
                                    v(i) = DBNull.Value
                                End Try
                            Next
                            filas.Add(v)
                        End While
                        Dim marca = t.Marca
                        Try
                            Dim cols = Columnas(rd, filas)
                            t.Metadatos(cols)
                            For Each f In filas
                                t.Fila(cols, f)
                            Next
                            t.Done(tokenDone, &H11, &HC1, filas.Count)
                        Catch
                            t.Marca = marca
                            Throw
                        End Try
                    End If
                Loop While rd.NextResult()
                Return rd.RecordsAffected
            End Using
        End Using
    End Function

    ' Tipos TDS de las columnas de un resultado de MariaDB.
    Private Shared Function Columnas(rd As MySqlDataReader, filas As List(Of Object())) As List(Of Columna)
        Dim esquema = rd.GetSchemaTable()
        Dim r As New List(Of Columna)
        For i = 0 To rd.FieldCount - 1
            Dim fila = esquema.Rows(i)
            Dim c As New Columna With {.Nombre = rd.GetName(i)}
            Dim nulos = filas.Any(Function(f) TypeOf f(i) Is DBNull)
            c.Nulable = nulos OrElse Not (TypeOf fila("AllowDBNull") Is Boolean) OrElse CBool(fila("AllowDBNull"))
            Dim tam = If(TypeOf fila("ColumnSize") Is DBNull, 0L, CLng(fila("ColumnSize")))
            Dim ft = rd.GetFieldType(i)
            If rd.GetDataTypeName(i).ToUpperInvariant() = "BIT" AndAlso tam = 1 Then ft = GetType(Boolean)
            Select Case ft
                Case GetType(Boolean) : c.Tipo = &H68 : c.Largo = 1
                Case GetType(Byte) : c.Tipo = &H26 : c.Largo = 1
                Case GetType(SByte), GetType(Short) : c.Tipo = &H26 : c.Largo = 2
                Case GetType(UShort), GetType(Integer) : c.Tipo = &H26 : c.Largo = 4
                Case GetType(UInteger), GetType(Long), GetType(ULong) : c.Tipo = &H26 : c.Largo = 8
                Case GetType(Single), GetType(Double) : c.Tipo = &H6D : c.Largo = 8
                Case GetType(Decimal)
                    Dim p = If(TypeOf fila("NumericPrecision") Is DBNull, 38, CInt(fila("NumericPrecision")))
                    Dim s = If(TypeOf fila("NumericScale") Is DBNull, 0, CInt(fila("NumericScale")))
                    ' Si un valor no cabe en la precision declarada (expresiones), va como decimal(38,s).
                    Dim mayor = filas.Select(Function(f) If(TypeOf f(i) Is Decimal, Math.Abs(CDec(f(i))), 0D)).DefaultIfEmpty(0D).Max()
                    If mayor >= 1D AndAlso Math.Floor(Math.Log10(CDbl(mayor))) + 1 + s > p Then p = 38
                    If p = 19 AndAlso s = 4 Then
                        ' A decimal(19,4) column is reported as money, where SQL Server would
                        ' report decimal(19,4).
                        c.Tipo = &H6E : c.Largo = 8
                    Else
                        c.Tipo = &H6A : c.Precision = CByte(Math.Max(1, Math.Min(38, p))) : c.Escala = CByte(Math.Min(Math.Min(s, 28), c.Precision))
                    End If
                Case GetType(Date)
                    If rd.GetDataTypeName(i).ToUpperInvariant() = "DATE" Then c.Tipo = &H28 Else c.Tipo = &H6F : c.Largo = 8
                Case GetType(TimeSpan) : c.Tipo = &H29 : c.Escala = 7
                Case GetType(Guid) : c.Tipo = &H24 : c.Largo = 16
                Case GetType(Byte())
                    c.Tipo = &HA5
                    Dim mayor = filas.Select(Function(f) If(TypeOf f(i) Is Byte(), DirectCast(f(i), Byte()).Length, 0)).DefaultIfEmpty(0).Max()
                    c.Largo = If(tam > 8000 OrElse mayor > 8000, -1, CInt(Math.Max(Math.Max(tam, mayor), 1)))
                Case Else
                    c.Tipo = &HE7
                    Dim mayor = filas.Select(Function(f) If(TypeOf f(i) Is DBNull, 0, f(i).ToString().Length)).DefaultIfEmpty(0).Max()
                    c.Largo = If(tam > 4000 OrElse mayor > 4000, -1, CInt(Math.Max(Math.Max(tam, mayor), 1)))
            End Select
            r.Add(c)
        Next
        Return r
    End Function

    Private Sub Rpc(l As Lector, t As Tokens)
        Dim largo = l.U16(), proc As String, id = 0
        If largo = &HFFFF Then id = l.U16() : proc = "" Else proc = l.Texto(largo)
        ' The option flags word is read and ignored, unlike SQL Server, which honours flags such
        ' as no-metadata and recompile.
        l.U16()
        Dim ps As New List(Of Parametro)
        While Not l.Fin
            Dim p As New Parametro
            p.Nombre = l.Texto(l.U8())
            p.Salida = (l.U8() And 1) <> 0
            p.Tipo = Tokens.LeerTipo(l)
            p.Tipo.Nombre = p.Nombre
            p.Valor = Tokens.LeerValor(l, p.Tipo)
            ps.Add(p)
        End While
        If id = 10 OrElse proc.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) Then
            EjecutarSql(ps, t)
        ElseIf id <> 0 Then
            ' System procedures called by id other than sp_executesql (such as sp_prepare or
            ' sp_cursoropen) come back as an error, unlike SQL Server.
            t.Err(50000, "Procedimiento de sistema no soportado: " & id)
            t.Done(&HFE, 2, 0, 0)
        Else
            Procedimiento(proc, ps, t)
        End If
    End Sub

    Private Sub EjecutarSql(ps As List(Of Parametro), t As Tokens)
        Dim texto = Convert.ToString(ps(0).Valor), mdb As String = ""
        Dim valores As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        ' The second parameter, the declaration list, is skipped. Values are spliced into the text
        ' as literals instead of being bound, and OUTPUT parameters of sp_executesql return no
        ' values, unlike SQL Server.
        For Each p In ps.Skip(2)
            valores(p.Nombre) = p.Valor
        Next
        Try
            mdb = Reescritura.Convertir(texto, valores)
            Dim n = Ejecutar(mdb, t, &HFF)
            If n >= 0 Then t.Done(&HFF, &H11, &HC3, n)
            t.EstadoRetorno(0)
            t.Done(&HFE, 0, &HE0, 0)
        Catch ex As Exception
            Fallo(t, ex, texto & " => " & mdb, &HFE)
        End Try
    End Sub

    ' Procedimiento por nombre: CALL en MariaDB, parametros por nombre segun information_schema,
    ' los de salida por variables de usuario.
    Private Sub Procedimiento(nombre As String, ps As List(Of Parametro), t As Tokens)
        Dim texto As String = ""
        Try
            Dim partes = nombre.Replace("[", "").Replace("]", "").Split("."c).Where(Function(x) x <> "" AndAlso Not x.Equals("dbo", StringComparison.OrdinalIgnoreCase)).ToList()
            Dim bd = If(partes.Count > 1, partes(0), Base), proc = partes.Last()
            Dim declarados As New List(Of String), modos As New List(Of String)
            If Maria Is Nothing OrElse Maria.State <> Data.ConnectionState.Open Then Conectar()
            Using cmd As New MySqlCommand("SELECT PARAMETER_NAME, PARAMETER_MODE FROM information_schema.PARAMETERS WHERE SPECIFIC_SCHEMA = @b AND SPECIFIC_NAME = @p AND ROUTINE_TYPE = 'PROCEDURE' AND ORDINAL_POSITION > 0 ORDER BY ORDINAL_POSITION", Maria)
                cmd.Parameters.AddWithValue("@b", bd) : cmd.Parameters.AddWithValue("@p", proc)
                Using rd = cmd.ExecuteReader()
                    While rd.Read() : declarados.Add(rd.GetString(0)) : modos.Add(rd.GetString(1)) : End While
                End Using
            End Using
            Dim previos As New List(Of String), args As New List(Of String), salidas As New List(Of Integer)
            For k = 0 To declarados.Count - 1
                Dim d = declarados(k)
                Dim i = ps.FindIndex(Function(p) MismoNombre(p.Nombre, d))
                If i < 0 Then
                    ' A declared parameter the caller omits is passed as NULL, or as an unset
                    ' variable for OUT modes. SQL Server would instead use the parameter's
                    ' default, or raise an error when it has none.
                    args.Add(If(modos(k) = "IN", "NULL", "@_x" & k))
                ElseIf ps(i).Salida Then
                    previos.Add("SET @_s" & i & " = " & Reescritura.Literal(ps(i).Valor) & ";")
                    args.Add("@_s" & i) : salidas.Add(i)
                Else
                    args.Add(Reescritura.Literal(ps(i).Valor))
                End If
            Next
            texto = String.Join(" ", previos) & " CALL `" & bd & "`.`" & proc & "`(" & String.Join(", ", args) & ")"
            Dim n = Ejecutar(texto, t, &HFF)
            If n >= 0 Then t.Done(&HFF, &H11, &HC3, n)
            If salidas.Count > 0 Then
                Using cmd As New MySqlCommand("SELECT " & String.Join(", ", salidas.Select(Function(i) "@_s" & i)), Maria)
                    Using rd = cmd.ExecuteReader()
                        rd.Read()
                        For k = 0 To salidas.Count - 1
                            t.ValorRetorno(salidas(k), ps(salidas(k)).Tipo, rd.GetValue(k))
                        Next
                    End Using
                End Using
            End If
            ' The return status is always 0, not the procedure's own RETURN value as in SQL
            ' Server.
            t.EstadoRetorno(0)
            t.Done(&HFE, 0, &HE0, 0)
        Catch ex As Exception
            Fallo(t, ex, nombre & " => " & texto, &HFE)
        End Try
    End Sub

    Private Shared Function MismoNombre(rpc As String, declarado As String) As Boolean
        Dim a = rpc.TrimStart("@"c)
        For Each prefijo In {"", "p_", "p", "_", "v_"}
            If String.Equals(prefijo & a, declarado, StringComparison.OrdinalIgnoreCase) Then Return True
        Next
        Return False
    End Function

    ' TransactionManager: BEGIN (5), COMMIT (7), ROLLBACK (8).
    Private Sub PeticionTransaccion(l As Lector, t As Tokens)
        Dim tipo = l.U16()
        Try
            Select Case tipo
                ' The isolation level and transaction name that a BEGIN request can carry are not
                ' read.
                Case 5
                    Sql("START TRANSACTION")
                    Transaccion = Threading.Interlocked.Increment(Descriptores)
                    t.EnvCambioBytes(8, BitConverter.GetBytes(Transaccion), New Byte() {})
                Case 7, 8
                    Sql(If(tipo = 7, "COMMIT", "ROLLBACK"))
                    Dim viejo = BitConverter.GetBytes(Transaccion)
                    Transaccion = 0
                    t.EnvCambioBytes(If(tipo = 7, CByte(9), CByte(10)), New Byte() {}, viejo)
                Case Else
                    ' Other requests, such as save points or promotion, end in an error, unlike
                    ' SQL Server.
                    Throw New NotSupportedException("Peticion de transaccion no soportada: " & tipo)
            End Select
            t.Done(&HFD, 0, 0, 0)
        Catch ex As Exception
            Fallo(t, ex, "TM " & tipo)
        End Try
    End Sub
End Class
