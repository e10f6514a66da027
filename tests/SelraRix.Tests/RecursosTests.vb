Imports SelraRix

Public Class RecursosTests
    ''' <summary>Cada forma del programa arma sus controles con los recursos que pide.</summary>
    <Fact>
    Public Sub Cada_forma_encuentra_sus_recursos()
        Dim lstFallas As New List(Of String)
        For Each tipForma As Type In GetType(Module1).Assembly.GetTypes()
            ' GetConstructor with Type.EmptyTypes finds only public parameterless constructors, so
            ' forms that need arguments are skipped instead of failing.
            If Not GetType(Form).IsAssignableFrom(tipForma) OrElse tipForma.GetConstructor(Type.EmptyTypes) Is Nothing Then Continue For
            Try
                CType(Activator.CreateInstance(tipForma), Form).Dispose()
            Catch ex As Exception
                ' Activator wraps constructor exceptions in TargetInvocationException, so the
                ' inner message is the real failure; all failing forms are gathered and reported
                ' together by the single assertion.
                lstFallas.Add(tipForma.Name & ": " & If(ex.InnerException, ex).Message)
            End Try
        Next
        Assert.Empty(lstFallas)
    End Sub
End Class
