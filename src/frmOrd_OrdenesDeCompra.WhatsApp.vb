Namespace SelraRix
Partial Public Class frmOrd_OrdenesDeCompra

    ''' <summary>
    ''' Envía por WhatsApp el PDF de la orden (strPath1) al teléfono del proveedor (strTel, puesto en
    ''' su txtPara) con la rutina de la pantalla de reenvío, frmOrd_ManEmailWA.Enviar_WhatsApp, y
    ''' deja en bolInter si salió.
    ''' </summary>
    Private Sub Enviar_WhatsApp()
        Dim frmWA As New frmOrd_ManEmailWA
        frmWA.txtPara.Text = strTel
        frmWA.lblPdf.Text = strPath1
        frmWA.Enviar_WhatsApp()
        bolInter = frmWA.bolInter
        frmWA.Dispose()
    End Sub

End Class
End Namespace
