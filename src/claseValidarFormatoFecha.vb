Imports System.Globalization

Namespace SelraRix
''' <summary>
''' El sistema escribe y lee las fechas como día/mes/año: la configuración regional debe tener la
''' fecha corta en ese orden (bolAutorizaFecha); si no, lo dice y el menú se cierra.
''' </summary>
Public Class claseValidarFormatoFecha
    Public bolAutorizaFecha As Boolean

    Public Sub ValidaFormatoFecha()
        Dim strFormato As String = CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern.ToLower()
        bolAutorizaFecha = strFormato.IndexOf("d") < strFormato.IndexOf("m") AndAlso strFormato.IndexOf("m") < strFormato.IndexOf("y")
        If Not bolAutorizaFecha Then
            MessageBox.Show("El formato de fecha corta de su computadora es " & strFormato & "." & vbCr &
                            "Defina el formato dd/MM/yyyy en la configuración regional.", "Formato de fecha",
                            MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End If
    End Sub
End Class
End Namespace
