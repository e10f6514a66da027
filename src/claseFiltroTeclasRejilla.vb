Namespace SelraRix
''' <summary>
''' Filtro de los mensajes de la aplicación, que el menú pone al arrancar: con el foco en una rejilla
''' sin renglones (o en su caja de edición), Tab, flecha derecha, Inicio, Fin, RePág y AvPág no llegan
''' a ella, pues en Mono la rejilla vacía falla con esas teclas dentro del ciclo de mensajes y el
''' programa termina; Tab pasa al control siguiente.
''' </summary>
Public Class claseFiltroTeclasRejilla
    Implements IMessageFilter

    Private Const WM_KEYDOWN As Integer = &H100

    Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
        If m.Msg <> WM_KEYDOWN Then Return False
        Dim tecla As Keys = CType(m.WParam.ToInt32 And &HFFFF, Keys)
        If Array.IndexOf({Keys.Tab, Keys.Right, Keys.Home, Keys.End, Keys.PageUp, Keys.PageDown}, tecla) < 0 Then Return False
        Dim ctl As Control = Control.FromChildHandle(m.HWnd)
        If ctl IsNot Nothing AndAlso Not TypeOf ctl Is DataGrid Then ctl = ctl.Parent
        Dim grd As DataGrid = TryCast(ctl, DataGrid)
        If grd Is Nothing OrElse grd.DataSource Is Nothing OrElse grd.BindingContext(grd.DataSource, grd.DataMember).Count > 0 Then Return False
        If tecla = Keys.Tab Then grd.FindForm().SelectNextControl(grd, (Control.ModifierKeys And Keys.Shift) = 0, True, True, True)
        Return True
    End Function
End Class
End Namespace
