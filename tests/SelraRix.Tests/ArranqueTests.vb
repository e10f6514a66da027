Imports System.Reflection
Imports SelraRix

''' <summary>
''' El arranque (frmOrd_MenuPrincipal): sin archivos de licencia se niega y cierra; detrás de las
''' verificaciones, con las globales como las deja el arranque: acceso, año, permisos y menú.
''' </summary>
Public Class ArranqueTests
    Public Sub New()
        Entorno.Preparar("000011")
    End Sub

    ''' <summary>Muestra la forma (Show) y cierra desde un timer cada ventana que abra; regresa sus nombres.</summary>
    Private Function Ventanas(ByVal accion As Action) As List(Of String)
        Dim lst As New List(Of String)
        Dim tmr As New Timer With {.Interval = 200}
        AddHandler tmr.Tick, Sub()
                                 For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                     If TypeOf f Is frmOrd_MenuPrincipal OrElse Not f.Visible Then Continue For
                                     lst.Add(f.GetType().Name & ":" & f.Text)
                                     f.Close()
                                 Next
                             End Sub
        tmr.Start()
        Try
            accion()
        Finally
            tmr.Stop()
        End Try
        Return lst
    End Function

    <Fact>
    Public Sub Sin_licencias_el_arranque_se_niega_y_cierra()
        Dim frm As New frmOrd_MenuPrincipal
        Dim lst As List(Of String) = Ventanas(Sub() frm.Show())
        Assert.Equal({"MessageBoxForm:No autorizado", "frmOrd_CerrarSesion:Cerrar sesión"}, lst.ToArray())
        Assert.False(frm.Visible)
        Assert.False(modAccesoAutorizado)
    End Sub
End Class
