Namespace SelraRix
''' <summary>
''' Columna de texto de DataGrid de sólo lectura: la celda activa no abre caja de edición.
''' </summary>
Public Class DataGridTextBoxColumnNoActiveCell
    Inherits DataGridTextBoxColumn

    Public Sub New()
    End Sub

    ''' <summary>Columna de las listas: nulos en blanco; con formato, alineada a la derecha.</summary>
    Public Sub New(ByVal strMapeo As String, ByVal strTitulo As String, ByVal intAncho As Integer, Optional ByVal strFormato As String = "")
        MappingName = strMapeo
        HeaderText = strTitulo
        Width = intAncho
        NullText = ""
        [ReadOnly] = True
        If strFormato <> "" Then
            Format = strFormato
            Alignment = HorizontalAlignment.Right
        End If
    End Sub

    Protected Overloads Overrides Sub Edit(ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal bounds As Rectangle, _
        ByVal [readOnly] As Boolean, ByVal displayText As String, ByVal cellIsVisible As Boolean)
    End Sub
End Class
End Namespace
