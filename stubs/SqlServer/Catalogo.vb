' Part of the SQL Server stand-in (see Programa.vb): one catalog = one SQLite file; runs the
' statements Traductor.vb splits and rewrites, and writes their results as TDS tokens.
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports Microsoft.Data.Sqlite

Namespace SqlServer

    Public Enum TipoCol
        Entero
        EnteroLargo
        Bit
        Flotante
        [Decimal]
        Fecha
        Cadena
        Binario
    End Enum

    Public Class Columna
        Public Nombre As String
        Public Tipo As TipoCol
        Public Precision As Integer = 38
        Public Escala As Integer = 6
        Public Largo As Integer      ' characters; 0 = max
        Public Rellenar As Boolean   ' char(n): padded to n
    End Class

    ''' <summary>A T-SQL error to send as an ERROR token.</summary>
    Public Class ErrorSql
        Inherits Exception
        Public Numero As Integer
        Public Sub New(n As Integer, msg As String)
            MyBase.New(msg)
            Numero = n
        End Sub
    End Class

    Public Module Tipos

        Public Function TextoFecha(f As DateTime) As String
            Return f.ToString("yyyy-MM-dd HH:mm:ss.fff", CultureInfo.InvariantCulture)
        End Function

        Private ReadOnly Formatos As String() = {"yyyyMMdd", "yyyyMMdd HH:mm:ss", "yyyyMMdd HH:mm", "yyyyMMdd HH:mm:ss.fff",
            "yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm:ss.fff", "yyyy-MM-dd HH:mm", "yyyy-MM-ddTHH:mm:ss",
            "yyyy-MM-ddTHH:mm:ss.fff", "yyyy-MM-dd HH:mm:ss.FFFFFFF", "MM/dd/yyyy", "M/d/yyyy", "MM/dd/yyyy HH:mm:ss",
            "yyyy/MM/dd", "yyyy/MM/dd HH:mm:ss", "yyyy-MM-dd HH:mm:ss.ff", "yyyy-MM-dd HH:mm:ss.f"}

        Public Function LeerFecha(v As Object, ByRef f As DateTime) As Boolean
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return False
            If TypeOf v Is DateTime Then
                f = CDate(v)
                Return True
            End If
            Dim s As String = Convert.ToString(v, CultureInfo.InvariantCulture).Trim()
            If s = "" Then
                f = New DateTime(1900, 1, 1)
                Return True
            End If
            If DateTime.TryParseExact(s, Formatos, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, f) Then Return True
            If TypeOf v Is Long OrElse TypeOf v Is Double Then
                f = New DateTime(1900, 1, 1).AddDays(Convert.ToDouble(v))
                Return True
            End If
            Return DateTime.TryParse(s, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, f)
        End Function

        Public Function ANumero(v As Object) As Decimal
            If TypeOf v Is Long Then Return CDec(CLng(v))
            If TypeOf v Is Double Then
                Dim d As Double = CDbl(v)
                If Double.IsNaN(d) OrElse Double.IsInfinity(d) Then Return 0D
                ' Doubles past about 7.9e28 are clamped to Decimal.MaxValue or MinValue. SQL
                ' Server's decimal(38) holds values up to 10^38 − 1, so 1e30 converts exactly
                ' there but comes back here as 79228162514264337593543950335.
                If Math.Abs(d) > 7.9E+27 Then Return If(d > 0, Decimal.MaxValue, Decimal.MinValue)
                Return CDec(d)
            End If
            If TypeOf v Is Decimal Then Return CDec(v)
            If TypeOf v Is Boolean Then Return If(CBool(v), 1D, 0D)
            Dim s As String = Convert.ToString(v, CultureInfo.InvariantCulture).Trim()
            Dim r As Decimal
            ' An empty or blank string gives 0 here for every numeric target. SQL Server gives 0
            ' only when converting '' to an integer type, and raises error 8114 for decimal or
            ' numeric.
            If s = "" Then Return 0D
            If Decimal.TryParse(s, NumberStyles.Any, CultureInfo.InvariantCulture, r) Then Return r
            Throw New ErrorSql(8114, "Error converting data type varchar to numeric.")
        End Function

        ''' <summary>As ANumero, for values already stored: never fails (0 when not a number).</summary>
        Public Function NumeroGuardado(v As Object) As Decimal
            Try
                Return ANumero(v)
            Catch ex As ErrorSql
                Return 0D
            End Try
        End Function

        Public Function ATexto(v As Object) As String
            If TypeOf v Is Double Then Return CDbl(v).ToString("0.############", CultureInfo.InvariantCulture)
            If TypeOf v Is Byte() Then Return Encoding.UTF8.GetString(DirectCast(v, Byte()))
            Return Convert.ToString(v, CultureInfo.InvariantCulture)
        End Function

        ''' <summary>Column description from the SQLite declared type (Traductor.TipoSqlite names).</summary>
        Public Function DesdeDeclarado(decl As String) As Columna
            Dim c As New Columna()
            Dim d As String = If(decl, "").ToUpperInvariant()
            Dim partes As String() = d.Split("_"c)
            Select Case True
                Case d = "INT" OrElse d = "INTEGER" : c.Tipo = TipoCol.Entero
                Case d = "BIGINT" : c.Tipo = TipoCol.EnteroLargo
                Case d = "BIT_INT" : c.Tipo = TipoCol.Bit
                Case d = "FLOAT" : c.Tipo = TipoCol.Flotante
                Case d.StartsWith("REAL_DEC_") AndAlso partes.Length = 4
                    c.Tipo = TipoCol.Decimal
                    c.Precision = Math.Min(38, CInt(partes(2)))
                    c.Escala = Math.Min(c.Precision, CInt(partes(3)))
                Case d = "DATETIME_TEXT" : c.Tipo = TipoCol.Fecha
                Case d = "IMAGE_BLOB" : c.Tipo = TipoCol.Binario
                Case (partes(0) = "CHAR" OrElse partes(0) = "NCHAR") AndAlso partes.Length = 2
                    c.Tipo = TipoCol.Cadena
                    Integer.TryParse(partes(1), c.Largo)
                    c.Rellenar = True
                Case (partes(0) = "VARCHAR" OrElse partes(0) = "NVARCHAR") AndAlso partes.Length = 2
                    c.Tipo = TipoCol.Cadena
                    Integer.TryParse(partes(1), c.Largo)
                Case Else
                    Return Nothing
            End Select
            Return c
        End Function

        ''' <summary>T-SQL type name of a SQLite declared type, for INFORMATION_SCHEMA.</summary>
        Public Function NombreTsql(decl As String) As String
            Dim c As Columna = DesdeDeclarado(decl)
            If c Is Nothing Then Return "varchar"
            Select Case c.Tipo
                Case TipoCol.Entero : Return "int"
                Case TipoCol.EnteroLargo : Return "bigint"
                Case TipoCol.Bit : Return "bit"
                Case TipoCol.Flotante : Return "float"
                Case TipoCol.Decimal : Return "decimal"
                Case TipoCol.Fecha : Return "datetime"
                Case TipoCol.Binario : Return "image"
                Case Else
                    Dim d As String = decl.ToUpperInvariant()
                    If d = "VARCHAR_MAX" Then Return "text"
                    Return d.Split("_"c)(0).ToLowerInvariant()
            End Select
        End Function

        Private Const ConAcento As String = "ÀÁÂÃÄÅàáâãäåÇçÈÉÊËèéêëÌÍÎÏìíîïÑñÒÓÔÕÖòóôõöÙÚÛÜùúûüÝýÿ"
        Private Const SinAcento As String = "AAAAAAAAAAAACCEEEEEEEEIIIIIIIINNOOOOOOOOOOUUUUUUUUYYY"

        Private Function Base(s As String) As String
            Dim c As Char() = s.ToUpperInvariant().ToCharArray()
            For i As Integer = 0 To c.Length - 1
                Dim k As Integer = ConAcento.IndexOf(c(i))
                If k >= 0 Then c(i) = SinAcento(k)
            Next
            Return New String(c)
        End Function

        ''' <summary>
        ''' SQL Server's default comparison (case-insensitive, accent-sensitive, trailing blanks
        ''' ignored): accented letters sort next to their base letter.
        ''' </summary>
        Public Function CompararSql(a As String, b As String) As Integer
            a = a.TrimEnd(" "c)
            b = b.TrimEnd(" "c)
            Dim r As Integer = String.CompareOrdinal(Base(a), Base(b))
            If r <> 0 Then Return r
            Return String.Compare(a, b, StringComparison.OrdinalIgnoreCase)
        End Function

        Public Function CompararFecha(a As String, b As String) As Integer
            Dim fa, fb As DateTime
            If LeerFecha(a, fa) AndAlso LeerFecha(b, fb) Then Return fa.CompareTo(fb)
            Return String.CompareOrdinal(a, b)
        End Function

    End Module

    ''' <summary>Holds the DECLAREd variables and parameters of one batch or procedure call.</summary>
    Public Class Contexto
        Public Vars As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Public R As Respuesta
        Public EnProc As Boolean
        Public Retornar As Boolean
        Public Profundidad As Integer
        Public SinCuenta As Boolean   ' SET NOCOUNT ON
    End Class

    Public Class Catalogo

        Public Shared ReadOnly Cerrojo As New Object()
        Private ReadOnly cnn As SqliteConnection
        Private ReadOnly strNombre As String

        Private Sub New(nombre As String, archivo As String)
            strNombre = nombre
            cnn = New SqliteConnection("Data Source=" & archivo & ";Default Timeout=30;Pooling=False")
            cnn.Open()
            Preparar()
        End Sub

        Public Sub Cerrar()
            Try
                cnn.Close()
                cnn.Dispose()
            Catch
            End Try
        End Sub

        ''' <summary>
        ''' Any catalog name that is not found is created on demand, empty when no script matches
        ''' the part before the first underscore. SQL Server refuses to open a database that does
        ''' not exist (error 4060).
        ''' </summary>
        Public Shared Function Abrir(nombre As String) As Catalogo
            SyncLock Cerrojo
                ' catalog names are not case-sensitive
                Dim archivo As String = Path.Combine(CarpetaDatos, nombre & ".db")
                For Each f In Directory.GetFiles(CarpetaDatos, "*.db")
                    If String.Equals(Path.GetFileName(f), nombre & ".db", StringComparison.OrdinalIgnoreCase) Then Return New Catalogo(nombre, f)
                Next
                Dim prefijo As String = nombre.Split("_"c)(0)
                Dim script As String = Path.Combine(CarpetaSql, prefijo & ".sql")
                If Directory.Exists(CarpetaSql) Then
                    For Each f In Directory.GetFiles(CarpetaSql, "*.sql")
                        If String.Equals(Path.GetFileName(f), prefijo & ".sql", StringComparison.OrdinalIgnoreCase) Then script = f
                    Next
                End If
                Dim tmp As String = archivo & ".nuevo"
                If File.Exists(tmp) Then File.Delete(tmp)
                Dim c As New Catalogo(nombre, tmp)
                If File.Exists(script) Then
                    Dim texto As String = File.ReadAllText(script)
                    For Each lote In Traductor.PartirGo(texto)
                        Dim r As New Respuesta()
                        c.EjecutarLote(lote, Nothing, r, False)
                        If r.HuboError Then Console.Error.WriteLine("  (in script " & script & ")")
                    Next
                End If
                c.Cerrar()
                File.Move(tmp, archivo)
                Console.WriteLine("catalog " & nombre & " created" & If(File.Exists(script), " from " & script, " empty"))
                Return New Catalogo(nombre, archivo)
            End SyncLock
        End Function

        Private bolSinCuenta As Boolean

        Private Sub Preparar()
            cnn.CreateCollation("SQLSRV", Function(a As String, b As String) Tipos.CompararSql(a, b))
            cnn.CreateCollation("FECHA", Function(a As String, b As String) Tipos.CompararFecha(a, b))
            cnn.CreateFunction("len", Function(s As Object) As Object
                                          If s Is Nothing OrElse TypeOf s Is DBNull Then Return DBNull.Value
                                          Return CLng(Tipos.ATexto(s).TrimEnd(" "c).Length)
                                      End Function)
            ' The length here is the character count of the value's text form, with blobs decoded
            ' as UTF-8. SQL Server's DATALENGTH counts bytes, so N'ab' is 4 there and 2 here.
            cnn.CreateFunction("datalength", Function(s As Object) As Object
                                                 If s Is Nothing OrElse TypeOf s Is DBNull Then Return DBNull.Value
                                                 Return CLng(Tipos.ATexto(s).Length)
                                             End Function)
            cnn.CreateFunction("year", Function(v As Object) ParteFecha("year", v))
            cnn.CreateFunction("month", Function(v As Object) ParteFecha("month", v))
            cnn.CreateFunction("day", Function(v As Object) ParteFecha("day", v))
            cnn.CreateFunction("datepart", Function(p As String, v As Object) ParteFecha(p, v))
            ' This returns the same number as DATEPART, only as text. For month and 2020-03-05 it
            ' gives '3' here, where SQL Server's DATENAME gives 'March'; for dw SQL Server gives
            ' the weekday's name.
            cnn.CreateFunction("datename", Function(p As String, v As Object) As Object
                                               Dim x As Object = ParteFecha(p, v)
                                               If TypeOf x Is DBNull Then Return x
                                               Return Tipos.ATexto(x)
                                           End Function)
            cnn.CreateFunction("dateadd", Function(p As String, n As Object, v As Object) SumarFecha(p, n, v))
            cnn.CreateFunction("datediff", Function(p As String, a As Object, b As Object) DiferenciaFecha(p, a, b))
            cnn.CreateFunction("izquierda", Function(s As Object, n As Object) As Object
                                                If s Is Nothing OrElse TypeOf s Is DBNull Then Return DBNull.Value
                                                Dim x As String = Tipos.ATexto(s)
                                                Return x.Substring(0, Math.Max(0, Math.Min(x.Length, CInt(Tipos.ANumero(n)))))
                                            End Function)
            cnn.CreateFunction("derecha", Function(s As Object, n As Object) As Object
                                              If s Is Nothing OrElse TypeOf s Is DBNull Then Return DBNull.Value
                                              Dim x As String = Tipos.ATexto(s)
                                              Dim k As Integer = Math.Max(0, Math.Min(x.Length, CInt(Tipos.ANumero(n))))
                                              Return x.Substring(x.Length - k)
                                          End Function)
            cnn.CreateFunction("charindex", Function(a As Object, b As Object) As Object
                                                If TypeOf a Is DBNull OrElse TypeOf b Is DBNull Then Return DBNull.Value
                                                Return CLng(Tipos.ATexto(b).IndexOf(Tipos.ATexto(a), StringComparison.OrdinalIgnoreCase) + 1)
                                            End Function)
            ' A negative count gives an empty string here, for this function and for replicate
            ' below. SQL Server's SPACE and REPLICATE return NULL for a negative count.
            cnn.CreateFunction("space", Function(n As Object) New String(" "c, Math.Max(0, CInt(Tipos.ANumero(n)))))
            cnn.CreateFunction("replicate", Function(s As Object, n As Object) As Object
                                                If TypeOf s Is DBNull Then Return DBNull.Value
                                                Return String.Concat(Enumerable.Repeat(Tipos.ATexto(s), Math.Max(0, CInt(Tipos.ANumero(n)))))
                                            End Function)
            ' The result is padded on the left but never cut, so a number wider than the length
            ' comes back whole. STR(123456, 3) gives '123456' here, where SQL Server returns
            ' '***'.
            cnn.CreateFunction("str", Function(v As Object, n As Object) As Object
                                          If TypeOf v Is DBNull Then Return DBNull.Value
                                          Return Math.Round(Tipos.ANumero(v), 0).ToString(CultureInfo.InvariantCulture).PadLeft(CInt(Tipos.ANumero(n)))
                                      End Function)
            cnn.CreateFunction("str", Function(v As Object) As Object
                                          If TypeOf v Is DBNull Then Return DBNull.Value
                                          Return Math.Round(Tipos.ANumero(v), 0).ToString(CultureInfo.InvariantCulture).PadLeft(10)
                                      End Function)
            cnn.CreateFunction("isnumeric", Function(v As Object) As Object
                                                Dim d As Decimal
                                                If TypeOf v Is DBNull Then Return 0L
                                                Return If(Decimal.TryParse(Tipos.ATexto(v).Trim(), NumberStyles.Any, CultureInfo.InvariantCulture, d), 1L, 0L)
                                            End Function)
            cnn.CreateFunction("convertir", Function(t As String, v As Object) Convertir(t, v, 0L))
            cnn.CreateFunction("convertir", Function(t As String, v As Object, e As Object) Convertir(t, v, e))
            ' LIKE as SQL Server: case-insensitive for every letter, [abc] and [^abc] classes
            cnn.CreateFunction("like", Function(patron As Object, valor As Object) Parecido(patron, valor, Nothing), True)
            cnn.CreateFunction("like", Function(patron As Object, valor As Object, esc As Object) Parecido(patron, valor, esc), True)
            cnn.CreateFunction("db_name", Function() strNombre)
            cnn.CreateFunction("es_fecha", Function(v As Object) As Long
                                               Dim f As DateTime
                                               If v Is Nothing OrElse TypeOf v Is DBNull Then Return 1L
                                               Return If(Tipos.LeerFecha(v, f), 1L, 0L)
                                           End Function, True)
            cnn.CreateFunction("tipo_sql", Function(decl As String, que As String) As Object
                                               Dim c As Columna = Tipos.DesdeDeclarado(decl)
                                               Select Case que
                                                   Case "DATA_TYPE" : Return Tipos.NombreTsql(decl)
                                                   Case "LEN"
                                                       If c Is Nothing OrElse c.Tipo <> TipoCol.Cadena Then Return DBNull.Value
                                                       Return If(c.Largo = 0, 2147483647L, CLng(c.Largo))
                                                   Case "PREC"
                                                       If c Is Nothing Then Return DBNull.Value
                                                       ' Only int, decimal and float columns get a
                                                       ' precision. A bigint column reports NULL precision
                                                       ' and scale here, where SQL Server's
                                                       ' INFORMATION_SCHEMA.COLUMNS gives 19 and 0.
                                                       If c.Tipo = TipoCol.Entero Then Return 10L
                                                       If c.Tipo = TipoCol.Decimal Then Return CLng(c.Precision)
                                                       If c.Tipo = TipoCol.Flotante Then Return 53L
                                                       Return DBNull.Value
                                                   Case "SCALE"
                                                       If c Is Nothing Then Return DBNull.Value
                                                       If c.Tipo = TipoCol.Entero Then Return 0L
                                                       If c.Tipo = TipoCol.Decimal Then Return CLng(c.Escala)
                                                       Return DBNull.Value
                                               End Select
                                               Return DBNull.Value
                                           End Function)
            Dim sql As String = "
CREATE TABLE IF NOT EXISTS __proc (nombre TEXT PRIMARY KEY COLLATE NOCASE, parametros TEXT, cuerpo TEXT);
CREATE TABLE IF NOT EXISTS __tipos (vista TEXT COLLATE NOCASE, columna TEXT COLLATE NOCASE, decl TEXT, PRIMARY KEY (vista, columna));
CREATE TEMP VIEW IF NOT EXISTS sysobjects AS
  SELECT name COLLATE SQLSRV AS name, rowid AS id, CASE type WHEN 'table' THEN 'U' WHEN 'view' THEN 'V' ELSE 'K' END AS xtype,
         CASE type WHEN 'table' THEN 'U' WHEN 'view' THEN 'V' ELSE 'K' END AS type, 1 AS uid
  FROM main.sqlite_master WHERE name NOT LIKE 'sqlite_%' AND name NOT LIKE '\_\_%' ESCAPE '\' AND type IN ('table','view')
  UNION ALL SELECT nombre COLLATE SQLSRV, 1000000 + rowid, 'P', 'P', 1 FROM main.__proc;
CREATE TEMP VIEW IF NOT EXISTS sys_objects AS SELECT name, id AS object_id, type, CASE type WHEN 'U' THEN 'USER_TABLE' WHEN 'V' THEN 'VIEW' ELSE 'SQL_STORED_PROCEDURE' END AS type_desc, 1 AS schema_id FROM sysobjects;
CREATE TEMP VIEW IF NOT EXISTS sys_tables AS SELECT name, object_id, 1 AS schema_id FROM sys_objects WHERE type = 'U';
CREATE TEMP VIEW IF NOT EXISTS sys_views AS SELECT name, object_id, 1 AS schema_id FROM sys_objects WHERE type = 'V';
CREATE TEMP VIEW IF NOT EXISTS sys_procedures AS SELECT name, object_id, 1 AS schema_id FROM sys_objects WHERE type = 'P';
CREATE TEMP VIEW IF NOT EXISTS INFORMATION_SCHEMA_TABLES AS SELECT db_name() AS TABLE_CATALOG, 'dbo' AS TABLE_SCHEMA, name AS TABLE_NAME,
  CASE xtype WHEN 'U' THEN 'BASE TABLE' ELSE 'VIEW' END AS TABLE_TYPE FROM sysobjects WHERE xtype IN ('U','V');
CREATE TEMP VIEW IF NOT EXISTS INFORMATION_SCHEMA_COLUMNS AS SELECT db_name() AS TABLE_CATALOG, 'dbo' AS TABLE_SCHEMA, m.name COLLATE SQLSRV AS TABLE_NAME,
  p.name COLLATE SQLSRV AS COLUMN_NAME, p.cid + 1 AS ORDINAL_POSITION, p.dflt_value AS COLUMN_DEFAULT,
  CASE WHEN p.""notnull"" THEN 'NO' ELSE 'YES' END AS IS_NULLABLE, tipo_sql(p.type, 'DATA_TYPE') AS DATA_TYPE,
  tipo_sql(p.type, 'LEN') AS CHARACTER_MAXIMUM_LENGTH, tipo_sql(p.type, 'LEN') AS CHARACTER_OCTET_LENGTH,
  tipo_sql(p.type, 'PREC') AS NUMERIC_PRECISION, CASE WHEN tipo_sql(p.type, 'PREC') IS NULL THEN NULL ELSE 10 END AS NUMERIC_PRECISION_RADIX,
  tipo_sql(p.type, 'SCALE') AS NUMERIC_SCALE, CASE WHEN p.type = 'DATETIME_TEXT' THEN 3 ELSE NULL END AS DATETIME_PRECISION,
  NULL AS CHARACTER_SET_CATALOG, NULL AS CHARACTER_SET_SCHEMA,
  CASE WHEN tipo_sql(p.type, 'LEN') IS NULL THEN NULL ELSE 'iso_1' END AS CHARACTER_SET_NAME, NULL AS COLLATION_CATALOG
  FROM main.sqlite_master m JOIN pragma_table_info(m.name) p
  WHERE m.type IN ('table','view') AND m.name NOT LIKE 'sqlite_%' AND m.name NOT LIKE '\_\_%' ESCAPE '\';
CREATE TEMP VIEW IF NOT EXISTS INFORMATION_SCHEMA_VIEWS AS SELECT TABLE_CATALOG, TABLE_SCHEMA, TABLE_NAME, 'NONE' AS CHECK_OPTION, 'NO' AS IS_UPDATABLE
  FROM INFORMATION_SCHEMA_TABLES WHERE TABLE_TYPE = 'VIEW';
CREATE TEMP VIEW IF NOT EXISTS INFORMATION_SCHEMA_ROUTINES AS SELECT db_name() AS SPECIFIC_CATALOG, 'dbo' AS SPECIFIC_SCHEMA, name AS SPECIFIC_NAME,
  db_name() AS ROUTINE_CATALOG, 'dbo' AS ROUTINE_SCHEMA, name AS ROUTINE_NAME, 'PROCEDURE' AS ROUTINE_TYPE, NULL AS CREATED, NULL AS LAST_ALTERED
  FROM sysobjects WHERE xtype = 'P';
CREATE TEMP VIEW IF NOT EXISTS sys_columns AS SELECT (SELECT id FROM sysobjects o WHERE o.name = c.TABLE_NAME) AS object_id, COLUMN_NAME AS name, ORDINAL_POSITION AS column_id FROM INFORMATION_SCHEMA_COLUMNS c;
CREATE TEMP VIEW IF NOT EXISTS syscolumns AS SELECT object_id AS id, name, column_id AS colid FROM sys_columns;"
            Using cmd As New SqliteCommand(sql, cnn)
                cmd.ExecuteNonQuery()
            End Using
        End Sub

        Private Shared ReadOnly Patrones As New Dictionary(Of String, System.Text.RegularExpressions.Regex)

        Private Shared Function Parecido(patron As Object, valor As Object, esc As Object) As Object
            If patron Is Nothing OrElse TypeOf patron Is DBNull OrElse valor Is Nothing OrElse TypeOf valor Is DBNull Then Return DBNull.Value
            Dim p As String = Tipos.ATexto(patron)
            Dim e As String = If(esc Is Nothing OrElse TypeOf esc Is DBNull, "", Tipos.ATexto(esc))
            Dim rx As System.Text.RegularExpressions.Regex = Nothing
            SyncLock Patrones
                If Not Patrones.TryGetValue(p & ChrW(0) & e, rx) Then
                    Dim sb As New StringBuilder("^")
                    Dim i As Integer = 0
                    While i < p.Length
                        Dim c As Char = p(i)
                        If e <> "" AndAlso c = e(0) AndAlso i + 1 < p.Length Then
                            sb.Append(System.Text.RegularExpressions.Regex.Escape(p(i + 1).ToString()))
                            i += 2
                            Continue While
                        End If
                        Select Case c
                            Case "%"c : sb.Append(".*")
                            Case "_"c : sb.Append(".")
                            Case "["c
                                Dim k As Integer = p.IndexOf("]"c, i + 1)
                                If k < 0 Then
                                    sb.Append("\[")
                                Else
                                    Dim clase As String = p.Substring(i + 1, k - i - 1)
                                    Dim neg As Boolean = clase.StartsWith("^")
                                    If neg Then clase = clase.Substring(1)
                                    sb.Append("[" & If(neg, "^", "") & clase.Replace("\", "\\").Replace("[", "\[") & "]")
                                    i = k
                                End If
                            Case Else : sb.Append(System.Text.RegularExpressions.Regex.Escape(c.ToString()))
                        End Select
                        i += 1
                    End While
                    sb.Append("$")
                    rx = New System.Text.RegularExpressions.Regex(sb.ToString(), System.Text.RegularExpressions.RegexOptions.IgnoreCase Or System.Text.RegularExpressions.RegexOptions.Singleline Or System.Text.RegularExpressions.RegexOptions.CultureInvariant)
                    Patrones(p & ChrW(0) & e) = rx
                End If
            End SyncLock
            Return If(rx.IsMatch(Tipos.ATexto(valor)), 1L, 0L)
        End Function

        Private Shared Function ParteFecha(p As String, v As Object) As Object
            Dim f As DateTime
            If Not Tipos.LeerFecha(v, f) Then Return DBNull.Value
            Select Case p.ToLowerInvariant()
                Case "year", "yy", "yyyy" : Return CLng(f.Year)
                Case "month", "mm", "m" : Return CLng(f.Month)
                Case "day", "dd", "d" : Return CLng(f.Day)
                Case "hour", "hh" : Return CLng(f.Hour)
                Case "minute", "mi", "n" : Return CLng(f.Minute)
                Case "second", "ss", "s" : Return CLng(f.Second)
                Case "weekday", "dw" : Return CLng(f.DayOfWeek) + 1
                Case "dayofyear", "dy", "y" : Return CLng(f.DayOfYear)
                Case "quarter", "qq", "q" : Return CLng((f.Month - 1) \ 3 + 1)
                Case Else : Return DBNull.Value
            End Select
        End Function

        Private Shared Function SumarFecha(p As String, n As Object, v As Object) As Object
            Dim f As DateTime
            If Not Tipos.LeerFecha(v, f) OrElse TypeOf n Is DBNull Then Return DBNull.Value
            ' CInt rounds halves to even, so a count of 1.5 adds 2 units and 2.5 also adds 2. SQL
            ' Server's DATEADD truncates the fraction and adds 1 and 2.
            Dim k As Integer = CInt(Tipos.ANumero(n))
            Select Case p.ToLowerInvariant()
                Case "year", "yy", "yyyy" : f = f.AddYears(k)
                Case "month", "mm", "m" : f = f.AddMonths(k)
                Case "day", "dd", "d", "dayofyear", "dy", "y", "weekday", "dw" : f = f.AddDays(k)
                Case "week", "wk", "ww" : f = f.AddDays(7 * k)
                Case "hour", "hh" : f = f.AddHours(k)
                Case "minute", "mi", "n" : f = f.AddMinutes(k)
                Case "second", "ss", "s" : f = f.AddSeconds(k)
            End Select
            ' A datepart not matched above leaves the date unchanged; this includes quarter,
            ' millisecond and a misspelt name. SQL Server adds quarters and milliseconds and
            ' rejects an unknown datepart. The result is always text in TextoFecha's form.
            Return Tipos.TextoFecha(f)
        End Function

        Private Shared Function DiferenciaFecha(p As String, a As Object, b As Object) As Object
            Dim fa, fb As DateTime
            If Not Tipos.LeerFecha(a, fa) OrElse Not Tipos.LeerFecha(b, fb) Then Return DBNull.Value
            Select Case p.ToLowerInvariant()
                Case "year", "yy", "yyyy" : Return CLng(fb.Year - fa.Year)
                Case "month", "mm", "m" : Return CLng((fb.Year - fa.Year) * 12 + fb.Month - fa.Month)
                ' Hours, minutes and seconds are whole elapsed units rounded down. SQL Server's
                ' DATEDIFF counts boundaries crossed: from 10:59 to 11:00 this gives 0 hours,
                ' where SQL Server gives 1.
                Case "hour", "hh" : Return CLng(Math.Floor((fb - fa).TotalHours))
                Case "minute", "mi", "n" : Return CLng(Math.Floor((fb - fa).TotalMinutes))
                Case "second", "ss", "s" : Return CLng(Math.Floor((fb - fa).TotalSeconds))
                ' Every datepart not matched above falls here and counts calendar days, week and
                ' quarter included. DATEDIFF(week, ...) over 14 days gives 14 here and 2 in SQL
                ' Server.
                Case Else : Return CLng((fb.Date - fa.Date).TotalDays)
            End Select
        End Function

        Private Shared Function Convertir(t As String, v As Object, e As Object) As Object
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
            Dim tipo As String = t.ToUpperInvariant()
            Dim estilo As Integer = If(TypeOf e Is DBNull, 0, CInt(Tipos.ANumero(e)))
            If tipo.StartsWith("DATE") OrElse tipo.StartsWith("SMALLDATETIME") Then
                Dim f As DateTime
                ' A target of date or of any datetime type keeps the time part. Converting
                ' '2020-03-05 14:30' to date gives '2020-03-05 14:30:00.000' here, where SQL
                ' Server's date type holds the day only.
                If Tipos.LeerFecha(v, f) Then Return Tipos.TextoFecha(f)
                Throw New ErrorSql(241, "Conversion failed when converting date and/or time from character string.")
            End If
            If tipo.StartsWith("INT") OrElse tipo.StartsWith("BIGINT") OrElse tipo.StartsWith("SMALLINT") OrElse tipo.StartsWith("BIT") Then
                ' Any numeric text is truncated to a whole number, and bit keeps the number.
                ' Converting '1.9' to int gives 1 here, where SQL Server fails on text that is not
                ' an integer; converting 5 to bit gives 5 here and 1 in SQL Server.
                Return CLng(Math.Truncate(Tipos.ANumero(v)))
            End If
            If tipo.StartsWith("DEC") OrElse tipo.StartsWith("NUMERIC") OrElse tipo.StartsWith("MONEY") OrElse tipo.StartsWith("FLOAT") OrElse tipo.StartsWith("REAL") Then
                ' Decimal, numeric and money targets become a double, and any precision and scale
                ' in the type are ignored. Converting 1.234 to decimal(10,2) gives 1.234 here and
                ' 1.23 in SQL Server.
                Return CDbl(Tipos.ANumero(v))
            End If
            ' to text: dates with a style
            Dim s As String
            Dim fd As DateTime
            If estilo <> 0 AndAlso Not (TypeOf v Is Long OrElse TypeOf v Is Double) AndAlso Tipos.LeerFecha(v, fd) Then
                Select Case estilo
                    Case 112 : s = fd.ToString("yyyyMMdd", CultureInfo.InvariantCulture)
                    Case 103 : s = fd.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
                    Case 101 : s = fd.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture)
                    Case 102 : s = fd.ToString("yyyy.MM.dd", CultureInfo.InvariantCulture)
                    Case 104 : s = fd.ToString("dd.MM.yyyy", CultureInfo.InvariantCulture)
                    Case 105 : s = fd.ToString("dd-MM-yyyy", CultureInfo.InvariantCulture)
                    Case 108 : s = fd.ToString("HH:mm:ss", CultureInfo.InvariantCulture)
                    Case 111 : s = fd.ToString("yyyy/MM/dd", CultureInfo.InvariantCulture)
                    Case 120 : s = fd.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
                    Case 121 : s = fd.ToString("yyyy-MM-dd HH:mm:ss.fff", CultureInfo.InvariantCulture)
                    Case Else : s = fd.ToString("MMM d yyyy h:mmtt", CultureInfo.InvariantCulture)
                End Select
            Else
                s = Tipos.ATexto(v)
            End If
            Dim ab As Integer = tipo.IndexOf("("c)
            If ab > 0 Then
                Dim n As Integer
                If Integer.TryParse(tipo.Substring(ab + 1).TrimEnd(")"c), n) AndAlso s.Length > n Then s = s.Substring(0, n)
            ElseIf tipo.StartsWith("VARCHAR") OrElse tipo.StartsWith("NVARCHAR") OrElse tipo.StartsWith("CHAR") OrElse tipo.StartsWith("NCHAR") Then
                If s.Length > 30 Then s = s.Substring(0, 30)
            End If
            Return s
        End Function

        ' ------------------------------------------------------------------ execution

        Public Sub EjecutarLote(sql As String, parametros As Dictionary(Of String, Object), r As Respuesta, enProc As Boolean)
            Dim ctx As New Contexto With {.R = r, .EnProc = enProc, .SinCuenta = bolSinCuenta}
            If parametros IsNot Nothing Then
                For Each kv In parametros
                    ctx.Vars(kv.Key) = kv.Value
                Next
            End If
            ' Any exception ends the rest of the batch. SQL Server ends only the failing statement
            ' for many errors, such as a duplicate key (2627) or a NULL in a NOT NULL column
            ' (515), and runs the statements after it.
            Try
                Dim nodos As List(Of Nodo) = Traductor.Analizar(Traductor.Tokenizar(sql))
                For Each nd In nodos
                    EjecutarNodo(nd, ctx)
                    If ctx.Retornar Then Exit For
                Next
            Catch ex As Exception
                Informar(ex, r, sql)
            End Try
        End Sub

        ''' <summary>Sends an exception as a SQL Server error and logs it on stderr.</summary>
        Private Sub Informar(ex As Exception, r As Respuesta, sql As String)
            Dim e As ErrorSql
            If TypeOf ex Is ErrorSql Then
                e = DirectCast(ex, ErrorSql)
            ElseIf TypeOf ex Is SqliteException Then
                e = Traducir(DirectCast(ex, SqliteException))
            Else
                e = New ErrorSql(50000, ex.Message)
            End If
            r.Error(e.Numero, 16, e.Message)
            Dim texto As String = sql.Replace(vbCr, " ").Replace(vbLf, " ")
            If texto.Length > 400 Then texto = texto.Substring(0, 400) & "..."
            Console.Error.WriteLine("[" & strNombre & "] error " & e.Numero & ": " & e.Message &
                                    If(TypeOf ex Is SqliteException, " (SQLite: " & ex.Message & ")", "") & " | " & texto)
        End Sub

        Public Sub EjecutarProcedimientoRpc(nombre As String, parametros As List(Of KeyValuePair(Of String, Object)), r As Respuesta)
            Dim ctx As New Contexto With {.R = r, .EnProc = True, .SinCuenta = bolSinCuenta}
            Try
                Dim partes As String() = nombre.Split("."c)
                LlamarProcedimiento(partes(partes.Length - 1).Trim("["c, "]"c), parametros, ctx)
            Catch ex As Exception
                Informar(ex, r, "EXEC " & nombre)
            End Try
        End Sub

        Private Shared Function Traducir(ex As SqliteException) As ErrorSql
            Dim m As String = ex.Message
            Dim k As Integer = m.IndexOf("'"c)
            If m.StartsWith("SQLite Error") AndAlso k > 0 Then m = m.Substring(k + 1).TrimEnd("."c).TrimEnd("'"c)
            Dim Tras = Function(pref As String) As String
                           Dim j As Integer = m.IndexOf(pref, StringComparison.OrdinalIgnoreCase)
                           If j < 0 Then Return ""
                           Return m.Substring(j + pref.Length).Trim().TrimEnd("."c)
                       End Function
            Dim x As String
            x = Tras("no such table:")
            If x <> "" Then Return New ErrorSql(208, "Invalid object name '" & x.Replace("main.", "") & "'.")
            x = Tras("no such view:")
            If x <> "" Then Return New ErrorSql(3701, "Cannot drop the view '" & x.Replace("main.", "") & "', because it does not exist or you do not have permission.")
            x = Tras("no such column:")
            If x <> "" Then Return New ErrorSql(207, "Invalid column name '" & x.Split("."c).Last() & "'.")
            If m.Contains("already exists") Then
                Dim partes As String() = m.Split(" "c)
                Dim nom As String = If(partes.Length >= 2, partes(1), "")
                For Each prt In partes
                    If prt.StartsWith("""") Then nom = prt.Trim(""""c)
                Next
                Return New ErrorSql(2714, "There is already an object named '" & nom.Trim(""""c) & "' in the database.")
            End If
            x = Tras("UNIQUE constraint failed:")
            If x <> "" Then
                Dim tabla As String = x.Split("."c)(0)
                Return New ErrorSql(2627, "Violation of PRIMARY KEY constraint 'PK_" & tabla & "'. Cannot insert duplicate key in object 'dbo." & tabla & "'.")
            End If
            x = Tras("NOT NULL constraint failed:")
            If x <> "" Then
                Dim pt As String() = x.Split("."c)
                Return New ErrorSql(515, "Cannot insert the value NULL into column '" & pt.Last() & "', table '" & pt(0) & "'; column does not allow nulls. INSERT fails.")
            End If
            If m.Contains("values were supplied") OrElse m.Contains("values for") Then
                Return New ErrorSql(213, "Column name or number of supplied values does not match table definition.")
            End If
            x = Tras("CHECK constraint failed:")
            If x <> "" Then
                If x.StartsWith("largo_") Then Return New ErrorSql(8152, "String or binary data would be truncated.")
                If x.StartsWith("numero_") Then Return New ErrorSql(8114, "Error converting data type varchar to numeric.")
                If x.StartsWith("fecha_") Then Return New ErrorSql(241, "Conversion failed when converting date and/or time from character string.")
                Return New ErrorSql(547, "The statement conflicted with the CHECK constraint '" & x & "'.")
            End If
            x = Tras("duplicate column name:")
            If x <> "" Then Return New ErrorSql(2705, "Column names in each table must be unique. Column name '" & x & "' is specified more than once.")
            If m.Contains("syntax error") Then
                Dim j As Integer = m.IndexOf("near """)
                Dim cerca As String = If(j >= 0, m.Substring(j + 6).Split(""""c)(0), "")
                Return New ErrorSql(102, "Incorrect syntax near '" & cerca & "'.")
            End If
            If m.Contains("incomplete input") Then Return New ErrorSql(102, "Incorrect syntax near the end of the statement.")
            x = Tras("no such function:")
            If x <> "" Then Return New ErrorSql(195, "'" & x & "' is not a recognized built-in function name.")
            Return New ErrorSql(50000, m)
        End Function

        Private Sub EjecutarNodo(nd As Nodo, ctx As Contexto)
            If ctx.Retornar Then Return
            Select Case nd.Clase
                Case "BLOQUE"
                    For Each h In nd.Hijos
                        EjecutarNodo(h, ctx)
                        If ctx.Retornar Then Return
                    Next
                Case "IF"
                    Dim cond As List(Of Tok) = RW(ctx, nd.Toks)
                    Dim v As Object = Escalar("SELECT CASE WHEN " & Traductor.Unir(cond) & " THEN 1 ELSE 0 END", ctx)
                    If Tipos.ANumero(v) = 1 Then
                        If nd.Entonces IsNot Nothing Then EjecutarNodo(nd.Entonces, ctx)
                    ElseIf nd.Sino IsNot Nothing Then
                        EjecutarNodo(nd.Sino, ctx)
                    End If
                Case Else
                    EjecutarSentencia(nd.Toks, ctx)
            End Select
        End Sub

        Private Function NuevoComando(sql As String, ctx As Contexto) As SqliteCommand
            ' a variable that was never declared or passed
            For Each t In Traductor.Tokenizar(sql)
                If t.Clase = ClaseTok.Variable AndAlso Not ctx.Vars.ContainsKey(t.Texto) Then
                    Throw New ErrorSql(137, "Must declare the scalar variable """ & t.Texto & """.")
                End If
            Next
            Dim cmd As New SqliteCommand(sql, cnn)
            For Each kv In ctx.Vars
                If sql.IndexOf(kv.Key, StringComparison.OrdinalIgnoreCase) >= 0 Then
                    cmd.Parameters.AddWithValue(kv.Key, AValorSqlite(kv.Value))
                End If
            Next
            Return cmd
        End Function

        Private Shared Function AValorSqlite(v As Object) As Object
            If v Is Nothing Then Return DBNull.Value
            If TypeOf v Is Decimal Then Return CDbl(CDec(v))
            If TypeOf v Is DateTime Then Return Tipos.TextoFecha(CDate(v))
            If TypeOf v Is Boolean Then Return If(CBool(v), 1L, 0L)
            Return v
        End Function

        Private Function Escalar(sql As String, ctx As Contexto) As Object
            Using cmd As SqliteCommand = NuevoComando(sql, ctx)
                Dim v As Object = cmd.ExecuteScalar()
                Return If(v, DBNull.Value)
            End Using
        End Function

        Private Sub Hecho(ctx As Contexto, intComando As Integer, filas As Long)
            ctx.R.Done(If(ctx.EnProc, &HFF, &HFD), If(ctx.SinCuenta, 0, &H10) Or If(ctx.EnProc, 0, 1), intComando, filas)
        End Sub

        Private Sub EjecutarSentencia(t As List(Of Tok), ctx As Contexto)
            If t.Count = 0 Then Return
            Dim p0 As String = t(0).Pal
            Dim p1 As String = If(t.Count > 1, t(1).Pal, "")
            Select Case p0
                Case "SELECT"
                    ' SELECT @v = expr, ... [FROM ...]: assignment
                    If t.Count > 2 AndAlso t(1).Clase = ClaseTok.Variable AndAlso t(2).Texto = "=" Then
                        AsignarSelect(t, ctx)
                        Return
                    End If
                    Consulta(Traductor.Unir(RW(ctx, t)), ctx, t)
                Case "INSERT", "UPDATE", "DELETE"
                    Dim rt As List(Of Tok) = RW(ctx, t)
                    If p0 = "INSERT" Then ListaInsert(rt)
                    Dim sql As String = Traductor.Unir(rt)
                    Using cmd As SqliteCommand = NuevoComando(sql, ctx)
                        Dim n As Integer = cmd.ExecuteNonQuery()
                        Hecho(ctx, If(p0 = "INSERT", &HC3, If(p0 = "UPDATE", &HC5, &HC4)), n)
                    End Using
                Case "TRUNCATE"
                    Dim resto As List(Of Tok) = t.Skip(2).ToList()
                    Dim sql As String = "DELETE FROM " & Traductor.Unir(Traductor.Reescribir(resto))
                    Using cmd As SqliteCommand = NuevoComando(sql, ctx)
                        cmd.ExecuteNonQuery()
                    End Using
                    ' TRUNCATE starts the IDENTITY again
                    Using cmd As New SqliteCommand("DELETE FROM sqlite_sequence WHERE name = @n COLLATE NOCASE", cnn)
                        cmd.Parameters.AddWithValue("@n", NombreObjeto(resto, 0))
                        Try
                            cmd.ExecuteNonQuery()
                        Catch ex As SqliteException
                        End Try
                    End Using
                Case "CREATE"
                    Crear(t, ctx)
                Case "ALTER"
                    If p1 = "TABLE" Then
                        AlterarTabla(t, ctx)
                    ElseIf p1 = "PROC" OrElse p1 = "PROCEDURE" OrElse p1 = "VIEW" Then
                        ' ALTER PROCEDURE/VIEW: drop and create again
                        Dim nombre As String = NombreObjeto(t, 2)
                        Ejecutar(If(p1 = "VIEW", "DROP VIEW IF EXISTS [" & nombre & "]", "DELETE FROM __proc WHERE nombre = '" & nombre.Replace("'", "''") & "'"), ctx)
                        Dim nt As New List(Of Tok)(t)
                        nt(0) = New Tok("CREATE", ClaseTok.Palabra)
                        Crear(nt, ctx)
                    End If
                Case "DROP"
                    Borrar(t, ctx)
                Case "EXEC", "EXECUTE"
                    Exec(t, ctx)
                Case "DECLARE"
                    Declarar(t, ctx)
                Case "SET"
                    If t.Count < 2 Then Return
                    If t(1).Clase = ClaseTok.Variable AndAlso t.Count > 2 Then
                        Dim expr As List(Of Tok) = t.Skip(3).ToList()
                        Dim v As Object = Escalar("SELECT " & Traductor.Unir(RW(ctx, expr)), ctx)
                        ctx.Vars(t(1).Texto) = v
                    End If
                    If t(1).Pal = "NOCOUNT" AndAlso t.Count > 2 Then
                        ctx.SinCuenta = (t(2).Pal = "ON")
                        ' kept for the session's next batches, but not past the end of a procedure
                        If ctx.Profundidad = 0 Then bolSinCuenta = ctx.SinCuenta
                    End If
                    ' FMTONLY / TEXTSIZE / ANSI_* / DATEFORMAT ...: accepted, no effect
                Case "RETURN"
                    If t.Count > 1 AndAlso ctx.EnProc Then
                        Dim v As Object = Escalar("SELECT " & Traductor.Unir(Traductor.Reescribir(t.Skip(1).ToList())), ctx)
                        ctx.Vars("@RETURN_VALUE") = v
                    End If
                    ctx.Retornar = True
                Case "RAISERROR"
                    ' The severity, state and format arguments are not read, and the throw ends
                    ' the batch as error 50000 at severity 16. SQL Server fills %s/%d from the
                    ' arguments, sends severity 10 or lower as an informational message, and at
                    ' severity 16 goes on with the batch.
                    Dim msg As String = If(t.Count > 2 AndAlso t(2).Clase = ClaseTok.Cadena, t(2).Texto.Substring(1, t(2).Texto.Length - 2).Replace("''", "'"), "error")
                    Throw New ErrorSql(50000, msg)
                Case "PRINT", "BEGIN", "COMMIT", "ROLLBACK", "USE", "GRANT", "SAVE", "DBCC"
                    ' transactions are not kept; these have no effect here
                Case Else
                    Throw New ErrorSql(102, "Incorrect syntax near '" & t(0).Texto & "'.")
            End Select
        End Sub

        ''' <summary>INSERT INTO t VALUES/SELECT without a column list skips an IDENTITY column, as SQL Server does.</summary>
        Private Sub ListaInsert(rt As List(Of Tok))
            If rt.Count < 4 OrElse rt(1).Pal <> "INTO" Then Return
            Dim tabla As String = NombreObjeto(rt, 2)
            Dim j As Integer = SaltarNombre(rt, 2)
            If j >= rt.Count OrElse rt(j).Texto = "(" Then Return
            Dim sql As String
            Using cmd As New SqliteCommand("SELECT sql FROM sqlite_master WHERE type = 'table' AND name = @n COLLATE NOCASE", cnn)
                cmd.Parameters.AddWithValue("@n", tabla)
                sql = TryCast(cmd.ExecuteScalar(), String)
            End Using
            If sql Is Nothing OrElse sql.IndexOf("AUTOINCREMENT", StringComparison.OrdinalIgnoreCase) < 0 Then Return
            Dim cols As New List(Of String)
            Using cmd As New SqliteCommand("SELECT name, pk, type FROM pragma_table_info(@n)", cnn)
                cmd.Parameters.AddWithValue("@n", tabla)
                Using rd As SqliteDataReader = cmd.ExecuteReader()
                    While rd.Read()
                        If Not (rd.GetInt64(1) = 1 AndAlso rd.GetString(2).ToUpperInvariant() = "INTEGER") Then cols.Add("[" & rd.GetString(0) & "]")
                    End While
                End Using
            End Using
            rt.Insert(j, New Tok("(" & String.Join(", ", cols) & ")", ClaseTok.Palabra))
        End Sub

        Private Shared ReadOnly FuncionesCadena As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
            "SUBSTRING", "LEFT", "RIGHT", "LTRIM", "RTRIM", "UPPER", "LOWER", "REPLACE", "STR", "SPACE", "REPLICATE", "DATENAME", "CHAR", "NCHAR"}

        ''' <summary>Rewrites a statement; "+" between strings becomes "||" first.</summary>
        Private Function RW(ctx As Contexto, t As List(Of Tok)) As List(Of Tok)
            If t.Any(Function(x) x.Texto = "+") Then t = Concatenar(t, ctx)
            Return Traductor.Reescribir(t)
        End Function

        Private Function Concatenar(t As List(Of Tok), ctx As Contexto) As List(Of Tok)
            Dim cols As Dictionary(Of String, String) = ColumnasDe(Tipado.Fuentes(t))
            Dim EsCadenaCol = Function(nombre As String) As Boolean
                                  Dim d As String = Nothing
                                  If Not cols.TryGetValue(nombre, d) Then Return False
                                  Dim c As Columna = Tipos.DesdeDeclarado(d)
                                  Return c IsNot Nothing AndAlso c.Tipo = TipoCol.Cadena
                              End Function
            Dim r As New List(Of Tok)(t)
            For i As Integer = 1 To r.Count - 2
                If r(i).Texto <> "+" OrElse r(i).Clase <> ClaseTok.Simbolo Then Continue For
                Dim cadena As Boolean = False
                Dim izq As Tok = r(i - 1)
                Dim der As Tok = r(i + 1)
                For Each x In {izq, der}
                    If x.Clase = ClaseTok.Cadena Then cadena = True
                    If x.Clase = ClaseTok.Palabra AndAlso EsCadenaCol(x.Nombre) Then cadena = True
                    If x.Clase = ClaseTok.Variable Then
                        Dim v As Object = Nothing
                        If ctx.Vars.TryGetValue(x.Texto, v) AndAlso TypeOf v Is String Then cadena = True
                    End If
                Next
                If der.Clase = ClaseTok.Palabra AndAlso i + 2 < r.Count AndAlso r(i + 2).Texto = "(" AndAlso FuncionesCadena.Contains(der.Nombre) Then cadena = True
                If izq.Texto = ")" Then
                    ' function whose call ends here
                    Dim prof As Integer = 0
                    For k As Integer = i - 1 To 0 Step -1
                        If r(k).Texto = ")" Then prof += 1
                        If r(k).Texto = "(" Then
                            prof -= 1
                            If prof = 0 Then
                                If k > 0 AndAlso FuncionesCadena.Contains(r(k - 1).Nombre) Then cadena = True
                                If k > 0 AndAlso r(k - 1).Pal = "CONVERT" AndAlso k + 1 < r.Count AndAlso r(k + 1).Pal.Contains("CHAR") Then cadena = True
                                If k > 0 AndAlso r(k - 1).Pal = "CAST" AndAlso r(i - 2).Pal.Contains("CHAR") Then cadena = True
                                If k > 0 AndAlso r(k - 1).Pal = "CAST" AndAlso i >= 5 AndAlso r(i - 2).Texto = ")" AndAlso r(i - 5).Pal.Contains("CHAR") Then cadena = True
                                Exit For
                            End If
                        End If
                    Next
                End If
                If cadena Then r(i) = New Tok("||", ClaseTok.Simbolo)
            Next
            Return r
        End Function

        Private Sub Ejecutar(sql As String, ctx As Contexto)
            Using cmd As SqliteCommand = NuevoComando(sql, ctx)
                cmd.ExecuteNonQuery()
            End Using
        End Sub

        Private Sub AsignarSelect(t As List(Of Tok), ctx As Contexto)
            ' SELECT @a = e1, @b = e2 FROM ... -> SELECT e1, e2 FROM ...
            Dim nombres As New List(Of String)
            Dim nt As New List(Of Tok) From {t(0)}
            Dim prof As Integer = 0
            Dim i As Integer = 1
            Dim enLista As Boolean = True
            While i < t.Count
                Dim k As Tok = t(i)
                If k.Texto = "(" Then prof += 1
                If k.Texto = ")" Then prof -= 1
                If enLista AndAlso prof = 0 AndAlso k.Clase = ClaseTok.Variable AndAlso i + 1 < t.Count AndAlso t(i + 1).Texto = "=" AndAlso
                   (t(i - 1).Pal = "SELECT" OrElse t(i - 1).Texto = ",") Then
                    nombres.Add(k.Texto)
                    i += 2
                    Continue While
                End If
                If prof = 0 AndAlso k.Pal = "FROM" Then enLista = False
                nt.Add(k)
                i += 1
            End While
            Using cmd As SqliteCommand = NuevoComando(Traductor.Unir(RW(ctx, nt)), ctx)
                Using rd As SqliteDataReader = cmd.ExecuteReader()
                    While rd.Read()
                        For k As Integer = 0 To nombres.Count - 1
                            ctx.Vars(nombres(k)) = rd.GetValue(k)
                        Next
                    End While
                End Using
            End Using
        End Sub

        Private Sub Declarar(t As List(Of Tok), ctx As Contexto)
            ' DECLARE @a int [= expr], @b varchar(10)
            Dim i As Integer = 1
            While i < t.Count
                If t(i).Clase = ClaseTok.Variable Then
                    Dim nombre As String = t(i).Texto
                    ctx.Vars(nombre) = DBNull.Value
                    i += 1
                    If i < t.Count AndAlso t(i).Pal = "AS" Then i += 1
                    Dim coll As String = ""
                    ' The declared type is read past but not kept, so a variable holds whatever
                    ' type its expression yields. SQL Server converts each assignment to the
                    ' declared type: DECLARE @a int = 2.7 gives 2 there and 2.7 here.
                    If i < t.Count Then Traductor.LeerTipo(t, i, coll)
                    If i < t.Count AndAlso t(i).Texto = "=" Then
                        Dim ini As Integer = i + 1
                        Dim prof As Integer = 0
                        i += 1
                        While i < t.Count AndAlso Not (prof = 0 AndAlso t(i).Texto = ",")
                            If t(i).Texto = "(" Then prof += 1
                            If t(i).Texto = ")" Then prof -= 1
                            i += 1
                        End While
                        ctx.Vars(nombre) = Escalar("SELECT " & Traductor.Unir(Traductor.Reescribir(t.GetRange(ini, i - ini))), ctx)
                    End If
                Else
                    i += 1
                End If
            End While
        End Sub

        ''' <summary>Runs a query and writes its rows with column types from the declared types.</summary>
        ''' <summary>Declared types of the columns of the tables and views named (computed view columns from __tipos).</summary>
        Private Function ColumnasDe(fuentes As List(Of String)) As Dictionary(Of String, String)
            Dim r As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each f In fuentes
                Using cmd As New SqliteCommand("SELECT name, type FROM pragma_table_info(@n)", cnn)
                    cmd.Parameters.AddWithValue("@n", f)
                    Using rd As SqliteDataReader = cmd.ExecuteReader()
                        While rd.Read()
                            Dim d As String = If(rd.IsDBNull(1), "", rd.GetString(1))
                            If d <> "" AndAlso Not r.ContainsKey(rd.GetString(0)) Then r(rd.GetString(0)) = d
                        End While
                    End Using
                End Using
                Using cmd As New SqliteCommand("SELECT columna, decl FROM __tipos WHERE vista = @n", cnn)
                    cmd.Parameters.AddWithValue("@n", f)
                    Using rd As SqliteDataReader = cmd.ExecuteReader()
                        While rd.Read()
                            If Not r.ContainsKey(rd.GetString(0)) Then r(rd.GetString(0)) = rd.GetString(1)
                        End While
                    End Using
                End Using
            Next
            Return r
        End Function

        Private Sub Consulta(sql As String, ctx As Contexto, Optional original As List(Of Tok) = Nothing)
            Using cmd As SqliteCommand = NuevoComando(sql, ctx)
                Using rd As SqliteDataReader = cmd.ExecuteReader()
                    If rd.FieldCount = 0 Then
                        Hecho(ctx, &HC1, 0)
                        Return
                    End If
                    Dim n As Integer = rd.FieldCount
                    Dim decl(n - 1) As String
                    Dim filas As New List(Of Object())
                    Dim primera As Boolean = True
                    While rd.Read()
                        If primera Then
                            For k As Integer = 0 To n - 1
                                decl(k) = rd.GetDataTypeName(k)
                            Next
                            primera = False
                        End If
                        Dim v(n - 1) As Object
                        rd.GetValues(v)
                        filas.Add(v)
                    End While
                    If primera Then
                        For k As Integer = 0 To n - 1
                            Try
                                decl(k) = rd.GetDataTypeName(k)
                            Catch
                                decl(k) = ""
                            End Try
                        Next
                    End If
                    Dim cols As New List(Of Columna)
                    Dim lista As List(Of KeyValuePair(Of String, List(Of Tok))) = Nothing
                    Dim conocidas As Dictionary(Of String, String) = Nothing
                    For k As Integer = 0 To n - 1
                        ' INTEGER, REAL, TEXT, BLOB: SQLite's name for the value's type when a column has no
                        ' declared type (an IDENTITY column is declared INTEGER and is found below)
                        Dim sinDeclarar As Boolean = decl(k) = "" OrElse decl(k) = "INTEGER" OrElse decl(k) = "REAL" OrElse decl(k) = "TEXT" OrElse decl(k) = "BLOB"
                        Dim c As Columna = If(sinDeclarar, Nothing, Tipos.DesdeDeclarado(decl(k)))
                        If c Is Nothing AndAlso original IsNot Nothing Then
                            ' computed column: type from the select list and the sources
                            If conocidas Is Nothing Then
                                Dim desde As Integer
                                conocidas = ColumnasDe(Tipado.Fuentes(original))
                                lista = Tipado.ListaSelect(original, desde)
                            End If
                            Dim d As String = ""
                            If lista IsNot Nothing AndAlso lista.Count = n Then d = Tipado.Tipar(lista(k).Value, conocidas)
                            If d = "" Then conocidas.TryGetValue(rd.GetName(k), d)
                            c = Tipos.DesdeDeclarado(d)
                        End If
                        If c Is Nothing AndAlso decl(k) = "INTEGER" AndAlso filas.Count = 0 Then c = New Columna With {.Tipo = TipoCol.Entero}
                        If c Is Nothing Then c = Inferir(filas, k)
                        c.Nombre = rd.GetName(k)
                        ' an expression without alias has no name in SQL Server
                        If c.Nombre.IndexOfAny(" ()*+-/',|".ToCharArray()) >= 0 OrElse (c.Nombre <> "" AndAlso Char.IsDigit(c.Nombre(0))) Then c.Nombre = ""
                        cols.Add(c)
                    Next
                    ' a value longer than the worked-out length: send the column as (max)
                    For k As Integer = 0 To n - 1
                        If cols(k).Tipo = TipoCol.Cadena AndAlso cols(k).Largo > 0 Then
                            For Each f In filas
                                If Not (TypeOf f(k) Is DBNull) AndAlso Tipos.ATexto(f(k)).Length > cols(k).Largo Then
                                    cols(k).Largo = 0
                                    Exit For
                                End If
                            Next
                        End If
                    Next
                    Dim marca As Long = ctx.R.Marca()
                    Try
                        ctx.R.Columnas(cols)
                        For Each f In filas
                            ctx.R.Fila(cols, f)
                        Next
                    Catch
                        ctx.R.Volver(marca)
                        Throw
                    End Try
                    Hecho(ctx, &HC1, filas.Count)
                End Using
            End Using
        End Sub

        ''' <summary>Type of a computed column from its values: REAL -> decimal, INTEGER -> int, else text.</summary>
        Private Shared ReadOnly FechasGuardadas As String() = {"yyyy-MM-dd HH:mm:ss.fff", "yyyyMMdd", "yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss", "yyyyMMdd HH:mm:ss"}

        Private Shared Function Inferir(filas As List(Of Object()), k As Integer) As Columna
            Dim hayReal As Boolean = False, hayEntero As Boolean = False, hayTexto As Boolean = False, hayBlob As Boolean = False
            Dim grande As Boolean = False
            For Each f In filas
                Dim v As Object = f(k)
                If TypeOf v Is Double Then
                    hayReal = True
                ElseIf TypeOf v Is Long Then
                    hayEntero = True
                    If CLng(v) > Integer.MaxValue OrElse CLng(v) < Integer.MinValue Then grande = True
                ElseIf TypeOf v Is String Then
                    hayTexto = True
                ElseIf TypeOf v Is Byte() Then
                    hayBlob = True
                End If
            Next
            If hayTexto AndAlso Not hayReal AndAlso Not hayEntero AndAlso Not hayBlob Then
                ' MIN/MAX of a datetime column and the like: text that is a stored date
                Dim fechas As Boolean = True
                For Each f In filas
                    Dim s As String = TryCast(f(k), String)
                    Dim d As DateTime
                    If s IsNot Nothing AndAlso Not DateTime.TryParseExact(s, FechasGuardadas, CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then
                        fechas = False
                        Exit For
                    End If
                Next
                If fechas Then Return New Columna With {.Tipo = TipoCol.Fecha}
            End If
            If hayTexto OrElse (Not hayReal AndAlso Not hayEntero AndAlso Not hayBlob) Then Return New Columna With {.Tipo = TipoCol.Cadena, .Largo = 0}
            If hayBlob Then Return New Columna With {.Tipo = TipoCol.Binario}
            If hayReal Then Return New Columna With {.Tipo = TipoCol.Decimal, .Precision = 38, .Escala = 6}
            Return New Columna With {.Tipo = If(grande, TipoCol.EnteroLargo, TipoCol.Entero)}
        End Function

        Friend Shared Function NombreObjeto(t As List(Of Tok), i As Integer) As String
            ' [db.][dbo.]name
            Dim nombre As String = t(i).Nombre
            While i + 2 < t.Count AndAlso t(i + 1).Texto = "."
                i += 2
                nombre = t(i).Nombre
            End While
            Return nombre
        End Function

        Private Function SaltarNombre(t As List(Of Tok), i As Integer) As Integer
            i += 1
            While i + 1 < t.Count AndAlso t(i).Texto = "."
                i += 2
            End While
            Return i
        End Function

        Private Function Existe(nombre As String, Optional tipo As String = Nothing) As Boolean
            Using cmd As New SqliteCommand("SELECT count(*) FROM sqlite_master WHERE name = @n COLLATE NOCASE" & If(tipo Is Nothing, "", " AND type = '" & tipo & "'"), cnn)
                cmd.Parameters.AddWithValue("@n", nombre)
                Return CLng(cmd.ExecuteScalar()) > 0
            End Using
        End Function

        Private Sub Crear(t As List(Of Tok), ctx As Contexto)
            Dim i As Integer = 1
            If t(i).Pal = "OR" Then i += 2
            Dim que As String = t(i).Pal
            If que = "UNIQUE" OrElse que = "CLUSTERED" OrElse que = "NONCLUSTERED" Then
                ' CREATE [UNIQUE] [NON]CLUSTERED INDEX
                Dim unico As Boolean = False
                While t(i).Pal <> "INDEX"
                    If t(i).Pal = "UNIQUE" Then unico = True
                    i += 1
                End While
                CrearIndice(t, i, unico, ctx)
                Return
            End If
            Select Case que
                Case "TABLE"
                    CrearTabla(t, i + 1, ctx)
                Case "INDEX"
                    CrearIndice(t, i, False, ctx)
                Case "VIEW"
                    Dim nombre As String = NombreObjeto(t, i + 1)
                    Dim j As Integer = SaltarNombre(t, i + 1)
                    ' optional column list, WITH SCHEMABINDING, AS
                    Dim cols As String = ""
                    If t(j).Texto = "(" Then
                        Dim c As Integer = Traductor.Cierre(t, j)
                        cols = " " & Traductor.Unir(t.GetRange(j, c - j + 1))
                        j = c + 1
                    End If
                    While t(j).Pal <> "AS"
                        j += 1
                    End While
                    If Existe(nombre) Then Throw New ErrorSql(2714, "There is already an object named '" & nombre & "' in the database.")
                    Dim cuerpo As List(Of Tok) = RW(ctx, t.Skip(j + 1).ToList())
                    Ejecutar("CREATE VIEW [" & nombre & "]" & cols & " AS " & Traductor.Unir(cuerpo), ctx)
                    ' check now that it can run, as SQL Server checks the names at CREATE
                    Try
                        Ejecutar("SELECT * FROM [" & nombre & "] LIMIT 0", ctx)
                    Catch ex As SqliteException
                        Ejecutar("DROP VIEW [" & nombre & "]", ctx)
                        Throw
                    End Try
                    ' types of its computed columns
                    Dim original As List(Of Tok) = t.Skip(j + 1).ToList()
                    Dim desde As Integer
                    Dim lista = Tipado.ListaSelect(original, desde)
                    Using cmd As New SqliteCommand("DELETE FROM __tipos WHERE vista = @v", cnn)
                        cmd.Parameters.AddWithValue("@v", nombre)
                        cmd.ExecuteNonQuery()
                    End Using
                    If lista IsNot Nothing Then
                        Dim conocidas As Dictionary(Of String, String) = ColumnasDe(Tipado.Fuentes(original))
                        For Each it In lista
                            Dim d As String = Tipado.Tipar(it.Value, conocidas)
                            If d = "" OrElse it.Key = "" Then Continue For
                            Using cmd As New SqliteCommand("INSERT OR REPLACE INTO __tipos VALUES (@v, @c, @d)", cnn)
                                cmd.Parameters.AddWithValue("@v", nombre)
                                cmd.Parameters.AddWithValue("@c", it.Key)
                                cmd.Parameters.AddWithValue("@d", d)
                                cmd.ExecuteNonQuery()
                            End Using
                        Next
                    End If
                Case "PROC", "PROCEDURE"
                    Dim nombre As String = NombreObjeto(t, i + 1)
                    Dim j As Integer = SaltarNombre(t, i + 1)
                    Dim ini As Integer = j
                    Dim prof As Integer = 0
                    While j < t.Count AndAlso Not (prof = 0 AndAlso t(j).Pal = "AS")
                        If t(j).Texto = "(" Then prof += 1
                        If t(j).Texto = ")" Then prof -= 1
                        j += 1
                    End While
                    Dim pars As String = Traductor.Unir(t.GetRange(ini, j - ini))
                    Dim cuerpo As String = Traductor.Unir(t.Skip(j + 1))
                    Using cmd As New SqliteCommand("SELECT count(*) FROM __proc WHERE nombre = @n", cnn)
                        cmd.Parameters.AddWithValue("@n", nombre)
                        If CLng(cmd.ExecuteScalar()) > 0 Then Throw New ErrorSql(2714, "There is already an object named '" & nombre & "' in the database.")
                    End Using
                    Using cmd As New SqliteCommand("INSERT INTO __proc VALUES (@n, @p, @c)", cnn)
                        cmd.Parameters.AddWithValue("@n", nombre)
                        cmd.Parameters.AddWithValue("@p", pars)
                        cmd.Parameters.AddWithValue("@c", cuerpo)
                        cmd.ExecuteNonQuery()
                    End Using
                Case "DATABASE", "SCHEMA", "USER", "LOGIN", "ROLE", "TYPE", "STATISTICS", "SYNONYM", "DEFAULT", "RULE", "FUNCTION", "TRIGGER"
                    ' not kept by this stand-in
                Case Else
                    Throw New ErrorSql(102, "Incorrect syntax near '" & t(i).Texto & "'.")
            End Select
        End Sub

        Private Sub CrearIndice(t As List(Of Tok), i As Integer, unico As Boolean, ctx As Contexto)
            ' INDEX name ON table (cols) [WITH (...)] [ON [PRIMARY]]
            Dim nombre As String = t(i + 1).Nombre
            Dim j As Integer = i + 2
            While t(j).Pal <> "ON"
                j += 1
            End While
            Dim tabla As String = NombreObjeto(t, j + 1)
            Dim k As Integer = SaltarNombre(t, j + 1)
            Dim c As Integer = Traductor.Cierre(t, k)
            Dim cols As String = Traductor.Unir(t.GetRange(k, c - k + 1))
            Ejecutar("CREATE " & If(unico, "UNIQUE ", "") & "INDEX [" & nombre & "] ON [" & tabla & "] " & cols, ctx)
        End Sub

        ''' <summary>Splits "(a, b(1,2), c)" contents at top-level commas.</summary>
        Friend Shared Function PartirComas(t As List(Of Tok)) As List(Of List(Of Tok))
            Dim r As New List(Of List(Of Tok))
            Dim cur As New List(Of Tok)
            Dim prof As Integer = 0
            For Each k In t
                If k.Texto = "(" Then prof += 1
                If k.Texto = ")" Then prof -= 1
                If prof = 0 AndAlso k.Texto = "," Then
                    r.Add(cur)
                    cur = New List(Of Tok)
                Else
                    cur.Add(k)
                End If
            Next
            If cur.Count > 0 Then r.Add(cur)
            Return r
        End Function

        ''' <summary>Quita CLUSTERED, NONCLUSTERED, ON [PRIMARY], WITH (...) options, ROWGUIDCOL, NOT FOR REPLICATION.</summary>
        Private Shared Function Limpiar(t As List(Of Tok)) As List(Of Tok)
            Dim r As New List(Of Tok)
            Dim i As Integer = 0
            While i < t.Count
                Dim p As String = t(i).Pal
                If p = "CLUSTERED" OrElse p = "NONCLUSTERED" OrElse p = "ROWGUIDCOL" Then
                    i += 1
                    Continue While
                End If
                If p = "NOT" AndAlso i + 2 < t.Count AndAlso t(i + 1).Pal = "FOR" AndAlso t(i + 2).Pal = "REPLICATION" Then
                    i += 3
                    Continue While
                End If
                If p = "WITH" AndAlso i + 1 < t.Count AndAlso t(i + 1).Texto = "(" Then
                    i = Traductor.Cierre(t, i + 1) + 1
                    Continue While
                End If
                If (p = "ON" OrElse p = "TEXTIMAGE_ON") AndAlso i + 1 < t.Count AndAlso t(i + 1).Pal = "PRIMARY" Then
                    i += 2
                    Continue While
                End If
                If p = "ASC" OrElse p = "DESC" Then
                    i += 1
                    Continue While
                End If
                r.Add(t(i))
                i += 1
            End While
            Return r
        End Function

        ''' <summary>Column definition -> SQLite; returns "" when the column is IDENTITY (handled by caller).</summary>
        Private Function DefColumna(d As List(Of Tok), ByRef esIdentidad As Boolean, hayIdentidad As Boolean) As String
            Dim nombre As Tok = d(0)
            Dim i As Integer = 1
            Dim coll As String = ""
            Dim tipo As String = "VARCHAR_MAX"
            If i < d.Count AndAlso d(i).Clase = ClaseTok.Palabra AndAlso d(i).Pal <> "AS" Then
                tipo = Traductor.LeerTipo(d, i, coll)
            End If
            Dim resto As New List(Of Tok)
            esIdentidad = False
            Dim tieneColl As Boolean = False
            While i < d.Count
                Dim p As String = d(i).Pal
                If p = "IDENTITY" Then
                    esIdentidad = True
                    i += 1
                    ' The seed and increment are skipped, and the column becomes an SQLite
                    ' AUTOINCREMENT key. IDENTITY(100, 5) therefore numbers rows 1, 2, 3 here,
                    ' where SQL Server gives 100, 105, 110.
                    If i < d.Count AndAlso d(i).Texto = "(" Then i = Traductor.Cierre(d, i) + 1
                    Continue While
                End If
                If p = "COLLATE" Then
                    tieneColl = True
                    resto.Add(d(i))
                    resto.Add(New Tok(If(coll = "", "SQLSRV", coll), ClaseTok.Palabra))
                    i += 2
                    Continue While
                End If
                If p = "DEFAULT" AndAlso i + 1 < d.Count Then
                    resto.Add(d(i))
                    Dim ini As Integer = i + 1
                    Dim fin As Integer = If(d(ini).Texto = "(", Traductor.Cierre(d, ini), ini)
                    Dim expr As List(Of Tok) = Traductor.Reescribir(d.GetRange(ini, fin - ini + 1))
                    resto.Add(New Tok("(", ClaseTok.Simbolo))
                    resto.AddRange(expr)
                    resto.Add(New Tok(")", ClaseTok.Simbolo))
                    i = fin + 1
                    Continue While
                End If
                If p = "CONSTRAINT" Then
                    i += 2
                    Continue While
                End If
                resto.Add(d(i))
                i += 1
            End While
            If esIdentidad Then
                Return nombre.Texto & " INTEGER PRIMARY KEY AUTOINCREMENT"
            End If
            Dim sresto As String = Traductor.Unir(resto)
            If hayIdentidad Then
                sresto = System.Text.RegularExpressions.Regex.Replace(sresto, "\bPRIMARY\s+KEY\b", "UNIQUE", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            End If
            ' char(n)/varchar(n): a longer value is refused as SQL Server does (trailing blanks aside)
            Dim largo As String = ""
            Dim pt As String() = tipo.Split("_"c)
            Dim n As Integer
            If pt.Length = 2 AndAlso pt(0).EndsWith("CHAR") AndAlso Integer.TryParse(pt(1), n) Then
                largo = " CONSTRAINT [largo_" & nombre.Nombre & "] CHECK (length(rtrim(" & nombre.Texto & ")) <= " & n & ")"
            ElseIf tipo.StartsWith("REAL_DEC_") OrElse tipo = "FLOAT" Then
                ' text that is no number is refused, as SQL Server refuses to convert it
                largo = " CONSTRAINT [numero_" & nombre.Nombre & "] CHECK (typeof(" & nombre.Texto & ") <> 'text')"
            ElseIf tipo = "DATETIME_TEXT" Then
                largo = " CONSTRAINT [fecha_" & nombre.Nombre & "] CHECK (es_fecha(" & nombre.Texto & "))"
            End If
            Return nombre.Texto & " " & tipo & If(coll <> "" AndAlso Not tieneColl, " COLLATE " & coll, "") & If(sresto = "", "", " " & sresto) & largo
        End Function

        Private Sub CrearTabla(t As List(Of Tok), i As Integer, ctx As Contexto)
            Dim nombre As String = NombreObjeto(t, i)
            Dim j As Integer = SaltarNombre(t, i)
            ' A #name table is created as an ordinary table named tmp_name in the catalog, shared
            ' with other connections and kept after the connection closes. SQL Server keeps a #
            ' table per session and drops it when the session ends.
            If nombre.StartsWith("#") Then nombre = "tmp_" & nombre.TrimStart("#"c)
            If Existe(nombre) Then Throw New ErrorSql(2714, "There is already an object named '" & nombre & "' in the database.")
            Dim c As Integer = Traductor.Cierre(t, j)
            Dim defs As List(Of List(Of Tok)) = PartirComas(Limpiar(t.GetRange(j + 1, c - j - 1)))
            Dim identidad As String = ""
            For Each d In defs
                If d.Any(Function(k) k.Pal = "IDENTITY") Then identidad = d(0).Nombre
            Next
            Dim partes As New List(Of String)
            For Each d In defs
                If d.Count = 0 Then Continue For
                Dim p As String = d(0).Pal
                If p = "CONSTRAINT" OrElse p = "PRIMARY" OrElse p = "UNIQUE" OrElse p = "FOREIGN" OrElse p = "CHECK" OrElse p = "INDEX" Then
                    Dim k As Integer = 0
                    If p = "CONSTRAINT" Then k = 2
                    If k >= d.Count Then Continue For
                    Dim q As String = d(k).Pal
                    If q = "PRIMARY" OrElse q = "UNIQUE" Then
                        Dim ab As Integer = d.FindIndex(Function(x) x.Texto = "(")
                        Dim cols As List(Of Tok) = d.GetRange(ab, Traductor.Cierre(d, ab) - ab + 1)
                        Dim nomCols As List(Of String) = cols.Where(Function(x) x.Clase = ClaseTok.Palabra).Select(Function(x) x.Nombre).ToList()
                        If identidad <> "" AndAlso nomCols.Count = 1 AndAlso String.Equals(nomCols(0), identidad, StringComparison.OrdinalIgnoreCase) Then Continue For
                        partes.Add(If(q = "PRIMARY" AndAlso identidad = "", "PRIMARY KEY ", "UNIQUE ") & Traductor.Unir(cols))
                    End If
                    ' FOREIGN KEY and CHECK are not kept
                    Continue For
                End If
                Dim esId As Boolean
                partes.Add(DefColumna(d, esId, identidad <> ""))
            Next
            Ejecutar("CREATE TABLE [" & nombre & "] (" & String.Join(", ", partes) & ")", ctx)
        End Sub

        Private Sub AlterarTabla(t As List(Of Tok), ctx As Contexto)
            Dim tabla As String = NombreObjeto(t, 2)
            Dim j As Integer = SaltarNombre(t, 2)
            If Not Existe(tabla, "table") Then Throw New ErrorSql(4902, "Cannot find the object """ & tabla & """ because it does not exist or you do not have permissions.")
            Dim accion As String = t(j).Pal
            Dim resto As List(Of Tok) = Limpiar(t.Skip(j + 1).ToList())
            Select Case accion
                Case "ADD"
                    Dim defs As List(Of List(Of Tok)) = PartirComas(resto)
                    For Each d In defs
                        If d.Count = 0 Then Continue For
                        Dim k As Integer = 0
                        Dim nomRest As String = ""
                        If d(0).Pal = "CONSTRAINT" Then
                            nomRest = d(1).Nombre
                            k = 2
                        End If
                        Select Case d(k).Pal
                            Case "DEFAULT"
                                ' DEFAULT (expr) FOR col
                                Dim fin As Integer = d.FindIndex(Function(x) x.Pal = "FOR")
                                Dim expr As List(Of Tok) = Traductor.Reescribir(d.GetRange(k + 1, fin - k - 1))
                                PonerDefault(tabla, d(fin + 1).Nombre, Traductor.Unir(expr), ctx)
                            Case "PRIMARY", "UNIQUE"
                                Dim ab As Integer = d.FindIndex(Function(x) x.Texto = "(")
                                Dim cols As String = Traductor.Unir(d.GetRange(ab, Traductor.Cierre(d, ab) - ab + 1))
                                If nomRest = "" Then nomRest = "UQ_" & tabla & "_" & Guid.NewGuid().ToString("N").Substring(0, 8)
                                Try
                                    Ejecutar("CREATE UNIQUE INDEX [" & nomRest & "] ON [" & tabla & "] " & cols, ctx)
                                Catch ex As SqliteException When ex.Message.Contains("UNIQUE")
                                    Throw New ErrorSql(1505, "The CREATE UNIQUE INDEX statement terminated because a duplicate key was found for the object name 'dbo." & tabla & "'.")
                                End Try
                            Case "FOREIGN", "CHECK"
                                ' not kept
                            Case Else
                                Dim esId As Boolean
                                Dim def As String = DefColumna(d.Skip(k).ToList(), esId, False)
                                ' An added IDENTITY column becomes a plain INT column, so existing
                                ' rows get NULL and new rows are not numbered. SQL Server fills
                                ' existing rows from the seed and numbers new ones.
                                If esId Then def = d(k).Texto & " INT"
                                Dim col As String = d(k).Nombre
                                Using cmd As New SqliteCommand("SELECT count(*) FROM pragma_table_info(@t) WHERE name = @c COLLATE NOCASE", cnn)
                                    cmd.Parameters.AddWithValue("@t", tabla)
                                    cmd.Parameters.AddWithValue("@c", col)
                                    If CLng(cmd.ExecuteScalar()) > 0 Then Throw New ErrorSql(2705, "Column names in each table must be unique. Column name '" & col & "' in table '" & tabla & "' is specified more than once.")
                                End Using
                                Ejecutar("ALTER TABLE [" & tabla & "] ADD COLUMN " & def, ctx)
                        End Select
                    Next
                Case "DROP"
                    If resto.Count > 0 AndAlso resto(0).Pal = "COLUMN" Then
                        For Each d In PartirComas(resto.Skip(1).ToList())
                            Ejecutar("ALTER TABLE [" & tabla & "] DROP COLUMN " & d(0).Texto, ctx)
                        Next
                    End If
                    ' DROP CONSTRAINT: constraints are not kept
                Case Else
                    ' ALTER COLUMN, NOCHECK, ...: types are not enforced here
            End Select
        End Sub

        ''' <summary>ALTER TABLE ... ADD DEFAULT: edits the stored CREATE TABLE (SQLite's documented way).</summary>
        Private Sub PonerDefault(tabla As String, col As String, expr As String, ctx As Contexto)
            Dim sql As String
            Using cmd As New SqliteCommand("SELECT sql FROM sqlite_master WHERE type = 'table' AND name = @n COLLATE NOCASE", cnn)
                cmd.Parameters.AddWithValue("@n", tabla)
                sql = CStr(cmd.ExecuteScalar())
            End Using
            Dim toks As List(Of Tok) = Traductor.Tokenizar(sql)
            Dim ab As Integer = toks.FindIndex(Function(x) x.Texto = "(")
            Dim c As Integer = Traductor.Cierre(toks, ab)
            Dim defs As List(Of List(Of Tok)) = PartirComas(toks.GetRange(ab + 1, c - ab - 1))
            Dim partes As New List(Of String)
            For Each d In defs
                If d.Count > 0 AndAlso String.Equals(d(0).Nombre, col, StringComparison.OrdinalIgnoreCase) Then
                    Dim k As Integer = d.FindIndex(Function(x) x.Pal = "DEFAULT")
                    If k >= 0 Then
                        Dim fin As Integer = If(d(k + 1).Texto = "(", Traductor.Cierre(d, k + 1), k + 1)
                        d.RemoveRange(k, fin - k + 1)
                    End If
                    partes.Add(Traductor.Unir(d) & " DEFAULT (" & expr & ")")
                Else
                    partes.Add(Traductor.Unir(d))
                End If
            Next
            Dim nuevo As String = "CREATE TABLE [" & tabla & "] (" & String.Join(", ", partes) & ")"
            Dim version As Long
            Using cmd As New SqliteCommand("PRAGMA schema_version", cnn)
                version = CLng(cmd.ExecuteScalar())
            End Using
            Using cmd As New SqliteCommand("PRAGMA writable_schema = ON; UPDATE sqlite_master SET sql = @s WHERE type = 'table' AND name = @n COLLATE NOCASE; PRAGMA schema_version = " & (version + 1) & "; PRAGMA writable_schema = OFF;", cnn)
                cmd.Parameters.AddWithValue("@s", nuevo)
                cmd.Parameters.AddWithValue("@n", tabla)
                cmd.ExecuteNonQuery()
            End Using
        End Sub

        Private Sub Borrar(t As List(Of Tok), ctx As Contexto)
            Dim que As String = t(1).Pal
            Dim i As Integer = 2
            Dim siExiste As Boolean = False
            If t.Count > 3 AndAlso t(2).Pal = "IF" AndAlso t(3).Pal = "EXISTS" Then
                siExiste = True
                i = 4
            End If
            For Each d In PartirComas(t.Skip(i).ToList())
                Dim nombre As String = NombreObjeto(d, 0)
                Select Case que
                    Case "TABLE", "VIEW", "INDEX"
                        ' DROP INDEX name ON table | table.name
                        Dim obj As String = If(que <> "INDEX", nombre, If(d.Count > 2 AndAlso d(1).Texto = ".", d(2).Nombre, d(0).Nombre))
                        Dim tipo As String = que.ToLowerInvariant()
                        If Not Existe(obj, tipo) Then
                            If siExiste Then Continue For
                            Throw New ErrorSql(3701, "Cannot drop the " & tipo & " '" & obj & "', because it does not exist or you do not have permission.")
                        End If
                        Ejecutar("DROP " & que & " [" & obj & "]", ctx)
                    Case "PROC", "PROCEDURE"
                        Using cmd As New SqliteCommand("DELETE FROM __proc WHERE nombre = @n", cnn)
                            cmd.Parameters.AddWithValue("@n", nombre)
                            If cmd.ExecuteNonQuery() = 0 AndAlso Not siExiste Then
                                Throw New ErrorSql(3701, "Cannot drop the procedure '" & nombre & "', because it does not exist or you do not have permission.")
                            End If
                        End Using
                    Case Else
                        ' other objects are not kept
                End Select
            Next
        End Sub

        Private Sub Exec(t As List(Of Tok), ctx As Contexto)
            Dim i As Integer = 1
            Dim varRet As String = Nothing
            If t(i).Clase = ClaseTok.Variable AndAlso i + 1 < t.Count AndAlso t(i + 1).Texto = "=" Then
                varRet = t(i).Texto
                i += 2
            End If
            If t(i).Texto = "(" Then
                ' EXEC ('dynamic sql')
                Dim c As Integer = Traductor.Cierre(t, i)
                Dim sql As String = CStr(Escalar("SELECT " & Traductor.Unir(Traductor.Reescribir(t.GetRange(i + 1, c - i - 1))), ctx))
                ' The dynamic text runs with the caller's own context, so it sees the caller's
                ' variables and its DECLAREs stay after it. SQL Server runs EXEC('...') in its own
                ' scope, where the caller's variables are not visible.
                Dim nodos As List(Of Nodo) = Traductor.Analizar(Traductor.Tokenizar(sql))
                For Each nd In nodos
                    EjecutarNodo(nd, ctx)
                Next
                Return
            End If
            Dim nombre As String = NombreObjeto(t, i)
            Dim j As Integer = SaltarNombre(t, i)
            Dim args As New List(Of KeyValuePair(Of String, Object))
            For Each d In PartirComas(t.Skip(j).ToList())
                If d.Count = 0 Then Continue For
                Dim nomArg As String = ""
                Dim expr As List(Of Tok) = d
                If d.Count > 2 AndAlso d(0).Clase = ClaseTok.Variable AndAlso d(1).Texto = "=" Then
                    nomArg = d(0).Texto
                    expr = d.Skip(2).ToList()
                End If
                If expr.Count > 0 AndAlso (expr.Last().Pal = "OUTPUT" OrElse expr.Last().Pal = "OUT") Then expr = expr.Take(expr.Count - 1).ToList()
                Dim v As Object
                If expr.Count = 1 AndAlso expr(0).Clase = ClaseTok.Palabra AndAlso expr(0).Pal <> "NULL" Then
                    v = expr(0).Nombre
                Else
                    v = Escalar("SELECT " & Traductor.Unir(Traductor.Reescribir(expr)), ctx)
                End If
                args.Add(New KeyValuePair(Of String, Object)(nomArg, v))
            Next
            Dim ret As Object = LlamarProcedimiento(nombre, args, ctx)
            If varRet IsNot Nothing Then ctx.Vars(varRet) = ret
        End Sub

        Private Function LlamarProcedimiento(nombre As String, args As List(Of KeyValuePair(Of String, Object)), ctx As Contexto) As Object
            Dim pars As String = Nothing, cuerpo As String = Nothing
            Using cmd As New SqliteCommand("SELECT parametros, cuerpo FROM __proc WHERE nombre = @n", cnn)
                cmd.Parameters.AddWithValue("@n", nombre)
                Using rd As SqliteDataReader = cmd.ExecuteReader()
                    If rd.Read() Then
                        pars = rd.GetString(0)
                        cuerpo = rd.GetString(1)
                    End If
                End Using
            End Using
            If cuerpo Is Nothing Then
                If nombre.ToLowerInvariant() = "sp_executesql" AndAlso args.Count > 0 Then
                    ' EXEC sp_executesql N'sql' [, N'@p type', @p = value ...]
                    Dim sub2 As New Contexto With {.R = ctx.R, .EnProc = ctx.EnProc, .Profundidad = ctx.Profundidad + 1, .SinCuenta = ctx.SinCuenta}
                    ' Only named arguments from the third on become variables of the dynamic SQL;
                    ' unnamed ones are dropped. SQL Server binds unnamed values in order to the
                    ' parameters listed in the second argument.
                    For k As Integer = 2 To args.Count - 1
                        If args(k).Key <> "" Then sub2.Vars(args(k).Key) = args(k).Value
                    Next
                    For Each nd In Traductor.Analizar(Traductor.Tokenizar(Tipos.ATexto(args(0).Value)))
                        EjecutarNodo(nd, sub2)
                        If sub2.Retornar Then Exit For
                    Next
                    Return 0L
                End If
                Select Case nombre.ToLowerInvariant()
                    Case "sp_password", "sp_addlogin", "sp_adduser", "sp_grantdbaccess", "sp_addrolemember", "sp_executesql", "sp_reset_connection"
                        Return 0L
                End Select
                Throw New ErrorSql(2812, "Could not find stored procedure '" & nombre & "'.")
            End If
            ' declared parameters: @a type [= default] [OUTPUT], ...
            Dim sub_ As New Contexto With {.R = ctx.R, .EnProc = True, .Profundidad = ctx.Profundidad + 1, .SinCuenta = ctx.SinCuenta}
            If sub_.Profundidad > 32 Then Throw New ErrorSql(217, "Maximum stored procedure nesting level exceeded (limit 32).")
            Dim ptoks As List(Of Tok) = Traductor.Tokenizar(pars)
            If ptoks.Count > 0 AndAlso ptoks(0).Texto = "(" Then ptoks = ptoks.GetRange(1, Traductor.Cierre(ptoks, 0) - 1)
            Dim decl As New List(Of String)
            For Each d In PartirComas(ptoks)
                If d.Count = 0 OrElse d(0).Clase <> ClaseTok.Variable Then Continue For
                decl.Add(d(0).Texto)
                ' A parameter with no default and no argument stays NULL here. SQL Server refuses
                ' the call, reporting that the procedure expects a parameter which was not
                ' supplied.
                sub_.Vars(d(0).Texto) = DBNull.Value
                Dim k As Integer = d.FindIndex(Function(x) x.Texto = "=")
                If k > 0 Then
                    Dim ex As List(Of Tok) = d.Skip(k + 1).Where(Function(x) x.Pal <> "OUTPUT" AndAlso x.Pal <> "OUT").ToList()
                    sub_.Vars(d(0).Texto) = Escalar("SELECT " & Traductor.Unir(Traductor.Reescribir(ex)), sub_)
                End If
            Next
            Dim pos As Integer = 0
            For Each a In args
                If a.Key <> "" Then
                    Dim n As String = If(a.Key.StartsWith("@"), a.Key, "@" & a.Key)
                    If Not decl.Contains(n, StringComparer.OrdinalIgnoreCase) Then
                        Throw New ErrorSql(8145, n & " is not a parameter for procedure " & nombre & ".")
                    End If
                    sub_.Vars(n) = a.Value
                Else
                    If pos >= decl.Count Then
                        If decl.Count = 0 Then Throw New ErrorSql(8146, "Procedure " & nombre & " has no parameters and arguments were supplied.")
                        Throw New ErrorSql(8144, "Procedure or function " & nombre & " has too many arguments specified.")
                    End If
                    sub_.Vars(decl(pos)) = a.Value
                    pos += 1
                End If
            Next
            For Each nd In Traductor.Analizar(Traductor.Tokenizar(cuerpo))
                EjecutarNodo(nd, sub_)
                If sub_.Retornar Then Exit For
            Next
            ' Only @RETURN_VALUE leaves the procedure's context, and OUTPUT parameters are never
            ' copied back. After EXEC p @x OUTPUT the caller's @x keeps its old value, where SQL
            ' Server gives it the procedure's final value.
            Dim ret As Object = Nothing
            sub_.Vars.TryGetValue("@RETURN_VALUE", ret)
            Return If(ret, 0L)
        End Function

    End Class

End Namespace
