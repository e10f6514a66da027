' Reemplazo local del servicio web Norretix (ContadosService, SOAP 1.1, espacio http://milevex.com/)
' para correr y probar el programa en esta máquina: no es el servicio real. Escucha en 127.0.0.1 con
' el HttpListener de .NET y atiende las dos operaciones que llama src/sierra_norretix.vb:
'   consultaProveedor(rfc) -> true si el RFC está en Lista69B.txt (junto al ejecutable), false si no.
'   nuevaOrdenCompra(...)  -> anota la orden en Ordenes.txt (un renglón por orden) y da un id nuevo.
' Uso: dotnet Norretix.dll [--port 14380] [--data <carpeta de Lista69B.txt y Ordenes.txt>]
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Xml.Linq

Namespace SelraRix.Norretix
Module Program
    ReadOnly nsSoap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    ReadOnly nsMlx As XNamespace = "http://milevex.com/"
    Private strDatos As String = AppContext.BaseDirectory
    Private ReadOnly objCandado As New Object

    Function Main(ByVal args As String()) As Integer
        Dim strPuerto As String = "14380"
        For i As Integer = 0 To args.Length - 2
            If args(i) = "--port" Then strPuerto = args(i + 1)
            If args(i) = "--data" Then strDatos = args(i + 1)
        Next
        Dim lis As New HttpListener
        lis.Prefixes.Add("http://127.0.0.1:" & strPuerto & "/")
        lis.Start()
        Console.WriteLine("Norretix (reemplazo) en http://127.0.0.1:" & strPuerto & "/")
        Do
            Dim ctx As HttpListenerContext = lis.GetContext()
            Try
                Atender(ctx)
            Catch ex As Exception
                Responder(ctx, 500, Falla(ex.Message))
            End Try
        Loop
    End Function

    Private Sub Atender(ByVal ctx As HttpListenerContext)
        If ctx.Request.HttpMethod <> "POST" Then
            Responder(ctx, 405, Falla("Sólo POST"))
            Return
        End If
        Dim xSobre As XDocument
        Using sr As New StreamReader(ctx.Request.InputStream, Encoding.UTF8)
            xSobre = XDocument.Parse(sr.ReadToEnd())
        End Using
        Dim xOpe As XElement = xSobre.Root.Element(nsSoap + "Body").Elements().First()
        Dim xResp As XElement
        Select Case xOpe.Name.LocalName
            Case "consultaProveedor"
                Dim strRfc As String = Valor(xOpe, "rfc").Trim().ToUpperInvariant()
                Dim bolListado As Boolean = Lista69B().Contains(strRfc)
                xResp = New XElement(nsMlx + "consultaProveedorResponse",
                    New XElement(nsMlx + "consultaProveedorResult", If(bolListado, "true", "false")),
                    New XElement(nsMlx + "respuesta", If(bolListado, "Proveedor en lista 69-B", "Proveedor no listado")),
                    New XElement(nsMlx + "mensaje", "RFC " & strRfc))
            Case "nuevaOrdenCompra"
                Dim strId As String = AnotarOrden(xOpe)
                xResp = New XElement(nsMlx + "nuevaOrdenCompraResponse",
                    New XElement(nsMlx + "nuevaOrdenCompraResult", "true"),
                    New XElement(nsMlx + "idordencompra", strId),
                    New XElement(nsMlx + "respuesta", "Orden registrada"),
                    New XElement(nsMlx + "mensaje", "Id " & strId))
            Case Else
                Responder(ctx, 500, Falla("Operación no atendida por el reemplazo: " & xOpe.Name.LocalName))
                Return
        End Select
        Responder(ctx, 200, Sobre(xResp))
    End Sub

    Private Function Valor(ByVal xOpe As XElement, ByVal strNombre As String) As String
        Dim x As XElement = xOpe.Element(nsMlx + strNombre)
        Return If(x Is Nothing, "", x.Value)
    End Function

    Private Function Lista69B() As HashSet(Of String)
        Dim hs As New HashSet(Of String)
        For Each strLinea As String In File.ReadAllLines(Path.Combine(strDatos, "Lista69B.txt"))
            strLinea = strLinea.Trim()
            If strLinea <> "" AndAlso Not strLinea.StartsWith("#") Then hs.Add(strLinea.ToUpperInvariant())
        Next
        Return hs
    End Function

    ''' <summary>Agrega la orden a Ordenes.txt (id y campos separados por tabulador) y regresa su id.</summary>
    Private Function AnotarOrden(ByVal xOpe As XElement) As String
        SyncLock objCandado
            Dim strArchivo As String = Path.Combine(strDatos, "Ordenes.txt")
            Dim intId As Integer = If(File.Exists(strArchivo), File.ReadAllLines(strArchivo).Length, 0) + 1
            Dim strId As String = "NX" & intId.ToString("000000")
            Dim campos = {"sucursal", "rfcproveedor", "usuarioRegistro", "tipoMoneda", "subtotal", "descuento", "ieps", "impuesto", "total", "comentario"}
            File.AppendAllText(strArchivo, strId & vbTab & String.Join(vbTab, campos.Select(Function(c) Valor(xOpe, c))) & vbLf)
            Return strId
        End SyncLock
    End Function

    Private Function Sobre(ByVal xCuerpo As XElement) As String
        Dim xDoc As New XDocument(New XElement(nsSoap + "Envelope",
            New XAttribute(XNamespace.Xmlns + "soap", nsSoap.NamespaceName),
            New XElement(nsSoap + "Body", xCuerpo)))
        Return "<?xml version=""1.0"" encoding=""utf-8""?>" & xDoc.Root.ToString(SaveOptions.DisableFormatting)
    End Function

    Private Function Falla(ByVal strTexto As String) As String
        Return Sobre(New XElement(nsSoap + "Fault",
            New XElement("faultcode", "soap:Server"), New XElement("faultstring", strTexto)))
    End Function

    Private Sub Responder(ByVal ctx As HttpListenerContext, ByVal intCodigo As Integer, ByVal strXml As String)
        Dim bytes As Byte() = Encoding.UTF8.GetBytes(strXml)
        ctx.Response.StatusCode = intCodigo
        ctx.Response.ContentType = "text/xml; charset=utf-8"
        ctx.Response.ContentLength64 = bytes.Length
        ' Una conexión por llamada: el cliente de Mono, al volver a usar la conexión, llegó a esperar su
        ' segunda respuesta hasta agotar el tiempo (1 de unas 400 llamadas).
        ctx.Response.KeepAlive = False
        ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
        ctx.Response.Close()
    End Sub
End Module
End Namespace
