Imports SelraRix

''' <summary>
''' Checks the amount-to-words conversion in pesos ("P") and dollars ("D"). Each result opens with
''' "(" and ends with the cents as NN/100.
''' </summary>
Public Class ImporteAtextoTests
    Private Function Letras(ByVal dblImporte As Double, ByVal strMoneda As String) As String
        Dim claImpTxt As New claseImporteAtexto
        claImpTxt.Clase_DblImporte = dblImporte
        ' The output property is cleared first, so the text read back comes only from this
        ' conversion.
        claImpTxt.Clase_StrImporte = ""
        claImpTxt.Clase_StrMoneda = strMoneda
        claImpTxt.Clase_ConvierteImporteAtexto()
        Return claImpTxt.Clase_StrImporte
    End Function

    <Fact>
    Public Sub Pesos_y_centavos()
        Assert.Equal("(CIEN PESOS 00/100", Letras(100, "P"))
        Assert.Equal("(UN PESO 50/100", Letras(1.5, "P"))
        Assert.Equal("(DOSCIENTOS TREINTA Y CUATRO PESOS 56/100", Letras(234.56, "P"))
    End Sub

    <Fact>
    Public Sub Dolares_miles_y_millones()
        Assert.Equal("(MIL DOLARES 00/100", Letras(1000, "D"))
        ' 21101.1 gives "10/100", which shows that the cents are always printed with two digits.
        Assert.Equal("(VEINTIUN MIL CIENTO UN DOLARES 10/100", Letras(21101.1, "D"))
        ' An exact million inserts "DE" before the currency name.
        Assert.Equal("(UN MILLON DE DOLARES 00/100", Letras(1000000, "D"))
        Assert.Equal("(DOS MILLONES QUINIENTOS MIL CUATROCIENTOS DOLARES 99/100", Letras(2500400.99, "D"))
    End Sub
End Class
