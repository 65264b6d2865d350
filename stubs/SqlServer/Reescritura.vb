' Reescritura de T-SQL a MariaDB, solo de las construcciones que usan las sentencias del proyecto.
' Trabaja sobre una lista de piezas (palabras, cadenas, numeros, signos) y no sobre el texto.
Imports System.Globalization

Public Module Reescritura
    Public Class Pieza
        Public Tipo As Char   ' e espacio/comentario, s cadena, n numero, w palabra, v @variable, i identificador, p signo, l literal
        Public Texto As String
        Public Sub New(tipo As Char, texto As String)
            Me.Tipo = tipo : Me.Texto = texto
        End Sub
        Public Function Es(ParamArray palabras As String()) As Boolean
            If Tipo <> "w"c AndAlso Tipo <> "p"c Then Return False
            For Each p In palabras
                If String.Equals(Texto, p, StringComparison.OrdinalIgnoreCase) Then Return True
            Next
            Return False
        End Function
        Public Overrides Function ToString() As String
            Select Case Tipo
                Case "s"c : Return "'" & Texto.Replace("'", "''") & "'"
                Case "i"c : Return "`" & Texto.Replace("`", "``") & "`"
                Case Else : Return Texto
            End Select
        End Function
    End Class

    Public Function Piezas(sql As String) As List(Of Pieza)
        Dim r As New List(Of Pieza), i = 0, n = sql.Length
        While i < n
            Dim c = sql(i), j = i + 1
            If Char.IsWhiteSpace(c) Then
                While j < n AndAlso Char.IsWhiteSpace(sql(j)) : j += 1 : End While
                r.Add(New Pieza("e"c, sql.Substring(i, j - i)))
            ElseIf c = "-"c AndAlso j < n AndAlso sql(j) = "-"c Then
                While j < n AndAlso sql(j) <> vbLf : j += 1 : End While
                r.Add(New Pieza("e"c, " "))
            ElseIf c = "/"c AndAlso j < n AndAlso sql(j) = "*"c Then
                Dim f = sql.IndexOf("*/", j + 1)
                j = If(f < 0, n, f + 2)
                r.Add(New Pieza("e"c, " "))
            ElseIf c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso j < n AndAlso sql(j) = "'"c) Then
                If c <> "'"c Then j += 1
                Dim sb As New StringBuilder
                While j < n
                    If sql(j) = "'"c Then
                        If j + 1 < n AndAlso sql(j + 1) = "'"c Then sb.Append("'"c) : j += 2 : Continue While
                        j += 1 : Exit While
                    End If
                    sb.Append(sql(j)) : j += 1
                End While
                r.Add(New Pieza("s"c, sb.ToString()))
            ElseIf c = "["c OrElse c = """"c OrElse c = "`"c Then
                Dim cierre = If(c = "["c, "]"c, c)
                Dim sb As New StringBuilder
                While j < n
                    If sql(j) = cierre Then
                        If j + 1 < n AndAlso sql(j + 1) = cierre Then sb.Append(cierre) : j += 2 : Continue While
                        j += 1 : Exit While
                    End If
                    sb.Append(sql(j)) : j += 1
                End While
                r.Add(New Pieza("i"c, sb.ToString()))
            ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso j < n AndAlso Char.IsDigit(sql(j))) Then
                While j < n AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "."c) : j += 1 : End While
                r.Add(New Pieza("n"c, sql.Substring(i, j - i)))
            ElseIf c = "@"c OrElse Char.IsLetter(c) OrElse c = "_"c OrElse c = "#"c Then
                While j < n AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c OrElse sql(j) = "@"c OrElse sql(j) = "#"c OrElse sql(j) = "$"c) : j += 1 : End While
                Dim t = sql.Substring(i, j - i)
                r.Add(New Pieza(If(c = "@"c AndAlso Not t.StartsWith("@@"), "v"c, "w"c), t))
            Else
                If j < n AndAlso {"<=", ">=", "<>", "!=", "||"}.Contains(sql.Substring(i, 2)) Then j += 1
                r.Add(New Pieza("p"c, sql.Substring(i, j - i)))
            End If
            i = j
        End While
        Return r
    End Function

    Public Function Texto(ps As IEnumerable(Of Pieza)) As String
        Dim sb As New StringBuilder
        For Each p In ps : sb.Append(p.ToString()) : Next
        Return sb.ToString()
    End Function

    ' Indice de la siguiente (o anterior) pieza que no es espacio; -1 si no hay.
    Private Function Sig(ps As List(Of Pieza), i As Integer) As Integer
        i += 1
        While i < ps.Count AndAlso ps(i).Tipo = "e"c : i += 1 : End While
        Return If(i < ps.Count, i, -1)
    End Function
    Private Function Ant(ps As List(Of Pieza), i As Integer) As Integer
        i -= 1
        While i >= 0 AndAlso ps(i).Tipo = "e"c : i -= 1 : End While
        Return i
    End Function
    Private Function EsSig(ps As List(Of Pieza), i As Integer, ParamArray palabras As String()) As Boolean
        Dim k = Sig(ps, i)
        Return k >= 0 AndAlso ps(k).Es(palabras)
    End Function

    ' Valor de un parametro como literal de MariaDB (NO_BACKSLASH_ESCAPES).
    Public Function Literal(v As Object) As String
        If v Is Nothing OrElse TypeOf v Is DBNull Then Return "NULL"
        Select Case True
            Case TypeOf v Is String : Return "'" & DirectCast(v, String).Replace("'", "''") & "'"
            Case TypeOf v Is Boolean : Return If(DirectCast(v, Boolean), "1", "0")
            Case TypeOf v Is Date : Return "'" & DirectCast(v, Date).ToString("yyyy-MM-dd HH:mm:ss.ffffff", CultureInfo.InvariantCulture) & "'"
            Case TypeOf v Is TimeSpan : Return "'" & DirectCast(v, TimeSpan).ToString("c") & "'"
            Case TypeOf v Is Byte()
                Dim b = DirectCast(v, Byte())
                Return If(b.Length = 0, "''", "X'" & BitConverter.ToString(b).Replace("-", "") & "'")
            Case TypeOf v Is Guid : Return "'" & v.ToString() & "'"
            Case TypeOf v Is Double : Return DirectCast(v, Double).ToString("R", CultureInfo.InvariantCulture)
            Case TypeOf v Is IFormattable : Return DirectCast(v, IFormattable).ToString(Nothing, CultureInfo.InvariantCulture)
        End Select
        Return "'" & v.ToString().Replace("'", "''") & "'"
    End Function

    ' T-SQL del cliente -> texto para MariaDB. valores: parametros de sp_executesql por nombre (@x).
    Public Function Convertir(sql As String, valores As Dictionary(Of String, Object)) As String
        Dim ps = Piezas(sql)
        If valores IsNot Nothing Then
            For Each p In ps
                If p.Tipo = "v"c AndAlso valores.ContainsKey(p.Texto) Then p.Tipo = "l"c : p.Texto = Literal(valores(p.Texto))
            Next
        End If
        Nombres(ps)
        Funciones(ps)
        Stuff(ps)
        Concatenaciones(ps)
        Top(ps)
        Return Texto(ps)
    End Function

    ' [x] y "x" ya salen como `x`; se quita el esquema dbo (X.dbo.T -> X.T, dbo.T -> T, X..T -> X.T).
    Private Sub Nombres(ps As List(Of Pieza))
        Dim i = 0
        While i < ps.Count
            Dim p = ps(i)
            ' dbo is dropped wherever a dot follows it, while other schema names stay, so a
            ' schema.table name with another schema is read by MariaDB as database.table.
            If (p.Tipo = "w"c OrElse p.Tipo = "i"c) AndAlso p.Texto.Equals("dbo", StringComparison.OrdinalIgnoreCase) AndAlso i + 1 < ps.Count AndAlso ps(i + 1).Es(".") Then
                ps.RemoveRange(i, 2) : Continue While
            End If
            If p.Es(".") AndAlso i + 1 < ps.Count AndAlso ps(i + 1).Es(".") Then ps.RemoveAt(i) : Continue While
            i += 1
        End While
    End Sub

    ' Funciones que MariaDB no reconoce con un espacio antes del parentesis: "Sum (Pedida)", "CoalEsce ((".
    Private ReadOnly FuncionesPegadas As String() = {"SUM", "MAX", "MIN", "COUNT", "AVG", "COALESCE"}

    Private Sub Funciones(ps As List(Of Pieza))
        For i = ps.Count - 2 To 0 Step -1
            If ps(i).Tipo = "w"c AndAlso ps(i + 1).Tipo = "e"c AndAlso ps(i).Es(FuncionesPegadas) AndAlso EsSig(ps, i, "(") Then ps.RemoveAt(i + 1)
        Next
    End Sub

    ' Indice del parentesis que cierra el que abre en i (o del que abre el que cierra en i, hacia atras).
    Private Function Pareja(ps As List(Of Pieza), i As Integer, Optional paso As Integer = 1) As Integer
        Dim nivel = 0, abre = If(paso > 0, "(", ")"), cierra = If(paso > 0, ")", "(")
        Do
            If ps(i).Es(abre) Then nivel += 1
            If ps(i).Es(cierra) Then nivel -= 1
            If nivel = 0 Then Return i
            i += paso
        Loop
    End Function

    ' STUFF((SELECT 'sep' + x FROM ... FOR XML PATH('')), 1, n, '') -> (SELECT GROUP_CONCAT(x SEPARATOR 'sep') FROM ...)
    Private Sub Stuff(ps As List(Of Pieza))
        Dim i = -1
        While i + 1 < ps.Count
            i += 1
            If Not ps(i).Es("STUFF") OrElse Not EsSig(ps, i, "(") Then Continue While
            Dim o1 = Sig(ps, i), o2 = Sig(ps, o1)
            If Not ps(o2).Es("(") OrElse Not EsSig(ps, o2, "SELECT") Then Continue While
            Dim c2 = Pareja(ps, o2), c1 = Pareja(ps, o1), sel = Sig(ps, o2)
            Dim desde = -1, porXml = -1, nivel = 0
            For k = sel To c2 - 1
                If ps(k).Es("(") Then nivel += 1
                If ps(k).Es(")") Then nivel -= 1
                If nivel = 0 AndAlso desde < 0 AndAlso ps(k).Es("FROM") Then desde = k
                If nivel = 0 AndAlso ps(k).Es("FOR") AndAlso EsSig(ps, k, "XML") Then porXml = k
            Next
            If desde < 0 OrElse porXml < 0 Then Continue While
            Dim inicio = Sig(ps, sel), separador = ""
            If ps(inicio).Tipo = "s"c AndAlso EsSig(ps, inicio, "+") Then
                separador = ps(inicio).Texto : inicio = Sig(ps, Sig(ps, inicio))
            End If
            ' Only this STUFF/FOR XML PATH shape is rewritten, and the start and length arguments
            ' of STUFF are not read. GROUP_CONCAT output is cut at MariaDB's group_concat_max_len,
            ' and characters such as & and < stay as they are, whereas FOR XML PATH escapes them.
            Dim nuevas As New List(Of Pieza) From {New Pieza("p"c, "("), New Pieza("w"c, "SELECT"), New Pieza("l"c, " GROUP_CONCAT(")}
            nuevas.AddRange(ps.GetRange(inicio, desde - inicio))
            nuevas.Add(New Pieza("l"c, " SEPARATOR ")) : nuevas.Add(New Pieza("s"c, separador)) : nuevas.Add(New Pieza("l"c, ") "))
            nuevas.AddRange(ps.GetRange(desde, porXml - desde))
            nuevas.Add(New Pieza("p"c, ")"))
            ps.RemoveRange(i, c1 - i + 1)
            ps.InsertRange(i, nuevas)
        End While
    End Sub

    Private ReadOnly NoSonFunciones As String() = {"IN", "AS", "ON", "AND", "OR", "NOT", "WHERE", "SELECT", "THEN", "ELSE", "WHEN", "EXISTS", "FROM", "JOIN", "VALUES", "BY", "CASE", "IS", "LIKE"}

    ' Extremo de un operando de "+" que empieza (paso 1) o termina (paso -1) en i.
    Private Function Operando(ps As List(Of Pieza), i As Integer, paso As Integer) As Integer
        Dim p = ps(i)
        If paso > 0 Then
            If p.Es("(") Then Return Pareja(ps, i)
            If p.Es("CASE") Then
                Dim nivel = 0
                For k = i To ps.Count - 1
                    If ps(k).Es("CASE") Then nivel += 1
                    If ps(k).Es("END") Then nivel -= 1 : If nivel = 0 Then Return k
                Next
            End If
            If p.Tipo = "w"c OrElse p.Tipo = "i"c Then
                Dim k = i
                While k + 2 < ps.Count AndAlso ps(k + 1).Es(".") AndAlso (ps(k + 2).Tipo = "w"c OrElse ps(k + 2).Tipo = "i"c) : k += 2 : End While
                If k + 1 < ps.Count AndAlso ps(k + 1).Es("(") Then Return Pareja(ps, k + 1)
                Return k
            End If
            Return i
        End If
        If p.Es(")") Then
            Dim a = Pareja(ps, i, -1), f = Ant(ps, a)
            If f = a - 1 AndAlso f >= 0 AndAlso ps(f).Tipo = "w"c AndAlso Not ps(f).Es(NoSonFunciones) Then Return f
            Return a
        End If
        If p.Es("END") Then
            Dim nivel = 0
            For k = i To 0 Step -1
                If ps(k).Es("END") Then nivel += 1
                If ps(k).Es("CASE") Then nivel -= 1 : If nivel = 0 Then Return k
            Next
        End If
        If p.Tipo = "w"c OrElse p.Tipo = "i"c Then
            Dim k = i
            While k - 2 >= 0 AndAlso ps(k - 1).Es(".") AndAlso (ps(k - 2).Tipo = "w"c OrElse ps(k - 2).Tipo = "i"c) : k -= 2 : End While
            Return k
        End If
        Return i
    End Function

    Private Function EsCadena(ps As List(Of Pieza), a As Integer, b As Integer) As Boolean
        If a = b Then Return ps(a).Tipo = "s"c OrElse ps(a).Tipo = "c"c
        If ps(a).Es("(") AndAlso ps(b).Es(")") Then
            Dim k = Sig(ps, a)
            Return Sig(ps, k) = b AndAlso (ps(k).Tipo = "s"c OrElse ps(k).Tipo = "c"c)
        End If
        Return False
    End Function

    ' a + 'x' + b (alguno de los operandos es cadena) -> CONCAT(a, 'x', b)
    Private Sub Concatenaciones(ps As List(Of Pieza))
        Dim i = 0
        While i < ps.Count
            If Not ps(i).Es("+") Then i += 1 : Continue While
            Dim fa = Ant(ps, i)
            If fa < 0 Then i += 1 : Continue While
            Dim inicio = Operando(ps, fa, -1)
            Dim partes As New List(Of Integer()) From {New Integer() {inicio, fa}}
            Dim signo = i
            Do
                Dim a = Sig(ps, signo)
                If a < 0 Then Exit Do
                Dim b = Operando(ps, a, 1)
                partes.Add(New Integer() {a, b})
                signo = Sig(ps, b)
                If signo < 0 OrElse Not ps(signo).Es("+") Then Exit Do
            Loop
            Dim fin = partes.Last()(1)
            ' A + chain becomes CONCAT only when one operand is a string literal or an earlier
            ' CONCAT. A column + column on text stays +, which MariaDB evaluates as numeric
            ' addition, unlike SQL Server.
            If partes.Count < 2 OrElse Not partes.Any(Function(x) EsCadena(ps, x(0), x(1))) Then i = fin + 1 : Continue While
            Dim unido = "CONCAT(" & String.Join(", ", partes.Select(Function(x) Texto(ps.GetRange(x(0), x(1) - x(0) + 1)).Trim())) & ")"
            ps.RemoveRange(inicio, fin - inicio + 1)
            ps.Insert(inicio, New Pieza("c"c, unido))
            i = inicio + 1
        End While
    End Sub

    ' Fin de la consulta que empieza en i: el ")" que cierra su nivel, ";" o la siguiente sentencia.
    Private Function FinConsulta(ps As List(Of Pieza), i As Integer) As Integer
        Dim nivel = 0
        For k = i To ps.Count - 1
            Dim p = ps(k)
            If p.Es("(") Then
                nivel += 1
            ElseIf p.Es(")") Then
                If nivel = 0 Then Return k
                nivel -= 1
            ElseIf nivel = 0 AndAlso (p.Es(";", "UNION", "INSERT", "UPDATE", "DELETE", "DECLARE", "IF", "EXEC", "EXECUTE", "SET") OrElse p.Es("SELECT")) Then
                Return k
            End If
        Next
        Return ps.Count
    End Function

    ' SELECT [DISTINCT] TOP n ... -> SELECT [DISTINCT] ... LIMIT n
    Private Sub Top(ps As List(Of Pieza))
        Dim i = 0
        While i < ps.Count
            If ps(i).Es("TOP") Then
                Dim a = Ant(ps, i)
                ' TOP is rewritten only after SELECT, DISTINCT or ALL, so TOP in UPDATE, DELETE or
                ' INSERT stays as written. PERCENT and WITH TIES are not turned into anything and
                ' are left in place after the count.
                If a >= 0 AndAlso ps(a).Es("SELECT", "DISTINCT", "ALL") Then
                    Dim k = Sig(ps, i), fin = k, n As String
                    If ps(k).Es("(") Then
                        Dim cierre = k
                        While Not ps(cierre).Es(")") : cierre += 1 : End While
                        n = Texto(ps.GetRange(k + 1, cierre - k - 1)).Trim()
                        fin = cierre
                    Else
                        n = ps(k).ToString()
                    End If
                    ps.RemoveRange(i, fin - i + 1)
                    Dim f = FinConsulta(ps, i)
                    ps.Insert(f, New Pieza("l"c, " LIMIT " & n & " "))
                End If
            End If
            i += 1
        End While
    End Sub
End Module
