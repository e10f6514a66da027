' SqlServer: a small stand-in for SQL Server, for this program's tests and tries. It is NOT SQL
' Server. It speaks enough of the TDS protocol (pre-login without encryption, login, SQL batches,
' RPC calls of sp_executesql and of stored procedures, result sets, row counts and errors) for the
' System.Data.SqlClient that Mono ships, and keeps each Initial Catalog as one SQLite file in a
' data folder. A catalog that does not exist yet is created from the T-SQL script
' <sqlFolder>/<prefix>.sql (prefix = catalog name up to its first "_"). The T-SQL is rewritten
' into SQLite only in the forms this program's own SQL and its schema scripts use (Traductor.vb).
'
' Use: SqlServer <port> <dataFolder> <sqlFolder>     (listens on 127.0.0.1:<port>)
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Namespace SqlServer

    Public Module Programa

        Public CarpetaDatos As String
        Public CarpetaSql As String

        Public Function Main(args As String()) As Integer
            If args.Length < 3 Then
                Console.Error.WriteLine("use: SqlServer <port> <dataFolder> <sqlFolder>")
                Return 2
            End If
            Dim intPuerto As Integer = CInt(args(0))
            Encoding.RegisterProvider(CodePagesEncodingProvider.Instance)
            CarpetaDatos = Path.GetFullPath(args(1))
            CarpetaSql = Path.GetFullPath(args(2))
            Directory.CreateDirectory(CarpetaDatos)
            Dim lis As New TcpListener(IPAddress.Loopback, intPuerto)
            lis.Start()
            Console.WriteLine("SqlServer stand-in listening on 127.0.0.1:" & intPuerto & ", data " & CarpetaDatos & ", scripts " & CarpetaSql)
            Do
                Dim cli As TcpClient = lis.AcceptTcpClient()
                Dim hilo As New Thread(Sub() Call New Sesion(cli).Atender())
                hilo.IsBackground = True
                hilo.Start()
            Loop
        End Function

    End Module

    ''' <summary>One client connection: reads TDS messages and answers them.</summary>
    Public Class Sesion

        Private ReadOnly cli As TcpClient
        Private ReadOnly flujo As NetworkStream
        Private intTamPaquete As Integer = 4096
        Private cat As Catalogo

        Public Sub New(c As TcpClient)
            cli = c
            cli.NoDelay = True
            flujo = cli.GetStream()
        End Sub

        Public Sub Atender()
            Try
                Do
                    Dim intTipo As Integer
                    Dim datos As Byte() = LeerMensaje(intTipo)
                    If datos Is Nothing Then Exit Do
                    Select Case intTipo
                        Case &H12 : ResponderPrelogin()
                        Case &H10 : ResponderLogin(datos)
                        Case &H1 : ResponderLote(datos)
                        Case &H3 : ResponderRpc(datos)
                        Case &H6
                            Dim r As New Respuesta()
                            r.Done(&HFD, &H20, 0, 0)
                            Enviar(r)
                        Case &HE
                            ' transaction manager request: transactions are not kept; answer done.
                            Dim r As New Respuesta()
                            r.Done(&HFD, 0, 0, 0)
                            Enviar(r)
                        Case Else
                            Exit Do
                    End Select
                Loop
            Catch ex As IOException
            Catch ex As Exception
                Console.Error.WriteLine("session error: " & ex.ToString())
            Finally
                If cat IsNot Nothing Then cat.Cerrar()
                cli.Close()
            End Try
        End Sub

        Private Function LeerExacto(n As Integer) As Byte()
            Dim buf(n - 1) As Byte
            Dim leido As Integer = 0
            While leido < n
                Dim k As Integer = flujo.Read(buf, leido, n - leido)
                If k <= 0 Then Return Nothing
                leido += k
            End While
            Return buf
        End Function

        ''' <summary>Reads packets up to end of message; returns the joined payload.</summary>
        Private Function LeerMensaje(ByRef intTipo As Integer) As Byte()
            Dim ms As New MemoryStream()
            Do
                Dim cab As Byte() = LeerExacto(8)
                If cab Is Nothing Then Return Nothing
                intTipo = cab(0)
                Dim intLargo As Integer = (CInt(cab(2)) << 8) Or cab(3)
                Dim cuerpo As Byte() = LeerExacto(intLargo - 8)
                If cuerpo Is Nothing Then Return Nothing
                ms.Write(cuerpo, 0, cuerpo.Length)
                If (cab(1) And 1) = 1 Then Exit Do
            Loop
            Return ms.ToArray()
        End Function

        Private Sub Enviar(r As Respuesta)
            Dim datos As Byte() = r.ToArray()
            Dim intMax As Integer = intTamPaquete - 8
            Dim pos As Integer = 0
            Dim intPaq As Integer = 1
            Do
                Dim n As Integer = Math.Min(intMax, datos.Length - pos)
                Dim ultimo As Boolean = (pos + n >= datos.Length)
                Dim paq(n + 7) As Byte
                paq(0) = 4
                paq(1) = If(ultimo, CByte(1), CByte(0))
                paq(2) = CByte((n + 8) >> 8)
                paq(3) = CByte((n + 8) And &HFF)
                paq(4) = 0 : paq(5) = 51
                paq(6) = CByte(intPaq And &HFF)
                paq(7) = 0
                Array.Copy(datos, pos, paq, 8, n)
                flujo.Write(paq, 0, paq.Length)
                pos += n
                intPaq += 1
                If ultimo Then Exit Do
            Loop
            flujo.Flush()
        End Sub

        Private Sub ResponderPrelogin()
            ' VERSION, ENCRYPTION (not supported), INSTOPT, THREADID, MARS, terminator.
            Dim opciones As New List(Of Byte())
            Dim tokens As Byte() = {0, 1, 2, 3, 4}
            opciones.Add(New Byte() {11, 0, 0, 0, 0, 0})
            opciones.Add(New Byte() {2})
            opciones.Add(New Byte() {0})
            opciones.Add(New Byte() {0, 0, 0, 0})
            opciones.Add(New Byte() {0})
            Dim ms As New MemoryStream()
            Dim intOffset As Integer = tokens.Length * 5 + 1
            For i As Integer = 0 To tokens.Length - 1
                ms.WriteByte(tokens(i))
                ms.WriteByte(CByte(intOffset >> 8)) : ms.WriteByte(CByte(intOffset And &HFF))
                ms.WriteByte(0) : ms.WriteByte(CByte(opciones(i).Length))
                intOffset += opciones(i).Length
            Next
            ms.WriteByte(&HFF)
            For Each o In opciones
                ms.Write(o, 0, o.Length)
            Next
            Dim r As New Respuesta()
            r.Crudo(ms.ToArray())
            Enviar(r)
        End Sub

        Private Shared Function LeerCadenaLogin(d As Byte(), intCampo As Integer) As String
            Dim ib As Integer = BitConverter.ToUInt16(d, intCampo)
            Dim cch As Integer = BitConverter.ToUInt16(d, intCampo + 2)
            If cch = 0 Then Return ""
            Return Encoding.Unicode.GetString(d, ib, cch * 2)
        End Function

        ''' <summary>
        ''' This stub reads only the packet size and database name from the login record and never
        ''' checks the user name or password, so any login that names an openable catalog succeeds;
        ''' SQL Server authenticates the login first.
        ''' </summary>
        Private Sub ResponderLogin(d As Byte())
            Dim intPaquete As Integer = BitConverter.ToInt32(d, 8)
            Dim strBase As String = LeerCadenaLogin(d, 68)
            ' When no database is named, this stub always opens master, while SQL Server opens the
            ' login's default database.
            If strBase = "" Then strBase = "master"
            Dim r As New Respuesta()
            Try
                cat = Catalogo.Abrir(strBase)
            Catch ex As Exception
                r.Error(4060, 11, "Cannot open database """ & strBase & """ requested by the login. The login failed. " & ex.Message)
                r.Done(&HFD, 2, 0, 0)
                Enviar(r)
                Return
            End Try
            r.EnvCambio(1, strBase, "master")
            r.Info(5701, 10, "Changed database context to '" & strBase & "'.")
            ' collation SQL_Latin1_General_CP1_CI_AS
            r.EnvCambioBytes(7, New Byte() {&H9, &H4, &HD0, &H0, &H34})
            r.EnvCambio(2, "us_english", "")
            r.Info(5703, 10, "Changed language setting to us_english.")
            r.LoginAck()
            If intPaquete >= 512 AndAlso intPaquete <= 32767 Then
                r.EnvCambio(4, intPaquete.ToString(), intTamPaquete.ToString())
                intTamPaquete = intPaquete
            End If
            r.Done(&HFD, 0, 0, 0)
            Enviar(r)
        End Sub

        Private Shared Function SaltarCabeceras(d As Byte()) As Integer
            ' ALL_HEADERS: total length first (TDS 7.2 and later)
            If d.Length >= 4 Then
                Dim intTotal As Integer = BitConverter.ToInt32(d, 0)
                If intTotal >= 4 AndAlso intTotal <= d.Length AndAlso intTotal < 1000 Then Return intTotal
            End If
            Return 0
        End Function

        Private Sub ResponderLote(d As Byte())
            Dim pos As Integer = SaltarCabeceras(d)
            Dim strSql As String = Encoding.Unicode.GetString(d, pos, d.Length - pos)
            Dim r As New Respuesta()
            ' The lock is shared by every session, so here batches from different connections run
            ' one at a time, unlike SQL Server, which runs them concurrently.
            SyncLock Catalogo.Cerrojo
                cat.EjecutarLote(strSql, Nothing, r, False)
            End SyncLock
            r.Done(&HFD, 0, 0, 0, True)
            Enviar(r)
        End Sub

        Private Sub ResponderRpc(d As Byte())
            Dim lector As New LectorRpc(d, SaltarCabeceras(d))
            Dim r As New Respuesta()
            Do While lector.QuedaDatos()
                Dim strNombre As String = lector.LeerNombre()
                lector.LeerUInt16() ' option flags
                Dim parametros As New List(Of KeyValuePair(Of String, Object))
                Do While lector.QuedaDatos() AndAlso Not lector.EsSeparador()
                    Dim strPar As String = lector.LeerBVarChar()
                    ' The status byte, where TDS marks a parameter as OUTPUT, is dropped, so this
                    ' stub treats every parameter as input only.
                    lector.LeerByte() ' status
                    Dim valor As Object = lector.LeerValor()
                    parametros.Add(New KeyValuePair(Of String, Object)(strPar, valor))
                Loop
                SyncLock Catalogo.Cerrojo
                    If strNombre.ToLowerInvariant() = "sp_executesql" OrElse strNombre = "#10" Then
                        Dim strSql As String = CStr(parametros(0).Value)
                        Dim dic As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
                        ' Parameter 1, the declaration list of sp_executesql, is skipped and its
                        ' declared types are never checked here, unlike SQL Server, which parses
                        ' it and converts each value to the declared type.
                        For i As Integer = 2 To parametros.Count - 1
                            Dim n As String = parametros(i).Key
                            If Not n.StartsWith("@") Then n = "@" & n
                            dic(n) = parametros(i).Value
                        Next
                        cat.EjecutarLote(strSql, dic, r, True)
                    Else
                        cat.EjecutarProcedimientoRpc(strNombre, parametros, r)
                    End If
                End SyncLock
                ' Every RPC is closed here with return status 0, whereas SQL Server sends the
                ' value the procedure actually returned.
                r.RetornoEstado(0)
                r.Done(&HFE, 0, 0, 0, True)
                If lector.QuedaDatos() Then lector.LeerByte()
            Loop
            Enviar(r)
        End Sub

    End Class

    ''' <summary>Reads the parameters of an RPC request.</summary>
    Public Class LectorRpc
        Private ReadOnly d As Byte()
        Private pos As Integer

        Public Sub New(datos As Byte(), inicio As Integer)
            d = datos
            pos = inicio
        End Sub

        Public Function QuedaDatos() As Boolean
            Return pos < d.Length
        End Function

        Public Function EsSeparador() As Boolean
            Return d(pos) = &H80 OrElse d(pos) = &HFF
        End Function

        Public Function LeerByte() As Integer
            pos += 1
            Return d(pos - 1)
        End Function

        Public Function LeerUInt16() As Integer
            pos += 2
            Return BitConverter.ToUInt16(d, pos - 2)
        End Function

        Public Function LeerInt32() As Integer
            pos += 4
            Return BitConverter.ToInt32(d, pos - 4)
        End Function

        Private Function LeerBytes(n As Integer) As Byte()
            Dim b(n - 1) As Byte
            Array.Copy(d, pos, b, 0, n)
            pos += n
            Return b
        End Function

        Public Function LeerNombre() As String
            Dim n As Integer = LeerUInt16()
            If n = &HFFFF Then
                Return "#" & LeerUInt16().ToString()
            End If
            Dim s As String = Encoding.Unicode.GetString(d, pos, n * 2)
            pos += n * 2
            Return s
        End Function

        Public Function LeerBVarChar() As String
            Dim n As Integer = LeerByte()
            Dim s As String = Encoding.Unicode.GetString(d, pos, n * 2)
            pos += n * 2
            Return s
        End Function

        Private Function LeerPlp() As Byte()
            Dim total As ULong = BitConverter.ToUInt64(d, pos)
            pos += 8
            If total = ULong.MaxValue Then Return Nothing
            Dim ms As New MemoryStream()
            Do
                Dim n As Integer = LeerInt32()
                If n = 0 Then Exit Do
                ms.Write(d, pos, n)
                pos += n
            Loop
            Return ms.ToArray()
        End Function

        ''' <summary>A little-endian integer of 1, 2, 4 or 8 bytes.</summary>
        Private Shared Function Entero(b As Byte()) As Long
            Select Case b.Length
                Case 1 : Return CLng(b(0))
                Case 2 : Return CLng(BitConverter.ToInt16(b, 0))
                Case 4 : Return CLng(BitConverter.ToInt32(b, 0))
                Case Else : Return BitConverter.ToInt64(b, 0)
            End Select
        End Function

        ''' <summary>Reads TYPE_INFO and the value; returns a .NET value or DBNull.</summary>
        Public Function LeerValor() As Object
            Dim t As Integer = LeerByte()
            Select Case t
                Case &H26, &H68, &H6D, &H6E, &H6F, &H24 ' INTN BITN FLTN MONEYN DATETIMN GUID
                    LeerByte()
                    Dim n As Integer = LeerByte()
                    If n = 0 Then Return DBNull.Value
                    Dim b As Byte() = LeerBytes(n)
                    Select Case t
                        Case &H26 : Return Entero(b)
                        Case &H68 : Return If(b(0) <> 0, 1L, 0L)
                        Case &H6D
                            If n = 4 Then Return CDbl(BitConverter.ToSingle(b, 0))
                            Return BitConverter.ToDouble(b, 0)
                        Case &H6E
                            If n = 4 Then Return CDec(BitConverter.ToInt32(b, 0)) / 10000D
                            Dim v As Long = (CLng(BitConverter.ToInt32(b, 0)) << 32) Or BitConverter.ToUInt32(b, 4)
                            Return CDec(v) / 10000D
                        Case &H6F
                            If n = 4 Then
                                Return Tipos.TextoFecha(New DateTime(1900, 1, 1).AddDays(BitConverter.ToUInt16(b, 0)).AddMinutes(BitConverter.ToUInt16(b, 2)))
                            End If
                            Dim dias As Integer = BitConverter.ToInt32(b, 0)
                            Dim tics As UInteger = BitConverter.ToUInt32(b, 4)
                            Return Tipos.TextoFecha(New DateTime(1900, 1, 1).AddDays(dias).AddMilliseconds(Math.Round(tics * 10.0 / 3.0)))
                        Case Else
                            Return New Guid(b).ToString()
                    End Select
                Case &H30, &H32, &H34, &H38, &H7F ' fixed INT1 BIT INT2 INT4 INT8
                    Dim n As Integer = If(t = &H30 OrElse t = &H32, 1, If(t = &H34, 2, If(t = &H38, 4, 8)))
                    Return Entero(LeerBytes(n))
                Case &H6A, &H6C ' DECIMALN NUMERICN
                    LeerByte()
                    LeerByte()
                    Dim escala As Integer = LeerByte()
                    Dim n As Integer = LeerByte()
                    If n = 0 Then Return DBNull.Value
                    Dim signo As Integer = LeerByte()
                    Dim b As Byte() = LeerBytes(n - 1)
                    Dim ent As New System.Numerics.BigInteger(b.Concat(New Byte() {0}).ToArray())
                    Dim v As Decimal = CDec(ent.ToString()) / CDec(Math.Pow(10, escala))
                    Return If(signo = 1, v, -v)
                Case &H28 ' DATEN
                    Dim n As Integer = LeerByte()
                    If n = 0 Then Return DBNull.Value
                    Dim b As Byte() = LeerBytes(3)
                    Dim dias As Integer = b(0) Or (CInt(b(1)) << 8) Or (CInt(b(2)) << 16)
                    Return Tipos.TextoFecha(New DateTime(1, 1, 1).AddDays(dias))
                Case &H29, &H2A, &H2B ' TIMEN DATETIME2N DATETIMEOFFSETN
                    Dim escala As Integer = LeerByte()
                    Dim n As Integer = LeerByte()
                    If n = 0 Then Return DBNull.Value
                    Dim b As Byte() = LeerBytes(n)
                    Dim nt As Integer = If(escala <= 2, 3, If(escala <= 4, 4, 5))
                    Dim tics As Long = 0
                    For i As Integer = nt - 1 To 0 Step -1
                        tics = (tics << 8) Or b(i)
                    Next
                    tics = CLng(tics * Math.Pow(10, 7 - escala))
                    If t = &H29 Then Return TimeSpan.FromTicks(tics).ToString()
                    Dim dias As Integer = b(nt) Or (CInt(b(nt + 1)) << 8) Or (CInt(b(nt + 2)) << 16)
                    Return Tipos.TextoFecha(New DateTime(1, 1, 1).AddDays(dias).AddTicks(tics))
                Case &HE7, &HEF, &HA7, &HAF, &H63, &H23 ' NVARCHAR NCHAR VARCHAR CHAR NTEXT TEXT
                    Dim unicode As Boolean = (t = &HE7 OrElse t = &HEF OrElse t = &H63)
                    Dim b As Byte()
                    If t = &H63 OrElse t = &H23 Then
                        LeerInt32()
                        LeerBytes(5)
                        Dim nt As Integer = LeerInt32()
                        If nt = -1 Then Return DBNull.Value
                        b = LeerBytes(nt)
                    Else
                        Dim maximo As Integer = LeerUInt16()
                        LeerBytes(5)
                        If maximo = &HFFFF Then
                            b = LeerPlp()
                            If b Is Nothing Then Return DBNull.Value
                        Else
                            Dim n As Integer = LeerUInt16()
                            If n = &HFFFF Then Return DBNull.Value
                            b = LeerBytes(n)
                        End If
                    End If
                    Return If(unicode, Encoding.Unicode.GetString(b), Encoding.GetEncoding(1252).GetString(b))
                Case &HA5, &HAD ' BIGVARBINARY BIGBINARY
                    Dim maximo As Integer = LeerUInt16()
                    If maximo = &HFFFF Then
                        Dim bp As Byte() = LeerPlp()
                        If bp Is Nothing Then Return DBNull.Value
                        Return bp
                    End If
                    Dim n As Integer = LeerUInt16()
                    If n = &HFFFF Then Return DBNull.Value
                    Return LeerBytes(n)
                Case &H22 ' IMAGE
                    LeerInt32()
                    Dim nt As Integer = LeerInt32()
                    If nt = -1 Then Return DBNull.Value
                    Return LeerBytes(nt)
                Case Else
                    Throw New NotSupportedException("parameter type 0x" & t.ToString("X2"))
            End Select
        End Function
    End Class

    ''' <summary>Builds the token stream of one answer.</summary>
    Public Class Respuesta
        Private ReadOnly ms As New MemoryStream()
        Private ReadOnly bw As BinaryWriter
        Public HuboError As Boolean

        Public Sub New()
            bw = New BinaryWriter(ms)
        End Sub

        Public Function ToArray() As Byte()
            bw.Flush()
            Return ms.ToArray()
        End Function

        ''' <summary>Position to go back to if a result set cannot be finished.</summary>
        Public Function Marca() As Long
            bw.Flush()
            Return ms.Position
        End Function

        Public Sub Volver(m As Long)
            bw.Flush()
            ms.SetLength(m)
            ms.Position = m
        End Sub

        Public Sub Crudo(b As Byte())
            bw.Write(b)
        End Sub

        Private Shared Function BVarChar(s As String) As Byte()
            Dim b As Byte() = Encoding.Unicode.GetBytes(s)
            Dim r(b.Length) As Byte
            r(0) = CByte(s.Length)
            Array.Copy(b, 0, r, 1, b.Length)
            Return r
        End Function

        Public Sub EnvCambio(intTipo As Integer, strNuevo As String, strViejo As String)
            Dim n As Byte() = BVarChar(strNuevo)
            Dim v As Byte() = BVarChar(strViejo)
            bw.Write(CByte(&HE3))
            bw.Write(CUShort(1 + n.Length + v.Length))
            bw.Write(CByte(intTipo))
            bw.Write(n)
            bw.Write(v)
        End Sub

        Public Sub EnvCambioBytes(intTipo As Integer, nuevo As Byte())
            bw.Write(CByte(&HE3))
            bw.Write(CUShort(1 + 1 + nuevo.Length + 1))
            bw.Write(CByte(intTipo))
            bw.Write(CByte(nuevo.Length))
            bw.Write(nuevo)
            bw.Write(CByte(0))
        End Sub

        Private Sub Mensaje(intToken As Integer, intNumero As Integer, intClase As Integer, strTexto As String)
            Dim txt As Byte() = Encoding.Unicode.GetBytes(strTexto)
            Dim srv As Byte() = BVarChar("SQLSTANDIN")
            Dim intLargo As Integer = 4 + 1 + 1 + 2 + txt.Length + srv.Length + 1 + 4
            bw.Write(CByte(intToken))
            bw.Write(CUShort(intLargo))
            bw.Write(intNumero)
            bw.Write(CByte(1))
            bw.Write(CByte(intClase))
            bw.Write(CUShort(strTexto.Length))
            bw.Write(txt)
            bw.Write(srv)
            bw.Write(CByte(0))
            bw.Write(1)
        End Sub

        Public Sub Info(intNumero As Integer, intClase As Integer, strTexto As String)
            Mensaje(&HAB, intNumero, intClase, strTexto)
        End Sub

        Public Sub [Error](intNumero As Integer, intClase As Integer, strTexto As String)
            HuboError = True
            Mensaje(&HAA, intNumero, intClase, strTexto)
        End Sub

        Public Sub LoginAck()
            Dim prog As Byte() = BVarChar("Microsoft SQL Server")
            bw.Write(CByte(&HAD))
            bw.Write(CUShort(1 + 4 + prog.Length + 4))
            bw.Write(CByte(1))
            bw.Write(New Byte() {&H74, 0, 0, 4})
            bw.Write(prog)
            ' version 9.0: GetSchema then uses its INFORMATION_SCHEMA queries
            bw.Write(New Byte() {9, 0, 0, 1})
        End Sub

        Public Sub RetornoEstado(intValor As Integer)
            bw.Write(CByte(&H79))
            bw.Write(intValor)
        End Sub

        ''' <summary>DONE (FD), DONEPROC (FE) or DONEINPROC (FF).</summary>
        Public Sub Done(intToken As Integer, intEstado As Integer, intComando As Integer, lngFilas As Long, Optional bolFinal As Boolean = False)
            If bolFinal AndAlso HuboError Then intEstado = intEstado Or 2
            bw.Write(CByte(intToken))
            bw.Write(CUShort(intEstado))
            bw.Write(CUShort(intComando))
            bw.Write(lngFilas)
        End Sub

        Public Sub Columnas(cols As List(Of Columna))
            bw.Write(CByte(&H81))
            bw.Write(CUShort(cols.Count))
            For Each c In cols
                bw.Write(0)
                bw.Write(CUShort(&H9)) ' nullable, updateable unknown
                Select Case c.Tipo
                    Case TipoCol.Entero
                        bw.Write(CByte(&H26)) : bw.Write(CByte(4))
                    Case TipoCol.EnteroLargo
                        bw.Write(CByte(&H26)) : bw.Write(CByte(8))
                    Case TipoCol.Bit
                        bw.Write(CByte(&H68)) : bw.Write(CByte(1))
                    Case TipoCol.Flotante
                        bw.Write(CByte(&H6D)) : bw.Write(CByte(8))
                    Case TipoCol.Fecha
                        bw.Write(CByte(&H6F)) : bw.Write(CByte(8))
                    Case TipoCol.Decimal
                        bw.Write(CByte(&H6A)) : bw.Write(CByte(17)) : bw.Write(CByte(c.Precision)) : bw.Write(CByte(c.Escala))
                    Case TipoCol.Binario
                        bw.Write(CByte(&HA5)) : bw.Write(CUShort(&HFFFF))
                    Case Else
                        bw.Write(CByte(If(c.Largo > 0 AndAlso c.Largo <= 4000 AndAlso c.Rellenar, &HEF, &HE7)))
                        If c.Largo > 0 AndAlso c.Largo <= 4000 Then
                            bw.Write(CUShort(c.Largo * 2))
                        Else
                            bw.Write(CUShort(&HFFFF))
                        End If
                        bw.Write(New Byte() {&H9, &H4, &HD0, &H0, &H34})
                End Select
                bw.Write(BVarChar(c.Nombre))
            Next
        End Sub

        Public Sub Fila(cols As List(Of Columna), valores As Object())
            bw.Write(CByte(&HD1))
            For i As Integer = 0 To cols.Count - 1
                Dim c As Columna = cols(i)
                Dim v As Object = valores(i)
                Dim nulo As Boolean = v Is Nothing OrElse TypeOf v Is DBNull
                ' a NULL of a fixed-length type is a zero length
                If nulo AndAlso c.Tipo <> TipoCol.Binario AndAlso c.Tipo <> TipoCol.Cadena Then
                    bw.Write(CByte(0))
                    Continue For
                End If
                Select Case c.Tipo
                    Case TipoCol.Entero
                        bw.Write(CByte(4)) : bw.Write(CInt(Tipos.NumeroGuardado(v)))
                    Case TipoCol.EnteroLargo
                        bw.Write(CByte(8)) : bw.Write(CLng(Tipos.NumeroGuardado(v)))
                    Case TipoCol.Bit
                        bw.Write(CByte(1)) : bw.Write(CByte(If(Tipos.NumeroGuardado(v) <> 0, 1, 0)))
                    Case TipoCol.Flotante
                        bw.Write(CByte(8)) : bw.Write(CDbl(Tipos.NumeroGuardado(v)))
                    Case TipoCol.Fecha
                        Dim f As DateTime
                        If Not Tipos.LeerFecha(v, f) Then
                            bw.Write(CByte(0))
                        Else
                            Dim dias As Integer = CInt((f.Date - New DateTime(1900, 1, 1)).TotalDays)
                            Dim tics As UInteger = CUInt(Math.Round(f.TimeOfDay.TotalMilliseconds * 0.3))
                            bw.Write(CByte(8)) : bw.Write(dias) : bw.Write(tics)
                        End If
                    Case TipoCol.Decimal
                        Dim dv As Decimal = Math.Round(Tipos.NumeroGuardado(v), c.Escala, MidpointRounding.AwayFromZero)
                        ' unscaled integer = 96-bit mantissa * 10^(column scale - value scale)
                        Dim bits As Integer() = Decimal.GetBits(dv)
                        Dim mant As New System.Numerics.BigInteger(CUInt(CLng(bits(2)) And &HFFFFFFFFL))
                        mant = (mant << 32) Or New System.Numerics.BigInteger(CUInt(CLng(bits(1)) And &HFFFFFFFFL))
                        mant = (mant << 32) Or New System.Numerics.BigInteger(CUInt(CLng(bits(0)) And &HFFFFFFFFL))
                        Dim escVal As Integer = (bits(3) >> 16) And &HFF
                        Dim ent As System.Numerics.BigInteger = mant * System.Numerics.BigInteger.Pow(10, Math.Max(0, c.Escala - escVal))
                        Dim b As Byte() = ent.ToByteArray()
                        Dim b16(15) As Byte
                        Array.Copy(b, b16, Math.Min(16, b.Length))
                        bw.Write(CByte(17))
                        bw.Write(CByte(If(dv < 0, 0, 1)))
                        bw.Write(b16)
                    Case TipoCol.Binario
                        If nulo Then
                            bw.Write(ULong.MaxValue)
                        Else
                            Dim b As Byte() = If(TypeOf v Is Byte(), DirectCast(v, Byte()), Encoding.UTF8.GetBytes(CStr(v)))
                            EscribirPlp(b)
                        End If
                    Case Else
                        Dim plp As Boolean = Not (c.Largo > 0 AndAlso c.Largo <= 4000)
                        If nulo Then
                            If plp Then bw.Write(ULong.MaxValue) Else bw.Write(CUShort(&HFFFF))
                        Else
                            Dim s As String = Tipos.ATexto(v)
                            If c.Rellenar AndAlso c.Largo > 0 AndAlso s.Length < c.Largo Then s = s.PadRight(c.Largo)
                            Dim b As Byte() = Encoding.Unicode.GetBytes(s)
                            If plp Then
                                EscribirPlp(b)
                            Else
                                bw.Write(CUShort(b.Length)) : bw.Write(b)
                            End If
                        End If
                End Select
            Next
        End Sub

        Private Sub EscribirPlp(b As Byte())
            bw.Write(CULng(b.Length))
            If b.Length > 0 Then
                bw.Write(b.Length)
                bw.Write(b)
            End If
            bw.Write(0)
        End Sub
    End Class

End Namespace
