Namespace SelraRix
''' <summary>
''' Ajusta una forma diseñada para una pantalla de intAncho x intAlto a la pantalla actual;
''' ResizeGrid ajusta después las columnas del DataGrid que está en mGrd.
''' </summary>
Public Class claseResizeForm
    Private sngFactorX As Single = 1
    Private sngFactorY As Single = 1

    Public Sub ResizeForm(ByVal frmForma As Form, ByVal intAncho As Integer, ByVal intAlto As Integer)
        Dim recPantalla As Rectangle = Screen.PrimaryScreen.WorkingArea
        sngFactorX = 1 : sngFactorY = 1
        If recPantalla.Width < intAncho Then sngFactorX = CSng(recPantalla.Width / intAncho)
        If recPantalla.Height < intAlto Then sngFactorY = CSng(recPantalla.Height / intAlto)
        If sngFactorX <> 1 Or sngFactorY <> 1 Then frmForma.Scale(New SizeF(sngFactorX, sngFactorY))
    End Sub

    Public Sub ResizeGrid()
        If mGrd Is Nothing Or sngFactorX = 1 Then Exit Sub
        For Each tsEstilo As DataGridTableStyle In mGrd.TableStyles
            For Each colEstilo As DataGridColumnStyle In tsEstilo.GridColumnStyles
                colEstilo.Width = CInt(colEstilo.Width * sngFactorX)
            Next
        Next
    End Sub
End Class
End Namespace
