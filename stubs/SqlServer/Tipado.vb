' Part of the SQL Server stand-in (see Programa.vb): SQLite gives no declared type for computed
' columns (a*b, 0.00 AS x, SUBSTRING(...)), so their SQL Server type is worked out here from the
' select list and the declared types of the tables and views it reads.
Namespace SqlServer

    Public Module Tipado

        ''' <summary>Items of the outer select list: (name, tokens). Nothing if it holds "*" or is not a SELECT.</summary>
        Public Function ListaSelect(t As List(Of Tok), ByRef desde As Integer) As List(Of KeyValuePair(Of String, List(Of Tok)))
            desde = -1
            If t.Count = 0 OrElse t(0).Pal <> "SELECT" Then Return Nothing
            Dim i As Integer = 1
            If i < t.Count AndAlso (t(i).Pal = "DISTINCT" OrElse t(i).Pal = "ALL") Then i += 1
            If i < t.Count AndAlso t(i).Pal = "TOP" Then
                i += 1
                If i < t.Count AndAlso t(i).Texto = "(" Then i = Traductor.Cierre(t, i) + 1 Else i += 1
                If i < t.Count AndAlso t(i).Pal = "PERCENT" Then i += 1
                If i + 1 < t.Count AndAlso t(i).Pal = "WITH" AndAlso t(i + 1).Pal = "TIES" Then i += 2
            End If
            Dim fin As Integer = t.Count
            Dim prof As Integer = 0
            For k As Integer = i To t.Count - 1
                If t(k).Texto = "(" Then prof += 1
                If t(k).Texto = ")" Then prof -= 1
                If prof = 0 AndAlso (t(k).Pal = "FROM" OrElse t(k).Pal = "LIMIT" OrElse t(k).Pal = "WHERE" OrElse t(k).Pal = "UNION" OrElse t(k).Pal = "ORDER") Then
                    fin = k
                    Exit For
                End If
            Next
            desde = fin
            Dim r As New List(Of KeyValuePair(Of String, List(Of Tok)))
            Dim cur As New List(Of Tok)
            prof = 0
            For k As Integer = i To fin
                If k = fin OrElse (prof = 0 AndAlso t(k).Texto = ",") Then
                    If cur.Count = 0 Then Return Nothing
                    Dim nombre As String = ""
                    Dim expr As List(Of Tok) = cur
                    If cur.Count >= 2 AndAlso cur(cur.Count - 2).Pal = "AS" Then
                        nombre = cur(cur.Count - 1).Nombre
                        expr = cur.GetRange(0, cur.Count - 2)
                    ElseIf cur.Count >= 2 AndAlso cur(cur.Count - 1).Clase = ClaseTok.Palabra AndAlso cur(cur.Count - 2).Texto <> "." AndAlso
                           (cur(cur.Count - 2).Clase = ClaseTok.Palabra OrElse cur(cur.Count - 2).Texto = ")" OrElse cur(cur.Count - 2).Clase = ClaseTok.Numero OrElse cur(cur.Count - 2).Clase = ClaseTok.Cadena) AndAlso
                           cur(cur.Count - 1).Pal <> "END" Then
                        nombre = cur(cur.Count - 1).Nombre
                        expr = cur.GetRange(0, cur.Count - 1)
                    ElseIf cur(cur.Count - 1).Clase = ClaseTok.Palabra Then
                        nombre = cur(cur.Count - 1).Nombre
                    End If
                    If expr.Count = 1 AndAlso expr(0).Texto = "*" Then Return Nothing
                    If expr.Count >= 3 AndAlso expr(expr.Count - 1).Texto = "*" AndAlso expr(expr.Count - 2).Texto = "." Then Return Nothing
                    r.Add(New KeyValuePair(Of String, List(Of Tok))(nombre, expr))
                    cur = New List(Of Tok)
                    Continue For
                End If
                If t(k).Texto = "(" Then prof += 1
                If t(k).Texto = ")" Then prof -= 1
                cur.Add(t(k))
            Next
            Return r
        End Function

        Private Function Escala(decl As String) As Integer
            Dim c As Columna = Tipos.DesdeDeclarado(decl)
            If c Is Nothing Then Return 0
            If c.Tipo = TipoCol.Decimal Then Return c.Escala
            Return 0
        End Function

        Private Function EsNumerico(decl As String) As Boolean
            Return decl = "INT" OrElse decl = "INTEGER" OrElse decl = "BIGINT" OrElse decl = "BIT_INT" OrElse decl = "FLOAT" OrElse decl.StartsWith("REAL_DEC_")
        End Function

        Private Function Combinar(a As String, b As String, op As String) As String
            If op = "||" OrElse (op = "+" AndAlso ((a <> "" AndAlso Not EsNumerico(a)) OrElse (b <> "" AndAlso Not EsNumerico(b)))) Then
                If (a = "" OrElse a.Contains("CHAR")) AndAlso (b = "" OrElse b.Contains("CHAR")) Then Return "VARCHAR_MAX"
            End If
            If a = "" Then Return b
            If b = "" Then Return a
            If Not EsNumerico(a) OrElse Not EsNumerico(b) Then
                If op = "+" Then Return "VARCHAR_MAX"
                Return a
            End If
            If a = "FLOAT" OrElse b = "FLOAT" Then Return "FLOAT"
            Dim da As Boolean = a.StartsWith("REAL_DEC_"), db As Boolean = b.StartsWith("REAL_DEC_")
            If Not da AndAlso Not db Then Return If(a = "BIGINT" OrElse b = "BIGINT", "BIGINT", "INT")
            Dim sa As Integer = Escala(a), sb As Integer = Escala(b)
            Dim s As Integer
            Select Case op
                Case "*" : s = sa + sb
                ' Only the dividend's scale feeds a decimal quotient here, while SQL Server gives
                ' it scale max(6, s1 + p2 + 1), which grows with the divisor's precision. So
                ' REAL_DEC_10_2 / REAL_DEC_18_0 gets scale 8 here but decimal(29,21) in SQL
                ' Server. Every decimal result here also gets precision 38 and a scale capped at
                ' 20.
                Case "/" : s = Math.Max(6, sa + 6)
                Case Else : s = Math.Max(sa, sb)
            End Select
            s = Math.Min(s, 20)
            Return "REAL_DEC_38_" & s
        End Function

        ''' <summary>Declared-type name (Traductor.TipoSqlite style) of a T-SQL expression, or "".</summary>
        Public Function Tipar(e As List(Of Tok), cols As Dictionary(Of String, String)) As String
            If e.Count = 0 Then Return ""
            ' binary operators at depth 0: type of the combination
            Dim prof As Integer = 0
            Dim partes As New List(Of List(Of Tok))
            Dim ops As New List(Of String)
            Dim cur As New List(Of Tok)
            For k As Integer = 0 To e.Count - 1
                Dim x As Tok = e(k)
                If x.Texto = "(" Then prof += 1
                If x.Texto = ")" Then prof -= 1
                If prof = 0 AndAlso x.Clase = ClaseTok.Simbolo AndAlso (x.Texto = "+" OrElse x.Texto = "-" OrElse x.Texto = "*" OrElse x.Texto = "/" OrElse x.Texto = "||" OrElse x.Texto = "%") AndAlso cur.Count > 0 Then
                    partes.Add(cur)
                    ops.Add(x.Texto)
                    cur = New List(Of Tok)
                Else
                    cur.Add(x)
                End If
            Next
            partes.Add(cur)
            If partes.Count > 1 Then
                Dim r As String = Tipar(partes(0), cols)
                For k As Integer = 1 To partes.Count - 1
                    r = Combinar(r, Tipar(partes(k), cols), ops(k - 1))
                    If ops(k - 1) = "||" Then r = "VARCHAR_MAX"
                Next
                Return r
            End If
            Dim p As String = e(0).Pal
            If e.Count = 1 Then
                Dim x As Tok = e(0)
                Select Case x.Clase
                    Case ClaseTok.Numero
                        If x.Texto.Contains(".") Then
                            Dim s As Integer = x.Texto.Length - x.Texto.IndexOf("."c) - 1
                            Return "REAL_DEC_" & Math.Max(x.Texto.Replace(".", "").Length, 1) & "_" & s
                        End If
                        Return "INT"
                    Case ClaseTok.Cadena
                        Return "VARCHAR_" & Math.Max(1, x.Texto.Length - 2)
                    Case ClaseTok.Sistema
                        If x.Texto.ToUpperInvariant() = "@@IDENTITY" Then Return "REAL_DEC_38_0"
                        If x.Texto.ToUpperInvariant() = "@@VERSION" Then Return "VARCHAR_MAX"
                        ' Any @@ variable other than @@IDENTITY and @@VERSION is typed INT here,
                        ' though in SQL Server some of them, such as @@SERVERNAME, are nvarchar.
                        Return "INT"
                    Case ClaseTok.Palabra
                        If p = "NULL" Then Return ""
                        Dim d As String = Nothing
                        If cols.TryGetValue(x.Nombre, d) Then Return d
                        Return ""
                    Case Else
                        Return ""
                End Select
            End If
            If e(0).Texto = "-" OrElse e(0).Texto = "+" Then Return Tipar(e.Skip(1).ToList(), cols)
            ' qualified column a.b
            If e.Count Mod 2 = 1 AndAlso e.Count >= 3 Then
                Dim calificado As Boolean = True
                For k As Integer = 0 To e.Count - 1
                    If (k Mod 2 = 0 AndAlso e(k).Clase <> ClaseTok.Palabra) OrElse (k Mod 2 = 1 AndAlso e(k).Texto <> ".") Then calificado = False
                Next
                If calificado Then
                    Dim d As String = Nothing
                    If cols.TryGetValue(e(e.Count - 1).Nombre, d) Then Return d
                    Return ""
                End If
            End If
            If e(0).Texto = "(" AndAlso Traductor.Cierre(e, 0) = e.Count - 1 Then
                If e.Count > 1 AndAlso e(1).Pal = "SELECT" Then
                    Dim desde As Integer
                    Dim l = ListaSelect(e.GetRange(1, e.Count - 2), desde)
                    If l IsNot Nothing AndAlso l.Count = 1 Then Return Tipar(l(0).Value, cols)
                    Return ""
                End If
                Return Tipar(e.GetRange(1, e.Count - 2), cols)
            End If
            If p = "CASE" Then
                For k As Integer = 1 To e.Count - 1
                    If e(k).Pal = "THEN" Then
                        Dim fin As Integer = k + 1
                        While fin < e.Count AndAlso e(fin).Pal <> "WHEN" AndAlso e(fin).Pal <> "ELSE" AndAlso e(fin).Pal <> "END"
                            fin += 1
                        End While
                        ' Only the first THEN branch decides the type here. SQL Server types a
                        ' CASE by the highest-precedence type among all its THEN and ELSE results,
                        ' so CASE WHEN x THEN 1 ELSE 2.5 END is INT here but numeric there.
                        Return Tipar(e.GetRange(k + 1, fin - k - 1), cols)
                    End If
                Next
                Return ""
            End If
            If e.Count >= 3 AndAlso e(1).Texto = "(" AndAlso Traductor.Cierre(e, 1) = e.Count - 1 Then
                Dim args As List(Of Tok) = e.GetRange(2, e.Count - 3)
                Dim primero As List(Of Tok) = If(Catalogo.PartirComas(args).FirstOrDefault(), New List(Of Tok))
                Select Case p
                    Case "COUNT", "LEN", "YEAR", "MONTH", "DAY", "DATEPART", "DATEDIFF", "CHARINDEX", "DATALENGTH", "ISNUMERIC", "ASCII"
                        Return "INT"
                    Case "SUBSTRING", "LEFT", "RIGHT", "UPPER", "LOWER", "LTRIM", "RTRIM", "REPLACE", "STR", "SPACE", "REPLICATE", "DATENAME", "CHAR", "NCHAR"
                        Return "VARCHAR_MAX"
                    Case "SCOPE_IDENTITY", "IDENT_CURRENT"
                        Return "REAL_DEC_38_0"
                    Case "GETDATE", "DATEADD", "SYSDATETIME", "CURRENT_TIMESTAMP"
                        Return "DATETIME_TEXT"
                    Case "SUM", "MIN", "MAX", "ISNULL", "COALESCE", "ROUND", "ABS", "FLOOR", "CEILING", "NULLIF"
                        ' COALESCE takes the type of its first argument here, as ISNULL does in
                        ' SQL Server; SQL Server gives COALESCE the highest-precedence type of all
                        ' its arguments.
                        Dim d As String = Tipar(QuitarDistinct(primero), cols)
                        If p = "SUM" AndAlso d.StartsWith("REAL_DEC_") Then Return "REAL_DEC_38_" & Escala(d)
                        Return d
                    Case "AVG"
                        Dim d As String = Tipar(QuitarDistinct(primero), cols)
                        If d = "INT" Then Return "INT"
                        ' Any decimal average gets scale 6 here, where SQL Server gives
                        ' decimal(38, max(s, 6)). So AVG over REAL_DEC_18_8 loses two places of
                        ' scale.
                        If d.StartsWith("REAL_DEC_") Then Return "REAL_DEC_38_6"
                        Return d
                    Case "CAST"
                        For k As Integer = args.Count - 1 To 0 Step -1
                            If args(k).Pal = "AS" Then
                                Dim coll As String = ""
                                Dim q As Integer = k + 1
                                Return Traductor.LeerTipo(args, q, coll)
                            End If
                        Next
                    Case "CONVERT"
                        Dim coll As String = ""
                        Dim q As Integer = 0
                        If args.Count > 0 Then Return Traductor.LeerTipo(args, q, coll)
                End Select
            End If
            Return ""
        End Function

        Private Function QuitarDistinct(t As List(Of Tok)) As List(Of Tok)
            If t.Count > 1 AndAlso (t(0).Pal = "DISTINCT" OrElse t(0).Pal = "ALL") Then Return t.Skip(1).ToList()
            Return t
        End Function

        ''' <summary>Names of the tables and views a statement reads (words after FROM / JOIN).</summary>
        Public Function Fuentes(t As List(Of Tok)) As List(Of String)
            Dim r As New List(Of String)
            For k As Integer = 0 To t.Count - 2
                Dim p As String = t(k).Pal
                If p = "FROM" OrElse p = "JOIN" OrElse p = "UPDATE" OrElse p = "INTO" OrElse (t(k).Texto = "," AndAlso r.Count > 0) OrElse (t(k).Texto = "(" AndAlso k > 0 AndAlso (t(k - 1).Pal = "FROM" OrElse t(k - 1).Pal = "JOIN")) Then
                    Dim q As Integer = k + 1
                    While q < t.Count AndAlso t(q).Texto = "("
                        q += 1
                    End While
                    If q < t.Count AndAlso t(q).Clase = ClaseTok.Palabra Then
                        Dim n As String = Catalogo.NombreObjeto(t, q)
                        If Not r.Contains(n, StringComparer.OrdinalIgnoreCase) Then r.Add(n)
                    End If
                End If
            Next
            Return r
        End Function

    End Module

End Namespace
