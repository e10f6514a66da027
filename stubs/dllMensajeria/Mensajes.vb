' Stand-in for the messaging library dllMensajeria, which cannot be had here. It holds only what the
' program calls: Mensajes.EnviarWhatsapp and its RespuestaEnvio. Instead of handing the message to a
' WhatsApp service it writes it (to, folio, sender e-mail and phone, PDF path) as one text file into
' an outbox folder: the folder named by the environment variable MENSAJERIA_BUZON, or else the
' folder "Buzon" beside this DLL. A missing PDF throws, as a failed send does.
Imports System.IO

Namespace dllMensajeria

    Public Class RespuestaEnvio
        ''' <summary>Archivo del buzón donde quedó el mensaje.</summary>
        Public Archivo As String
    End Class

    Public Class Mensajes

        Public Shared Function EnviarWhatsapp(ByVal tel As String, ByVal folio As String, ByVal emailRemitente As String, _
                                              ByVal telRemitente As String, ByVal pdfPath As String) As RespuestaEnvio
            If Not File.Exists(pdfPath) Then
                Throw New FileNotFoundException("No existe el archivo " & pdfPath, pdfPath)
            End If

            Dim strBuzon As String = Environment.GetEnvironmentVariable("MENSAJERIA_BUZON")
            If String.IsNullOrEmpty(strBuzon) Then
                strBuzon = Path.Combine(Path.GetDirectoryName(GetType(Mensajes).Assembly.Location), "Buzon")
            End If
            Directory.CreateDirectory(strBuzon)

            Dim resp As New RespuestaEnvio
            resp.Archivo = Path.Combine(strBuzon, Format(Now, "yyyyMMddHHmmssfff") & "_" & Guid.NewGuid.ToString("N").Substring(0, 6) & ".txt")
            File.WriteAllText(resp.Archivo, _
                "Para: " & tel & vbCrLf & _
                "Folio: " & folio & vbCrLf & _
                "EmailRemitente: " & emailRemitente & vbCrLf & _
                "TelRemitente: " & telRemitente & vbCrLf & _
                "Pdf: " & pdfPath & vbCrLf)
            Return resp
        End Function

    End Class

End Namespace
