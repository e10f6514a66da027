Imports System.Collections.Generic
Imports System.Linq

''' <summary>
''' Cierra, desde un temporizador, los MessageBox que muestran las pantallas (son modales y detendrían
''' la prueba) y guarda su texto. Responde Sí a las preguntas.
''' </summary>
Public Class Avisos
    Implements IDisposable

    Public ReadOnly Textos As New List(Of String)
    Private WithEvents tmr As New System.Windows.Forms.Timer With {.Interval = 100}

    Public Sub New()
        tmr.Start()
    End Sub

    Private Sub tmr_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmr.Tick
        For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList()
            If frm.GetType.Name = "MessageBoxForm" Then
                Textos.Add(frm.Text & ": " & CStr(frm.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frm)))
                frm.DialogResult = DialogResult.Yes
            End If
        Next
    End Sub

    Public Function Todos() As String
        Return String.Join(" | ", Textos)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        tmr.Dispose()
    End Sub
End Class
