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
    Public Function Convertir(sql As String, valores As Dictionary(Of String, Object), ByRef sinCuenta As Boolean) As String
        Dim ps = Piezas(sql)
        Opciones(ps, sinCuenta)
        If valores IsNot Nothing Then
            For Each p In ps
                If p.Tipo = "v"c AndAlso valores.ContainsKey(p.Texto) Then p.Tipo = "l"c : p.Texto = Literal(valores(p.Texto))
            Next
        End If
        Nombres(ps)
        Funciones(ps)
        Top(ps)
        Stuff(ps)
        Concatena(ps)
        Return Texto(ps)
    End Function

    ' SET NOCOUNT ON/OFF cambia la sesion; las demas opciones SET de T-SQL se quitan.
    Private Sub Opciones(ps As List(Of Pieza), ByRef sinCuenta As Boolean)
        Dim i = 0
        While i < ps.Count
            Dim k = Sig(ps, i - 1 + If(i = 0, 0, 0))
            If ps(i).Es("SET") Then
                Dim o = Sig(ps, i)
                If o >= 0 AndAlso ps(o).Es("NOCOUNT", "ANSI_NULLS", "ANSI_WARNINGS", "ARITHABORT", "QUOTED_IDENTIFIER", "XACT_ABORT", "ANSI_PADDING", "CONCAT_NULL_YIELDS_NULL", "FMTONLY", "NO_BROWSETABLE", "DATEFORMAT", "LANGUAGE", "ANSI_NULL_DFLT_ON", "IMPLICIT_TRANSACTIONS") Then
                    Dim v = Sig(ps, o)
                    If ps(o).Es("NOCOUNT") Then sinCuenta = ps(v).Es("ON")
                    Dim fin = v
                    Dim pc = Sig(ps, v)
                    If pc >= 0 AndAlso ps(pc).Es(";") Then fin = pc
                    ps.RemoveRange(i, fin - i + 1)
                    Continue While
                End If
            End If
            i += 1
        End While
    End Sub

    ' [x] y "x" ya salen como `x`; se quita el esquema dbo (X.dbo.T -> X.T, dbo.T -> T, X..T -> X.T) y WITH (NOLOCK).
    Private Sub Nombres(ps As List(Of Pieza))
        Dim i = 0
        While i < ps.Count
            Dim p = ps(i)
            If (p.Tipo = "w"c OrElse p.Tipo = "i"c) AndAlso p.Texto.Equals("dbo", StringComparison.OrdinalIgnoreCase) AndAlso i + 1 < ps.Count AndAlso ps(i + 1).Es(".") Then
                ps.RemoveRange(i, 2) : Continue While
            End If
            If p.Es(".") AndAlso i + 1 < ps.Count AndAlso ps(i + 1).Es(".") Then ps.RemoveAt(i) : Continue While
            If p.Es("WITH") Then
                Dim a = Sig(ps, i), b = If(a >= 0, Sig(ps, a), -1), c = If(b >= 0, Sig(ps, b), -1)
                If c >= 0 AndAlso ps(a).Es("(") AndAlso ps(b).Es("NOLOCK") AndAlso ps(c).Es(")") Then ps.RemoveRange(i, c - i + 1) : Continue While
            End If
            i += 1
        End While
    End Sub

    Private ReadOnly NombresFunciones As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
        {"GETDATE", "NOW"}, {"ISNULL", "IFNULL"}, {"LEN", "CHAR_LENGTH"}, {"CHARINDEX", "LOCATE"},
        {"SCOPE_IDENTITY", "LAST_INSERT_ID"}, {"GETUTCDATE", "UTC_TIMESTAMP"}, {"NEWID", "UUID"}}

    Private Sub Funciones(ps As List(Of Pieza))
        For i = 0 To ps.Count - 1
            Dim p = ps(i)
            If p.Tipo <> "w"c Then Continue For
            ' "Sum (x)": MariaDB no admite espacio entre una funcion de agregado y su "(".
            If p.Es("SUM", "COUNT", "MAX", "MIN", "AVG") AndAlso EsSig(ps, i, "(") AndAlso i + 1 < ps.Count AndAlso ps(i + 1).Tipo = "e"c Then ps(i + 1).Texto = ""
            If NombresFunciones.ContainsKey(p.Texto) AndAlso EsSig(ps, i, "(") Then
                p.Texto = NombresFunciones(p.Texto)
            ElseIf p.Es("@@IDENTITY") Then
                p.Texto = "LAST_INSERT_ID()"
            End If
        Next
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
    ' Indice del parentesis que cierra el que abre en i.
    Private Function Cierra(ps As List(Of Pieza), i As Integer) As Integer
        Dim nivel = 0
        For k = i To ps.Count - 1
            If ps(k).Es("(") Then nivel += 1
            If ps(k).Es(")") Then nivel -= 1 : If nivel = 0 Then Return k
        Next
        Return ps.Count - 1
    End Function

    ' STUFF((SELECT 'sep' + expr FROM ... FOR XML PATH('')), 1, n, '') ->
    ' (SELECT GROUP_CONCAT(expr SEPARATOR 'sep') FROM ...)
    Private Sub Stuff(ps As List(Of Pieza))
        Dim i = -1
        While i + 1 < ps.Count
            i += 1
            If Not ps(i).Es("STUFF") Then Continue While
            Dim a = Sig(ps, i), b = If(a >= 0, Sig(ps, a), -1), s = If(b >= 0, Sig(ps, b), -1)
            If s < 0 OrElse Not (ps(a).Es("(") AndAlso ps(b).Es("(") AndAlso ps(s).Es("SELECT")) Then Continue While
            Dim fin = Cierra(ps, a), finSub = Cierra(ps, b)
            ' FOR XML PATH('') al final de la subconsulta
            Dim f = finSub - 1
            While f > b AndAlso Not ps(f).Es("FOR") : f -= 1 : End While
            ps.RemoveRange(f, finSub - f)
            finSub = f
            fin = Cierra(ps, a)
            Dim sep = Sig(ps, s), mas = Sig(ps, sep)
            Dim desde = s
            While desde < finSub AndAlso Not ps(desde).Es("FROM") : desde += 1 : End While
            ps.Insert(desde, New Pieza("l"c, " SEPARATOR '" & ps(sep).Texto.Replace("'", "''") & "') "))
            ps.RemoveRange(sep, mas - sep + 1)
            ps.Insert(sep, New Pieza("l"c, "GROUP_CONCAT("))
            ' quita STUFF( y , 1, n, '') dejando (SELECT ...)
            fin = Cierra(ps, a)
            finSub = Cierra(ps, b)
            ps.RemoveRange(finSub + 1, fin - finSub)
            ps.RemoveRange(i, a - i + 1)
        End While
    End Sub

    ' Inicio del operando que termina en j (hacia atras) y fin del que empieza en j (hacia adelante).
    Private Function InicioOperando(ps As List(Of Pieza), j As Integer) As Integer
        If ps(j).Es(")") Then
            Dim nivel = 0, k = j
            While k >= 0
                If ps(k).Es(")") Then nivel += 1
                If ps(k).Es("(") Then nivel -= 1 : If nivel = 0 Then Exit While
                k -= 1
            End While
            Dim w = Ant(ps, k)
            If w >= 0 AndAlso ps(w).Tipo = "w"c AndAlso Not ps(w).Es("SELECT", "AND", "OR", "WHEN", "THEN", "ELSE", "ON", "WHERE", "AS", "IN", "NOT") Then k = w
            Return k
        End If
        Dim i = j
        While True
            Dim p = Ant(ps, i)
            If p >= 0 AndAlso ps(p).Es(".") Then i = Ant(ps, p) Else Exit While
        End While
        Return i
    End Function
    Private Function FinOperando(ps As List(Of Pieza), j As Integer) As Integer
        If ps(j).Es("(") Then Return Cierra(ps, j)
        Dim i = j
        While True
            Dim p = Sig(ps, i)
            If p >= 0 AndAlso ps(p).Es("(") AndAlso ps(i).Tipo = "w"c Then Return Cierra(ps, p)
            If p >= 0 AndAlso ps(p).Es(".") Then i = Sig(ps, p) Else Exit While
        End While
        Return i
    End Function

    ' a + 'x' + b (una cadena entre los operandos) -> CONCAT(a, 'x', b)
    Private Sub Concatena(ps As List(Of Pieza))
        Dim i = 0
        While i < ps.Count
            If ps(i).Es("+") Then
                Dim izq = Ant(ps, i)
                Dim ops As New List(Of Tuple(Of Integer, Integer))
                ops.Add(Tuple.Create(InicioOperando(ps, izq), izq))
                Dim k = i, hayCadena = (ps(izq).Tipo = "s"c)
                While k >= 0 AndAlso k < ps.Count AndAlso ps(k).Es("+")
                    Dim ini = Sig(ps, k), fin = FinOperando(ps, ini)
                    If ps(ini).Tipo = "s"c Then hayCadena = True
                    ops.Add(Tuple.Create(ini, fin))
                    k = Sig(ps, fin)
                End While
                If hayCadena Then
                    Dim partes As New List(Of String)
                    For Each o In ops : partes.Add(Texto(ps.GetRange(o.Item1, o.Item2 - o.Item1 + 1))) : Next
                    Dim desde = ops(0).Item1, hasta = ops(ops.Count - 1).Item2
                    ps.RemoveRange(desde, hasta - desde + 1)
                    ps.Insert(desde, New Pieza("l"c, "CONCAT(" & String.Join(", ", partes) & ")"))
                    i = desde
                End If
            End If
            i += 1
        End While
    End Sub
End Module
