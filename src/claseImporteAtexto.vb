Namespace SelraRix
''' <summary>
''' Pone un importe en letras, como lo imprimen las órdenes: "(CIEN PESOS 00/100"; el que llama
''' agrega " M.N.)" o " DLLS)".
''' </summary>
Public Class claseImporteAtexto
    ''' <summary>
    ''' Amount to convert. Its sign is dropped before conversion, so -100 and 100 give the same
    ''' text.
    ''' </summary>
    Public Clase_DblImporte As Double
    ''' <summary>
    ''' Result written by Clase_ConvierteImporteAtexto; it stays empty until that method runs.
    ''' </summary>
    Public Clase_StrImporte As String = ""
    ''' <summary>"P" pesos, "D" dólares.</summary>
    Public Clase_StrMoneda As String = "P"

    ''' <summary>
    ''' Indexed directly by values 0 to 29, so 21 becomes the single word "VEINTIUN". Index 0 is
    ''' empty so that a zero last part adds nothing.
    ''' </summary>
    Private Shared ReadOnly strUnidades() As String = {"", "UN", "DOS", "TRES", "CUATRO", "CINCO", "SEIS", "SIETE", "OCHO", "NUEVE", _
        "DIEZ", "ONCE", "DOCE", "TRECE", "CATORCE", "QUINCE", "DIECISEIS", "DIECISIETE", "DIECIOCHO", "DIECINUEVE", _
        "VEINTE", "VEINTIUN", "VEINTIDOS", "VEINTITRES", "VEINTICUATRO", "VEINTICINCO", "VEINTISEIS", "VEINTISIETE", "VEINTIOCHO", "VEINTINUEVE"}
    ''' <summary>
    ''' Used only for 30 and above, because lower values come from strUnidades; that is why indexes
    ''' 0 to 2 are empty.
    ''' </summary>
    Private Shared ReadOnly strDecenas() As String = {"", "", "", "TREINTA", "CUARENTA", "CINCUENTA", "SESENTA", "SETENTA", "OCHENTA", "NOVENTA"}
    ''' <summary>
    ''' Indexed by the hundreds digit. "CIENTO" covers 101 to 199, and exactly 100 is handled in
    ''' Convierte_Centenas.
    ''' </summary>
    Private Shared ReadOnly strCentenas() As String = {"", "CIENTO", "DOSCIENTOS", "TRESCIENTOS", "CUATROCIENTOS", "QUINIENTOS", _
        "SEISCIENTOS", "SETECIENTOS", "OCHOCIENTOS", "NOVECIENTOS"}

    Public Sub Clase_ConvierteImporteAtexto()
        ' Rounds to cents in Decimal, so 1234.567 becomes 1234.57.
        Dim decImporte As Decimal = Math.Round(CDec(Math.Abs(Clase_DblImporte)), 2)
        Dim lngEntero As Long = CLng(Math.Truncate(decImporte))
        ' With 1234.57 the integer part is 1234 and the cents are 57.
        Dim intCentavos As Integer = CInt((decImporte - lngEntero) * 100)
        Dim strLetras As String
        ' An integer part of 0 would produce an empty string from Convierte_Entero, so "CERO" is
        ' written instead.
        If lngEntero = 0 Then strLetras = "CERO" Else strLetras = Convierte_Entero(lngEntero)
        Dim strMoneda As String
        If Clase_StrMoneda = "D" Then
            ' The singular form is used only when the integer part is exactly 1, so 1.50 dollars
            ' gives "UN DOLAR 50/100".
            If lngEntero = 1 Then strMoneda = "DOLAR" Else strMoneda = "DOLARES"
        Else
            If lngEntero = 1 Then strMoneda = "PESO" Else strMoneda = "PESOS"
        End If
        ' "UN MILLON PESOS" se lee "UN MILLON DE PESOS"
        If lngEntero Mod 1000000 = 0 AndAlso lngEntero > 0 Then strMoneda = "DE " & strMoneda
        ' For 1234.57 pesos the result is "(MIL DOSCIENTOS TREINTA Y CUATRO PESOS 57/100", with
        ' the parenthesis left open.
        Clase_StrImporte = "(" & strLetras & " " & strMoneda & " " & Format(intCentavos, "00") & "/100"
    End Sub

    Private Function Convierte_Entero(ByVal lngNum As Long) As String
        ' Splits the number into a millions count, a thousands group (0-999) and a remainder
        ' (0-999). The millions count may be large enough to hold its own thousands.
        Dim lngMillones As Long = lngNum \ 1000000
        Dim intMiles As Integer = CInt((lngNum \ 1000) Mod 1000)
        Dim intResto As Integer = CInt(lngNum Mod 1000)
        Dim strTexto As String = ""
        If lngMillones = 1 Then
            strTexto = "UN MILLON"
        ElseIf lngMillones > 1 Then
            ' Recursive: 2,500,000 becomes "DOS MILLONES" followed by "QUINIENTOS MIL".
            strTexto = Convierte_Entero(lngMillones) & " MILLONES"
        End If
        ' A thousands group of exactly 1 reads "MIL" and not "UN MIL".
        If intMiles = 1 Then
            strTexto = strTexto & " MIL"
        ElseIf intMiles > 1 Then
            ' For 21000 this gives "VEINTIUN MIL".
            strTexto = strTexto & " " & Convierte_Centenas(intMiles) & " MIL"
        End If
        If intResto > 0 Then strTexto = strTexto & " " & Convierte_Centenas(intResto)
        ' Trim removes the leading space left when the millions part is empty.
        Return strTexto.Trim
    End Function

    Private Function Convierte_Centenas(ByVal intNum As Integer) As String
        ' Only exactly 100 is "CIEN"; 101 becomes "CIENTO UN".
        If intNum = 100 Then Return "CIEN"
        Dim strTexto As String = strCentenas(intNum \ 100)
        Dim intDos As Integer = intNum Mod 100
        ' A last part of 0 appends an empty word that Trim removes, so 300 becomes "TRESCIENTOS".
        If intDos < 30 Then
            strTexto = strTexto & " " & strUnidades(intDos)
        Else
            strTexto = strTexto & " " & strDecenas(intDos \ 10)
            ' "Y" is added only when the units digit is not zero: 45 becomes "CUARENTA Y CINCO"
            ' and 40 becomes "CUARENTA".
            If intDos Mod 10 > 0 Then strTexto = strTexto & " Y " & strUnidades(intDos Mod 10)
        End If
        Return strTexto.Trim
    End Function
End Class
End Namespace
