Option Strict On
Option Explicit On

Namespace My

    ''' <summary>
    ''' Arranque de la aplicación (MyType WindowsForms): la forma principal es el menú
    ''' frmOrd_MenuPrincipal, que hace las verificaciones de inicio y abre las demás pantallas.
    ''' </summary>
    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = False
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = New Global.SelraRix.frmOrd_MenuPrincipal
        End Sub
    End Class

End Namespace
