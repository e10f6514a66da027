Imports System.Linq
Imports System.IO
Imports SelraRix

''' <summary>
''' Drives the mail and WhatsApp resend forms end to end against the local SMTP service and license
''' 000009's catalogs. xUnit builds a new instance for each test, so the constructor resets the
''' shared globals every time.
''' </summary>
Public Class CorreoTests
    ''' <summary>
    ''' A random six-character suffix gives each instance its own temporary PDF, so repeated runs
    ''' never share the attachment file.
    ''' </summary>
    Private ReadOnly strPdf As String = Path.Combine(Path.GetTempPath(), "OC " & Guid.NewGuid.ToString("N").Substring(0, 6) & ".pdf")
    ''' <summary>
    ''' Delivered messages are read as files from the "new" subfolder of this directory, and the
    ''' environment variable overrides the default path.
    ''' </summary>
    Private ReadOnly strCorreos As String = If(Environment.GetEnvironmentVariable("SELRARIX_CORREO_DIR"), "/tmp/selrarix-correo")

    Public Sub New()
        Entorno.Preparar("000009")
        ' Las variables de OpePrm como las deja Leer_Parametros, apuntando al servidor de correo local.
        mSvrSmtp = "127.0.0.1"
        ' The port falls back to 2525 when SELRARIX_SMTP_PORT is unset. The unreachable-server
        ' test overwrites it, and the next instance sets it again.
        mPtoSmtp = If(Environment.GetEnvironmentVariable("SELRARIX_SMTP_PORT"), "2525")
        mSegSmtp = "1"
        mDeEmi = "compras@selrarix.test" : mPswEmi = "clave" : mDeEmiAlt = ""
        mAsuEmi = "Orden de compra" : mMsgEmi = "Se adjunta orden de compra"
        mTelRem = "" : mEmaRem = ""
        ' The tests compare the Base64 of this exact content with the message body, so the content
        ' matters only as the bytes being checked.
        File.WriteAllText(strPdf, "%PDF-1.4 prueba")
    End Sub

    <Fact>
    Public Sub Reenvio_por_correo_llega_con_su_pdf_y_queda_en_OpeEnv()
        ' A fresh random address lets Single and the OpeEnv lookup find exactly this run's
        ' message, even when the mail folder holds older ones.
        Dim strPara As String = "prv" & Guid.NewGuid.ToString("N").Substring(0, 8) & "@example.test"
        Using avisos As New Avisos
            Dim frm As New frmOrd_ManEmail2
            frm.Show()
            frm.txtPara.Text = strPara
            frm.lblPdf.Text = strPdf
            frm.btnEnviar.PerformClick()
            Assert.Contains("Correo enviado a " & strPara, avisos.Todos())
        End Using

        ' Single throws when no file, or more than one file, contains the address, so this line
        ' also checks that the mail went out once.
        Dim strMsg As String = Directory.GetFiles(Path.Combine(strCorreos, "new")).Select(Function(f) File.ReadAllText(f)).Single(Function(t) t.Contains(strPara))
        Assert.Contains("attachment", strMsg.ToLower)
        ' The attachment travels as Base64, so finding the encoded PDF bytes in the message proves
        ' the file itself was attached.
        Assert.Contains(Convert.ToBase64String(File.ReadAllBytes(strPdf)), strMsg)
        Assert.Contains("Subject: Orden de compra", strMsg)

        Dim frmEnv As New frmOrd_ConEnv
        frmEnv.Show()
        ' The send leaves a row that the log form exposes through davEnv, with the recipient in
        ' aEma and the text in aMsg.
        Assert.Contains(frmEnv.davEnv.Cast(Of DataRowView), Function(r) r("aEma").ToString = strPara AndAlso r("aMsg").ToString = "Documento PDF reenviado - Ord.")
        frmEnv.Close()
    End Sub

    <Fact>
    Public Sub Servidor_de_correo_inalcanzable_da_el_mensaje_del_programa()
        ' Port 1 is expected to have no listener, so the connection fails and the form must show
        ' its own message.
        mPtoSmtp = "1"
        Using avisos As New Avisos
            Dim frm As New frmOrd_ManEmail2
            frm.Show()
            frm.txtPara.Text = "nadie@example.test"
            frm.lblPdf.Text = strPdf
            frm.btnEnviar.PerformClick()
            Assert.Contains("No se envió el correo electrónico.", avisos.Todos())
        End Using
    End Sub

    <Fact>
    Public Sub WhatsApp_autorizado_deja_el_mensaje_en_el_buzon()
        ' A new mailbox directory for each run means Directory.GetFiles below sees only this send.
        Dim strBuzon As String = Path.Combine(Path.GetTempPath(), "buzon" & Guid.NewGuid.ToString("N"))
        Environment.SetEnvironmentVariable("MENSAJERIA_BUZON", strBuzon)
        ' Builds a 40-character vector whose only "1" is the last position, the setting under
        ' which this test expects the send to go through.
        mVecAutPdv = StrDup(39, "0") & "1"
        Using avisos As New Avisos
            Dim frm As New frmOrd_ManEmailWA
            frm.Show()
            frm.txtPara.Text = "5215550001111"
            frm.lblPdf.Text = strPdf
            frm.btnEnviar.PerformClick()
            Assert.Contains("WhatsApp enviado a 5215550001111", avisos.Todos())
        End Using
        Dim strMsg As String = File.ReadAllText(Directory.GetFiles(strBuzon).Single())
        ' The written message carries the number with a leading "+", while the notice shows it as
        ' typed.
        Assert.Contains("Para: +5215550001111", strMsg)
        Assert.Contains("Pdf: " & strPdf, strMsg)
    End Sub

    <Fact>
    Public Sub WhatsApp_sin_autorizacion_dice_no_enviado()
        ' With no vector at all, the form has to answer "no enviado" instead of sending.
        mVecAutPdv = Nothing
        Using avisos As New Avisos
            Dim frm As New frmOrd_ManEmailWA
            frm.Show()
            frm.txtPara.Text = "5215550001111"
            frm.lblPdf.Text = strPdf
            frm.btnEnviar.PerformClick()
            Assert.Contains("WhatsApp no enviado", avisos.Todos())
        End Using
    End Sub

    <Fact>
    Public Sub Reenvio_por_correo_sin_pdf_llega_y_queda_en_OpeEnv()
        Dim strPara As String = "prv" & Guid.NewGuid.ToString("N").Substring(0, 8) & "@example.test"
        Using avisos As New Avisos
            Dim frm As New frmOrd_ManEmail2
            frm.Show()
            frm.txtPara.Text = strPara
            ' lblPdf keeps its designed value, so this send runs without the temporary PDF.
            frm.btnEnviar.PerformClick()
            Assert.Contains("Correo enviado a " & strPara, avisos.Todos())
        End Using
        ' The sending progress form must not stay visible once the send has finished.
        Assert.False(Application.OpenForms.OfType(Of frmOrd_ManEnviando).Any(Function(f) f.Visible))
        Assert.Contains(Directory.GetFiles(Path.Combine(strCorreos, "new")), Function(f) File.ReadAllText(f).Contains(strPara))
        ' Counting by the unique address makes one the only correct total.
        Assert.Equal(1, CInt(Consulta(modstrcnnBDOpe, "SELECT COUNT(*) FROM OpeEnv WHERE OpeEnv_Ema = '" & strPara & "' AND OpeEnv_Msg = 'Documento PDF reenviado - Ord.'")))
    End Sub
End Class
