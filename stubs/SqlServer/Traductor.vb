' Part of the SQL Server stand-in (see Programa.vb): splits T-SQL into statements and rewrites the
' T-SQL forms that this program's SQL and schema scripts use into SQLite. Handled here and in
' Catalogo.vb: statements with or without ";", GO between batches (scripts), IF [NOT] EXISTS /
' IF ... ELSE, BEGIN ... END, DECLARE / SET / SELECT @v =, CREATE/ALTER/DROP PROCEDURE (kept as text
' and run as their statement list, parameters bound), EXEC [dbo.]proc args, EXEC sp_executesql,
' CREATE TABLE (IDENTITY, CLUSTERED, ON [PRIMARY], WITH (...), table constraints), ALTER TABLE
' ADD column / ADD DEFAULT ... FOR / ADD CONSTRAINT PRIMARY KEY|UNIQUE / DROP COLUMN, CREATE VIEW,
' CREATE INDEX, DROP TABLE|VIEW|INDEX, TRUNCATE, INSERT without INTO and without a column list
' (IDENTITY skipped), DELETE without FROM, TOP n / TOP (100) PERCENT, nested joins
' (A JOIN B JOIN C ON .. ON ..), dbo. and catalog prefixes, [brackets], N'..', string + string,
' GETDATE, ISNULL, SUBSTRING, LEN, LEFT, RIGHT, CHARINDEX, CONVERT, CAST, YEAR/MONTH/DAY, DATEADD,
' DATEDIFF, DATEPART, @@IDENTITY, SCOPE_IDENTITY, @@ROWCOUNT, OBJECT_ID, sysobjects, sys.objects,
' sys.tables, sys.columns, INFORMATION_SCHEMA.TABLES/COLUMNS/VIEWS/ROUTINES; SET options are accepted
' with no effect. Strings compare without case and trailing blanks; datetime columns compare as dates
' whatever the text ('yyyyMMdd', 'yyyy-MM-dd hh:mm:ss'); char(n) comes back padded to n.
Imports System.Text

Namespace SqlServer

    Public Enum ClaseTok
        Palabra      ' identifier or keyword (maybe [bracketed])
        Cadena       ' 'string' (N prefix dropped)
        Numero
        Simbolo
        Variable     ' @name
        Sistema      ' @@name
    End Enum

    Public Class Tok
        Public Texto As String
        Public Clase As ClaseTok
        Public Sub New(t As String, c As ClaseTok)
            Texto = t
            Clase = c
        End Sub
        ''' <summary>Upper-case word without brackets; "" for other tokens.</summary>
        Public ReadOnly Property Pal As String
            Get
                If Clase <> ClaseTok.Palabra Then Return ""
                Return Nombre.ToUpperInvariant()
            End Get
        End Property
        Public ReadOnly Property Nombre As String
            Get
                If Texto.StartsWith("[") Then Return Texto.Substring(1, Texto.Length - 2)
                If Texto.StartsWith("""") Then Return Texto.Substring(1, Texto.Length - 2)
                Return Texto
            End Get
        End Property
        Public Overrides Function ToString() As String
            Return Texto
        End Function
    End Class

    ''' <summary>A parsed statement: plain SQL, IF, or BEGIN...END block.</summary>
    Public Class Nodo
        Public Clase As String ' "SQL", "IF", "BLOQUE"
        Public Toks As List(Of Tok)
        Public Entonces As Nodo
        Public Sino As Nodo
        Public Hijos As New List(Of Nodo)
    End Class

    Public Module Traductor

        Public Function Tokenizar(sql As String) As List(Of Tok)
            Dim r As New List(Of Tok)
            Dim i As Integer = 0
            Dim n As Integer = sql.Length
            While i < n
                Dim c As Char = sql(i)
                If Char.IsWhiteSpace(c) Then
                    i += 1
                ElseIf c = "-"c AndAlso i + 1 < n AndAlso sql(i + 1) = "-"c Then
                    While i < n AndAlso sql(i) <> vbLf(0)
                        i += 1
                    End While
                ElseIf c = "/"c AndAlso i + 1 < n AndAlso sql(i + 1) = "*"c Then
                    Dim k As Integer = sql.IndexOf("*/", i + 2)
                    i = If(k < 0, n, k + 2)
                ElseIf c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso i + 1 < n AndAlso sql(i + 1) = "'"c) Then
                    If c <> "'"c Then i += 1
                    Dim sb As New StringBuilder("'")
                    i += 1
                    While i < n
                        If sql(i) = "'"c Then
                            If i + 1 < n AndAlso sql(i + 1) = "'"c Then
                                sb.Append("''")
                                i += 2
                                Continue While
                            End If
                            Exit While
                        End If
                        sb.Append(sql(i))
                        i += 1
                    End While
                    i += 1
                    sb.Append("'")
                    r.Add(New Tok(sb.ToString(), ClaseTok.Cadena))
                ElseIf c = "["c Then
                    Dim k As Integer = sql.IndexOf("]"c, i)
                    If k < 0 Then k = n - 1
                    r.Add(New Tok(sql.Substring(i, k - i + 1), ClaseTok.Palabra))
                    i = k + 1
                ElseIf c = """"c Then
                    ' Double-quoted text always becomes a bracketed identifier, as in SQL Server
                    ' with QUOTED_IDENTIFIER ON; with that option OFF, SQL Server would read it as
                    ' a string literal.
                    Dim k As Integer = sql.IndexOf(""""c, i + 1)
                    If k < 0 Then k = n - 1
                    r.Add(New Tok("[" & sql.Substring(i + 1, k - i - 1) & "]", ClaseTok.Palabra))
                    i = k + 1
                ElseIf c = "@"c Then
                    Dim j As Integer = i + 1
                    Dim sis As Boolean = j < n AndAlso sql(j) = "@"c
                    If sis Then j += 1
                    While j < n AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c OrElse sql(j) = "#"c OrElse sql(j) = "$"c)
                        j += 1
                    End While
                    r.Add(New Tok(sql.Substring(i, j - i), If(sis, ClaseTok.Sistema, ClaseTok.Variable)))
                    i = j
                ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < n AndAlso Char.IsDigit(sql(i + 1))) Then
                    Dim j As Integer = i
                    While j < n AndAlso (Char.IsDigit(sql(j)) OrElse sql(j) = "."c)
                        j += 1
                    End While
                    If j < n AndAlso (sql(j) = "e"c OrElse sql(j) = "E"c) AndAlso j + 1 < n AndAlso (Char.IsDigit(sql(j + 1)) OrElse sql(j + 1) = "-"c OrElse sql(j + 1) = "+"c) Then
                        j += 2
                        While j < n AndAlso Char.IsDigit(sql(j))
                            j += 1
                        End While
                    End If
                    r.Add(New Tok(sql.Substring(i, j - i), ClaseTok.Numero))
                    i = j
                ElseIf Char.IsLetter(c) OrElse c = "_"c OrElse c = "#"c Then
                    Dim j As Integer = i
                    While j < n AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c OrElse sql(j) = "#"c OrElse sql(j) = "$"c)
                        j += 1
                    End While
                    r.Add(New Tok(sql.Substring(i, j - i), ClaseTok.Palabra))
                    i = j
                Else
                    Dim dos As String = If(i + 1 < n, sql.Substring(i, 2), "")
                    If dos = "<=" OrElse dos = ">=" OrElse dos = "<>" OrElse dos = "!=" OrElse dos = "||" OrElse dos = "!<" OrElse dos = "!>" Then
                        r.Add(New Tok(dos, ClaseTok.Simbolo))
                        i += 2
                    Else
                        r.Add(New Tok(c.ToString(), ClaseTok.Simbolo))
                        i += 1
                    End If
                End If
            End While
            Return r
        End Function

        ''' <summary>Splits a script into batches at lines that hold only GO.</summary>
        Public Function PartirGo(script As String) As List(Of String)
            Dim r As New List(Of String)
            Dim sb As New StringBuilder()
            For Each lin In script.Replace(vbCrLf, vbLf).Split(vbLf(0))
                If lin.Trim().ToUpperInvariant() = "GO" OrElse lin.Trim().ToUpperInvariant() = "GO;" Then
                    r.Add(sb.ToString())
                    sb.Clear()
                Else
                    sb.AppendLine(lin)
                End If
            Next
            r.Add(sb.ToString())
            Return r
        End Function

        Private ReadOnly Inicios As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
            "SELECT", "INSERT", "UPDATE", "DELETE", "CREATE", "ALTER", "DROP", "EXEC", "EXECUTE", "IF", "ELSE",
            "BEGIN", "END", "DECLARE", "SET", "RETURN", "PRINT", "TRUNCATE", "USE", "COMMIT", "ROLLBACK",
            "RAISERROR", "GRANT", "WHILE", "DBCC"}

        ''' <summary>Parses a batch into statements.</summary>
        Public Function Analizar(toks As List(Of Tok)) As List(Of Nodo)
            Dim pos As Integer = 0
            Dim r As New List(Of Nodo)
            While pos < toks.Count
                Dim nd As Nodo = AnalizarUno(toks, pos)
                If nd IsNot Nothing Then r.Add(nd)
            End While
            Return r
        End Function

        Private Function AnalizarUno(toks As List(Of Tok), ByRef pos As Integer) As Nodo
            While pos < toks.Count AndAlso toks(pos).Texto = ";"
                pos += 1
            End While
            If pos >= toks.Count Then Return Nothing
            Dim p As String = toks(pos).Pal
            If p = "IF" Then
                Dim nd As New Nodo With {.Clase = "IF", .Toks = New List(Of Tok)}
                pos += 1
                Dim prof As Integer = 0
                While pos < toks.Count
                    Dim t As Tok = toks(pos)
                    If t.Texto = "(" Then prof += 1
                    If t.Texto = ")" Then prof -= 1
                    If prof = 0 AndAlso nd.Toks.Count > 0 AndAlso Inicios.Contains(t.Pal) Then Exit While
                    nd.Toks.Add(t)
                    pos += 1
                End While
                nd.Entonces = AnalizarUno(toks, pos)
                Dim q As Integer = pos
                While q < toks.Count AndAlso toks(q).Texto = ";"
                    q += 1
                End While
                If q < toks.Count AndAlso toks(q).Pal = "ELSE" Then
                    pos = q + 1
                    nd.Sino = AnalizarUno(toks, pos)
                End If
                Return nd
            End If
            If p = "BEGIN" Then
                Dim sig As String = If(pos + 1 < toks.Count, toks(pos + 1).Pal, "")
                If sig = "TRAN" OrElse sig = "TRANSACTION" Then
                    pos += 2
                    If pos < toks.Count AndAlso toks(pos).Clase = ClaseTok.Palabra AndAlso Not Inicios.Contains(toks(pos).Pal) Then pos += 1
                    Return New Nodo With {.Clase = "SQL", .Toks = New List(Of Tok) From {New Tok("BEGIN", ClaseTok.Palabra), New Tok("TRAN", ClaseTok.Palabra)}}
                End If
                pos += 1
                Dim nd As New Nodo With {.Clase = "BLOQUE"}
                While pos < toks.Count
                    While pos < toks.Count AndAlso toks(pos).Texto = ";"
                        pos += 1
                    End While
                    If pos >= toks.Count Then Exit While
                    If toks(pos).Pal = "END" Then
                        pos += 1
                        Exit While
                    End If
                    Dim h As Nodo = AnalizarUno(toks, pos)
                    If h IsNot Nothing Then nd.Hijos.Add(h)
                End While
                Return nd
            End If
            Dim st As New List(Of Tok)
            Dim primero As String = p
            If p = "CREATE" OrElse p = "ALTER" Then
                Dim k As Integer = pos + 1
                If k + 1 < toks.Count AndAlso toks(k).Pal = "OR" Then k += 2
                Dim que As String = If(k < toks.Count, toks(k).Pal, "")
                If que = "PROC" OrElse que = "PROCEDURE" OrElse que = "VIEW" OrElse que = "FUNCTION" OrElse que = "TRIGGER" Then
                    st.AddRange(toks.Skip(pos))
                    pos = toks.Count
                    Return New Nodo With {.Clase = "SQL", .Toks = st}
                End If
            End If
            st.Add(toks(pos))
            pos += 1
            Dim prof2 As Integer = 0
            Dim casos As Integer = 0
            Dim vioSet As Boolean = False
            Dim vioValores As Boolean = False
            While pos < toks.Count
                Dim t As Tok = toks(pos)
                If t.Texto = ";" AndAlso prof2 = 0 Then Exit While
                If t.Texto = "(" Then prof2 += 1
                If t.Texto = ")" Then prof2 -= 1
                Dim w As String = t.Pal
                If w = "CASE" Then casos += 1
                If prof2 = 0 AndAlso Inicios.Contains(w) Then
                    Dim prev As String = st(st.Count - 1).Pal
                    Dim sigue As Boolean = False
                    Select Case w
                        Case "SELECT"
                            sigue = prev = "UNION" OrElse prev = "ALL" OrElse prev = "EXCEPT" OrElse prev = "INTERSECT" OrElse prev = "AS" OrElse
                                (primero = "INSERT" AndAlso Not vioValores)
                            If primero = "INSERT" Then vioValores = True
                        Case "SET"
                            sigue = (primero = "UPDATE" AndAlso Not vioSet) OrElse primero = "ALTER"
                            vioSet = True
                        Case "DELETE", "UPDATE"
                            sigue = prev = "ON"
                        Case "DROP", "ALTER"
                            sigue = primero = "ALTER"
                        Case "END", "ELSE"
                            If casos > 0 Then
                                sigue = True
                                If w = "END" Then casos -= 1
                            End If
                        Case "EXEC", "EXECUTE"
                            sigue = primero = "INSERT" AndAlso Not vioValores
                    End Select
                    If Not sigue Then Exit While
                ElseIf w = "END" AndAlso casos > 0 Then
                    casos -= 1
                End If
                If w = "VALUES" Then vioValores = True
                st.Add(t)
                pos += 1
            End While
            Return New Nodo With {.Clase = "SQL", .Toks = st}
        End Function

        Public Function Unir(toks As IEnumerable(Of Tok)) As String
            Dim sb As New StringBuilder()
            For Each t In toks
                If sb.Length > 0 Then sb.Append(" "c)
                sb.Append(t.Texto)
            Next
            Return sb.ToString()
        End Function

        ''' <summary>Index of the matching ")" for the "(" at position i.</summary>
        Public Function Cierre(toks As List(Of Tok), i As Integer) As Integer
            Dim prof As Integer = 0
            For k As Integer = i To toks.Count - 1
                If toks(k).Texto = "(" Then prof += 1
                If toks(k).Texto = ")" Then
                    prof -= 1
                    If prof = 0 Then Return k
                End If
            Next
            Return toks.Count - 1
        End Function

        Private Function W(s As String) As Tok
            Return New Tok(s, ClaseTok.Palabra)
        End Function

        ''' <summary>SQLite type name (keeping length and scale in the name) and collation for a T-SQL type.</summary>
        Public Function TipoSqlite(tipo As String, args As List(Of String), ByRef coll As String) As String
            Dim t As String = tipo.ToUpperInvariant()
            coll = ""
            Dim a0 As String = If(args.Count > 0, args(0).ToUpperInvariant(), "")
            Select Case t
                Case "INT", "INTEGER", "SMALLINT", "TINYINT" : Return "INT"
                Case "BIGINT" : Return "BIGINT"
                Case "BIT" : Return "BIT_INT"
                ' REAL maps to the same FLOAT name as FLOAT, so SQL Server's single-precision real
                ' is typed and held as double precision here.
                Case "FLOAT", "REAL", "DOUBLE" : Return "FLOAT"
                Case "DECIMAL", "NUMERIC", "DEC"
                    Dim p As String = If(args.Count > 0, args(0), "18")
                    Dim s As String = If(args.Count > 1, args(1), "0")
                    Return "REAL_DEC_" & p & "_" & s
                Case "MONEY" : Return "REAL_DEC_19_4"
                Case "SMALLMONEY" : Return "REAL_DEC_10_4"
                Case "DATETIME", "SMALLDATETIME", "DATE", "DATETIME2", "TIME", "DATETIMEOFFSET"
                    coll = "FECHA"
                    Return "DATETIME_TEXT"
                Case "CHAR", "NCHAR"
                    coll = "SQLSRV"
                    Return t & "_" & If(a0 = "", "1", a0)
                Case "VARCHAR", "NVARCHAR", "SYSNAME"
                    coll = "SQLSRV"
                    ' A missing length gives 1 here in every context. SQL Server uses 1 only in
                    ' declarations and 30 in CAST and CONVERT, so CONVERT(VARCHAR, x) is read by
                    ' LeerTipo as VARCHAR_1 where SQL Server would use varchar(30).
                    Return If(t = "SYSNAME", "NVARCHAR", t) & "_" & If(a0 = "", If(t = "SYSNAME", "128", "1"), a0)
                Case "TEXT", "NTEXT", "XML"
                    coll = "SQLSRV"
                    Return "VARCHAR_MAX"
                Case "IMAGE", "VARBINARY", "BINARY", "TIMESTAMP", "ROWVERSION"
                    Return "IMAGE_BLOB"
                Case "UNIQUEIDENTIFIER"
                    coll = "SQLSRV"
                    ' Held as 36-character text, so uniqueidentifier values sort and compare as
                    ' strings rather than in SQL Server's own byte-group order.
                    Return "CHAR_36"
                Case Else
                    coll = "SQLSRV"
                    Return "VARCHAR_MAX"
            End Select
        End Function

        ''' <summary>Reads a T-SQL type (word plus optional (args)) at pos; returns the SQLite name.</summary>
        Public Function LeerTipo(toks As List(Of Tok), ByRef pos As Integer, ByRef coll As String) As String
            Dim tipo As String = toks(pos).Nombre
            pos += 1
            If tipo.ToUpperInvariant() = "DOUBLE" AndAlso pos < toks.Count AndAlso toks(pos).Pal = "PRECISION" Then pos += 1
            Dim args As New List(Of String)
            If pos < toks.Count AndAlso toks(pos).Texto = "(" Then
                Dim c As Integer = Cierre(toks, pos)
                For k As Integer = pos + 1 To c - 1
                    If toks(k).Texto <> "," Then args.Add(toks(k).Texto)
                Next
                pos = c + 1
            End If
            Return TipoSqlite(tipo, args, coll)
        End Function

        Private ReadOnly Ahora As String = "strftime('%Y-%m-%d %H:%M:%f','now','localtime')"

        ''' <summary>Rewrites the T-SQL forms of an expression or DML/SELECT statement into SQLite.</summary>
        Public Function Reescribir(entrada As List(Of Tok)) As List(Of Tok)
            Dim t As New List(Of Tok)(entrada)
            Dim r As New List(Of Tok)
            Dim i As Integer = 0
            ' first pass: names, functions, literals
            While i < t.Count
                Dim k As Tok = t(i)
                Dim p As String = k.Pal
                Dim sig As String = If(i + 1 < t.Count, t(i + 1).Texto, "")
                ' drop catalog/owner qualifiers: dbo.X, [dbo].X, db.dbo.X
                If p = "DBO" AndAlso sig = "." Then
                    i += 2
                    Continue While
                End If
                If k.Clase = ClaseTok.Palabra AndAlso sig = "." AndAlso i + 3 < t.Count AndAlso t(i + 2).Pal = "DBO" AndAlso t(i + 3).Texto = "." Then
                    i += 4
                    Continue While
                End If
                If (p = "SYS" OrElse p = "INFORMATION_SCHEMA") AndAlso sig = "." AndAlso i + 2 < t.Count Then
                    r.Add(W(k.Nombre & "_" & t(i + 2).Nombre))
                    i += 3
                    Continue While
                End If
                If k.Clase = ClaseTok.Sistema Then
                    Select Case k.Texto.ToUpperInvariant()
                        ' @@IDENTITY and SCOPE_IDENTITY() both become last_insert_rowid(), so SQL
                        ' Server's difference between them is lost: @@IDENTITY also sees inserts
                        ' made by triggers and SCOPE_IDENTITY does not. With no prior insert,
                        ' SQLite gives 0 where SQL Server gives NULL.
                        Case "@@IDENTITY" : r.Add(W("last_insert_rowid()"))
                        ' SQLite's changes() counts only rows changed by the last INSERT, UPDATE
                        ' or DELETE. SQL Server's @@ROWCOUNT also counts rows returned by a SELECT
                        ' and is changed by most other statements, including SET.
                        Case "@@ROWCOUNT" : r.Add(W("changes()"))
                        Case "@@VERSION" : r.Add(New Tok("'SQL Server stand-in on SQLite'", ClaseTok.Cadena))
                        ' @@SPID is always 51 here and every other unlisted @@ variable is 0,
                        ' while SQL Server reports the session id and live state such as
                        ' @@TRANCOUNT or @@ERROR.
                        Case "@@SPID" : r.Add(New Tok("51", ClaseTok.Numero))
                        Case Else : r.Add(New Tok("0", ClaseTok.Numero))
                    End Select
                    i += 1
                    Continue While
                End If
                If sig = "(" AndAlso k.Clase = ClaseTok.Palabra Then
                    Select Case p
                        Case "GETDATE", "SYSDATETIME", "CURRENT_TIMESTAMP"
                            r.Add(W(Ahora))
                            i = Cierre(t, i + 1) + 1
                            Continue While
                        Case "SCOPE_IDENTITY"
                            r.Add(W("last_insert_rowid()"))
                            i = Cierre(t, i + 1) + 1
                            Continue While
                        Case "ISNULL"
                            r.Add(W("IFNULL"))
                            i += 1
                            Continue While
                        Case "LEFT"
                            r.Add(W("izquierda"))
                            i += 1
                            Continue While
                        Case "RIGHT"
                            r.Add(W("derecha"))
                            i += 1
                            Continue While
                        Case "OBJECT_ID"
                            Dim c As Integer = Cierre(t, i + 1)
                            Dim nom As String = t(i + 2).Texto
                            Dim partes As String() = nom.Trim("'"c).Split("."c)
                            Dim n As String = partes(partes.Length - 1).Trim("["c, "]"c)
                            ' Only the last dot-separated part of the name is matched against
                            ' sysobjects. The schema and database parts, and any second
                            ' object-type argument that SQL Server would use to narrow the lookup,
                            ' are ignored.
                            r.AddRange(Tokenizar("(SELECT id FROM sysobjects WHERE name = '" & n.Replace("'", "''") & "')"))
                            i = c + 1
                            Continue While
                        Case "DATEADD", "DATEDIFF", "DATEPART", "DATENAME"
                            r.Add(W(p))
                            r.Add(t(i + 1))
                            r.Add(New Tok("'" & t(i + 2).Nombre & "'", ClaseTok.Cadena))
                            i += 3
                            Continue While
                        Case "CONVERT"
                            ' CONVERT(type, expr [, style]) -> convertir('type', expr [, style])
                            Dim c As Integer = Cierre(t, i + 1)
                            Dim q As Integer = i + 2
                            Dim sb As New StringBuilder()
                            While q < c AndAlso t(q).Texto <> ","
                                sb.Append(t(q).Texto)
                                q += 1
                            End While
                            r.Add(W("convertir"))
                            r.Add(New Tok("(", ClaseTok.Simbolo))
                            r.Add(New Tok("'" & sb.ToString() & "'", ClaseTok.Cadena))
                            i = q
                            Continue While
                        Case "CAST"
                            ' CAST(expr AS type): map the type to one SQLite converts the same way
                            Dim c As Integer = Cierre(t, i + 1)
                            Dim prof As Integer = 0
                            Dim q As Integer = i + 2
                            While q < c
                                If t(q).Texto = "(" Then prof += 1
                                If t(q).Texto = ")" Then prof -= 1
                                If prof = 0 AndAlso t(q).Pal = "AS" Then Exit While
                                q += 1
                            End While
                            If q < c Then
                                Dim coll As String = ""
                                Dim qq As Integer = q + 1
                                Dim tipo As String = LeerTipo(t, qq, coll)
                                ' Decimal targets become REAL and string targets TEXT, so unlike
                                ' SQL Server the cast neither rounds to the declared scale nor
                                ' truncates to the declared length. CAST(2.345 AS DECIMAL(5,2))
                                ' stays 2.345 here instead of becoming 2.35.
                                Dim dest As String = If(tipo.StartsWith("REAL_DEC") OrElse tipo = "FLOAT", "REAL",
                                                     If(tipo = "INT" OrElse tipo = "BIGINT" OrElse tipo = "BIT_INT", "INTEGER",
                                                     If(tipo = "IMAGE_BLOB", "BLOB", "TEXT")))
                                Dim interior As List(Of Tok) = Reescribir(t.GetRange(i + 2, q - i - 2))
                                r.Add(W("CAST")) : r.Add(New Tok("(", ClaseTok.Simbolo))
                                r.AddRange(interior)
                                r.Add(W("AS")) : r.Add(W(dest)) : r.Add(New Tok(")", ClaseTok.Simbolo))
                                i = c + 1
                                Continue While
                            End If
                    End Select
                End If
                If p = "WITH" AndAlso sig = "(" AndAlso i + 2 < t.Count AndAlso t(i + 2).Pal = "NOLOCK" Then
                    i = Cierre(t, i + 1) + 1
                    Continue While
                End If
                If p = "NOLOCK" Then
                    i += 1
                    Continue While
                End If
                If p = "COLLATE" AndAlso i + 1 < t.Count Then
                    Dim cn As String = t(i + 1).Pal
                    If cn <> "NOCASE" AndAlso cn <> "BINARY" AndAlso cn <> "RTRIM" AndAlso cn <> "SQLSRV" AndAlso cn <> "FECHA" Then
                        r.Add(k) : r.Add(W(If(cn.Contains("_CS_") OrElse cn.EndsWith("_BIN") OrElse cn.EndsWith("_BIN2"), "BINARY", "SQLSRV")))
                        i += 2
                        Continue While
                    End If
                End If
                ' string + string -> ||
                If k.Texto = "+" AndAlso r.Count > 0 AndAlso (r(r.Count - 1).Clase = ClaseTok.Cadena OrElse (i + 1 < t.Count AndAlso t(i + 1).Clase = ClaseTok.Cadena)) Then
                    r.Add(New Tok("||", ClaseTok.Simbolo))
                    i += 1
                    Continue While
                End If
                r.Add(k)
                i += 1
            End While
            r = QuitarTop(r)
            r = AnidarJoins(r)
            r = ArreglarDml(r)
            Return r
        End Function

        ''' <summary>DELETE X -> DELETE FROM X; INSERT X -> INSERT INTO X.</summary>
        Private Function ArreglarDml(t As List(Of Tok)) As List(Of Tok)
            If t.Count < 2 Then Return t
            If t(0).Pal = "DELETE" AndAlso t(1).Pal <> "FROM" Then
                t.Insert(1, W("FROM"))
                ' DELETE FROM a FROM a JOIN ... is not handled
            ElseIf t(0).Pal = "INSERT" AndAlso t(1).Pal <> "INTO" Then
                t.Insert(1, W("INTO"))
            End If
            Return t
        End Function

        ''' <summary>SELECT [DISTINCT] TOP n ... -> ... LIMIT n; TOP (100) PERCENT dropped.</summary>
        Private Function QuitarTop(t As List(Of Tok)) As List(Of Tok)
            Dim i As Integer = 0
            While i < t.Count
                ' TOP is rewritten only right after SELECT or DISTINCT, so the TOP (n) forms that
                ' SQL Server allows in DELETE, UPDATE and INSERT pass through unchanged.
                If t(i).Pal = "TOP" AndAlso i > 0 AndAlso (t(i - 1).Pal = "SELECT" OrElse t(i - 1).Pal = "DISTINCT") Then
                    Dim fin As Integer
                    Dim n As List(Of Tok)
                    If i + 1 < t.Count AndAlso t(i + 1).Texto = "(" Then
                        fin = Cierre(t, i + 1)
                        n = t.GetRange(i + 2, fin - i - 2)
                    Else
                        fin = i + 1
                        n = New List(Of Tok) From {t(i + 1)}
                    End If
                    Dim porc As Boolean = fin + 1 < t.Count AndAlso t(fin + 1).Pal = "PERCENT"
                    ' TOP (n) PERCENT is removed with no LIMIT, so all rows come back where SQL
                    ' Server returns only that percentage of them; the two agree only for TOP
                    ' (100) PERCENT.
                    If porc Then fin += 1
                    Dim ties As Boolean = fin + 2 < t.Count AndAlso t(fin + 1).Pal = "WITH" AndAlso t(fin + 2).Pal = "TIES"
                    ' WITH TIES is dropped, so LIMIT n cuts off rows that tie with the last kept
                    ' row, which SQL Server would include.
                    If ties Then fin += 2
                    t.RemoveRange(i, fin - i + 1)
                    If Not porc Then
                        ' find the end of this SELECT: the ")" closing its level, or the end
                        Dim prof As Integer = 0
                        Dim q As Integer = i
                        While q < t.Count
                            If t(q).Texto = "(" Then prof += 1
                            If t(q).Texto = ")" Then
                                If prof = 0 Then Exit While
                                prof -= 1
                            End If
                            q += 1
                        End While
                        Dim lim As New List(Of Tok) From {W("LIMIT"), New Tok("(", ClaseTok.Simbolo)}
                        lim.AddRange(n)
                        lim.Add(New Tok(")", ClaseTok.Simbolo))
                        t.InsertRange(q, lim)
                    End If
                    Continue While
                End If
                i += 1
            End While
            Return t
        End Function

        Private Function EsJoin(t As List(Of Tok), i As Integer) As Integer
            ' returns the number of tokens of the join keyword group at i, or 0
            Dim n As Integer = 0
            Dim q As Integer = i
            While q < t.Count
                Dim p As String = t(q).Pal
                If p = "INNER" OrElse p = "LEFT" OrElse p = "RIGHT" OrElse p = "FULL" OrElse p = "OUTER" OrElse p = "CROSS" Then
                    q += 1
                ElseIf p = "JOIN" Then
                    Return q - i + 1
                Else
                    Return 0
                End If
            End While
            Return 0
        End Function

        Private ReadOnly FinFrom As New HashSet(Of String) From {"WHERE", "GROUP", "ORDER", "HAVING", "UNION", "EXCEPT", "INTERSECT", "LIMIT", "ON", "SELECT", "INSERT", "UPDATE", "DELETE", "SET", "VALUES", "OPTION", "FOR"}

        ''' <summary>
        ''' T-SQL nests joins as "A JOIN B JOIN C ON b=c ON a=b"; SQLite needs "A JOIN (B JOIN C ON b=c) ON a=b".
        ''' </summary>
        Private Function AnidarJoins(t As List(Of Tok)) As List(Of Tok)
            Dim r As New List(Of Tok)
            Dim i As Integer = 0
            While i < t.Count
                r.Add(t(i))
                If t(i).Pal = "FROM" Then
                    i += 1
                    r.AddRange(FuenteTablas(t, i))
                    Continue While
                End If
                i += 1
            End While
            Return r
        End Function

        Private Function Primario(t As List(Of Tok), ByRef i As Integer) As List(Of Tok)
            Dim r As New List(Of Tok)
            If i >= t.Count Then Return r
            If t(i).Texto = "(" Then
                Dim c As Integer = Cierre(t, i)
                Dim interior As List(Of Tok) = t.GetRange(i + 1, c - i - 1)
                r.Add(t(i))
                If interior.Count > 0 AndAlso interior(0).Pal = "SELECT" Then
                    r.AddRange(AnidarJoins(interior))
                Else
                    Dim k As Integer = 0
                    r.AddRange(FuenteTablas(interior, k))
                    r.AddRange(interior.Skip(k))
                End If
                r.Add(t(c))
                i = c + 1
            Else
                r.Add(t(i))
                i += 1
                While i + 1 < t.Count AndAlso t(i).Texto = "."
                    r.Add(t(i)) : r.Add(t(i + 1))
                    i += 2
                End While
            End If
            ' alias
            If i < t.Count AndAlso t(i).Pal = "AS" Then
                r.Add(t(i)) : i += 1
                r.Add(t(i)) : i += 1
            ElseIf i < t.Count AndAlso t(i).Clase = ClaseTok.Palabra AndAlso EsJoin(t, i) = 0 AndAlso Not FinFrom.Contains(t(i).Pal) AndAlso t(i).Pal <> "WITH" Then
                r.Add(t(i)) : i += 1
            End If
            Return r
        End Function

        ''' <summary>Right operand of a join: a primary followed by joins whose ON come later.</summary>
        Private Function Derecho(t As List(Of Tok), ByRef i As Integer) As List(Of Tok)
            Dim izq As List(Of Tok) = Primario(t, i)
            Dim compuesto As Boolean = False
            While i < t.Count
                Dim nj As Integer = EsJoin(t, i)
                If nj = 0 Then Exit While
                Dim tipo As List(Of Tok) = t.GetRange(i, nj)
                i += nj
                Dim der As List(Of Tok) = Derecho(t, i)
                Dim nuevo As New List(Of Tok)(izq)
                nuevo.AddRange(tipo)
                nuevo.AddRange(der)
                If tipo(0).Pal <> "CROSS" AndAlso i < t.Count AndAlso t(i).Pal = "ON" Then
                    nuevo.AddRange(Condicion(t, i))
                End If
                izq = nuevo
                compuesto = True
            End While
            If compuesto Then
                izq.Insert(0, New Tok("(", ClaseTok.Simbolo))
                izq.Add(New Tok(")", ClaseTok.Simbolo))
            End If
            Return izq
        End Function

        Private Function Condicion(t As List(Of Tok), ByRef i As Integer) As List(Of Tok)
            Dim r As New List(Of Tok) From {t(i)}
            i += 1
            Dim prof As Integer = 0
            While i < t.Count
                If t(i).Texto = "(" AndAlso i + 1 < t.Count AndAlso t(i + 1).Pal = "SELECT" Then
                    Dim c As Integer = Cierre(t, i)
                    r.Add(t(i))
                    r.AddRange(AnidarJoins(t.GetRange(i + 1, c - i - 1)))
                    r.Add(t(c))
                    i = c + 1
                    Continue While
                End If
                If t(i).Texto = "(" Then prof += 1
                If t(i).Texto = ")" Then
                    If prof = 0 Then Exit While
                    prof -= 1
                End If
                If prof = 0 AndAlso (EsJoin(t, i) > 0 OrElse t(i).Pal = "ON" OrElse (FinFrom.Contains(t(i).Pal) AndAlso t(i).Pal <> "SELECT") OrElse t(i).Texto = ",") Then Exit While
                r.Add(t(i))
                i += 1
            End While
            Return r
        End Function

        Private Function FuenteTablas(t As List(Of Tok), ByRef i As Integer) As List(Of Tok)
            Dim r As New List(Of Tok)
            Do
                r.AddRange(Primario(t, i))
                While i < t.Count
                    Dim nj As Integer = EsJoin(t, i)
                    If nj = 0 Then Exit While
                    r.AddRange(t.GetRange(i, nj))
                    Dim cruz As Boolean = t(i).Pal = "CROSS"
                    i += nj
                    r.AddRange(Derecho(t, i))
                    If Not cruz AndAlso i < t.Count AndAlso t(i).Pal = "ON" Then r.AddRange(Condicion(t, i))
                End While
                If i < t.Count AndAlso t(i).Texto = "," Then
                    r.Add(t(i))
                    i += 1
                Else
                    Exit Do
                End If
            Loop
            Return r
        End Function

    End Module

End Namespace
