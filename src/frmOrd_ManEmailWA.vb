' Lets a user pick a supplier and a PDF, then sends that PDF by WhatsApp through dllMensajeria,
' with System.Net.Mail e-mail routines alongside. On load the fields are cleared and the subject
' and body are filled from mAsuEmi and mMsgEmi. btnCli runs a supplier lookup dialog, and Leer_Prv
' copies the phone number from OpePrv into txtPara; btnPdf puts the chosen file path into lblPdf.
' btnEnviar then calls Enviar_WhatsApp, which reads txtPara and lblPdf directly and reports the
' outcome through the shared bolInter flag. The e-mail routines read the same text boxes and the
' module-level SMTP settings.
Namespace SelraRix
''' <summary>
''' Screen for resending a purchase-order PDF to a supplier by WhatsApp. The phone number comes from
''' the supplier picked with btnCli, and the file comes from btnPdf. The email routines are for
''' frmOrd_ManEmail2, the e-mail twin, which inherits this screen and sends with Enviar_Email.
''' </summary>
Public Class frmOrd_ManEmailWA
    Private claExhibeLogo As New claseExhibeLogo

    Private cnnBDOpeCli As New SqlClient.SqlConnection
    Private cnnBDOpePrv As New SqlClient.SqlConnection
    Private dapCli As New SqlClient.SqlDataAdapter
    Private cmdCli As New SqlClient.SqlCommand
    Private darCli As SqlClient.SqlDataReader
    Private dasCli As New DataSet
    Private strCli As String

    Private dapProveedores As New SqlClient.SqlDataAdapter
    Private cmdProveedores As New SqlClient.SqlCommand
    Private darProveedores As SqlClient.SqlDataReader
    Private dasProveedores As New DataSet
    Private strProveedores As String
    Private strMensaje As String
    Private strAdj As String
    Private strPF As String
    ''' <summary>
    ''' Protected so a derived form can read the addresses that Leer_Prv or Leer_Cli leave here;
    ''' both reset it to "" before querying.
    ''' </summary>
    Protected strEmail As String
    Protected strEmail2 As String
    Private intSel As Integer
    Private intSsl As Integer
    Private bolSsl As Boolean
    Private bolExistePrv As Boolean
    Private imgLogo As Image
    Private ofd As New OpenFileDialog
    Private strClave As String = "0001"
    ''' <summary>
    ''' Written by Leer_Prv and by Enviar_WhatsApp, so it holds whichever ran last.
    ''' </summary>
    Private strTel As String
    Private strPath1 As String

    ''' <summary>
    ''' Set False at the start of a send attempt and True only once the send call returns without
    ''' throwing; btnEnviar picks its result message from it.
    ''' </summary>
    Friend bolInter As Boolean
    Private text2 As String
    Private text3 As String
    Private text4 As String
    Private text5 As String

    ''' <summary>
    ''' Six characters taken from the PDF path in Enviar_WhatsApp and passed to the messaging call.
    ''' </summary>
    Private strFolio As String

    Private Sub frmOrd_ManEmail2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Picks the 32-bit Program Files folder on 64-bit Windows and the normal one otherwise,
        ' storing the folder path in strPF.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If

        ' Clearing runs before the subject and body are set, and it does not touch txtAsunto or
        ' txtMensaje, so the defaults loaded next stay in place.
        Inicializa_Campos()

        txtAsunto.Text = mAsuEmi.Trim
        txtMensaje.Text = mMsgEmi.Trim

        Dim claseResizeForm As New claseResizeForm
        ' Resizing comes before CenterToScreen so that centering uses the final size.
        claseResizeForm.ResizeForm(Me, mWidht, mHeight)
        Me.CenterToScreen()

        Dim claseLogoSierra As New claseLogoSierra
        claseLogoSierra.clase_ExhibeLogo()
        ' The logo and icon are optional; a failure is swallowed so the form still opens.
        Try
            Me.PicLogo.Image = claseLogoSierra.clase_picLogo1c
        Catch ex As Exception

        End Try

        Try
            Me.Icon = claseLogoSierra.clase_icon
        Catch ex As Exception

        End Try

        txtPara.Focus()

    End Sub


    Private Sub tsBtnIni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        txtPara.Text = ""
        txtCopia.Text = ""
        lblPdf.Text = ""
    End Sub


    Protected Overridable Sub btnEnviar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnviar.Click
        Dim bol As Boolean = True
        ' A blank or whitespace-only phone shows an error beside txtPara and sends nothing.
        If Len(txtPara.Text.Trim) > 0 Then
            ErrorProv.SetError(txtPara, "")
            If txtPara.Text <> "" Then

                ' Sending also depends on the character at position 40 of mVecAutPdv being "1";
                ' any other value skips Enviar_WhatsApp.
                If Mid(mVecAutPdv, 40, 1) = "1" Then
                    Me.Enviar_WhatsApp()
                End If

            End If
            ' bol is always True, so the second case matches a successful send. The message
            ' reflects bolInter as Enviar_WhatsApp left it.
            Select Case bolInter
                Case False
                    MessageBox.Show("WhatsApp no enviado a " & Me.txtPara.Text.Trim & ".", "WhatsApp no Enviado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case bol
                    MessageBox.Show("WhatsApp enviado a " & Me.txtPara.Text.Trim, "WhatsApp Enviado...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Select
            Beep()

        Else
            ErrorProv.SetError(txtPara, "Debe indicar un teléfono")
        End If
        txtPara.Focus()
    End Sub

    Protected Overridable Sub btnCli_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCli.Click
        Dim consultaprv As New frmOrd_ConsultaProveedores
        consultaprv.ShowDialog()
        ' An empty modClavePrv after the dialog closes is taken to mean no supplier was chosen.
        If modClavePrv = "" Then
            txtPara.Focus()
        Else
            ' Leer_Prv reads modClavePrv and fills strTel, which is "" when the supplier has no
            ' readable phone or the lookup fails.
            Leer_Prv()
            Try
                txtPara.Text = strTel
            Catch ex As Exception
                txtPara.Text = ""
            End Try
        End If
    End Sub

    Private Sub btnPdf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPdf.Click

        ofd.InitialDirectory = mPathOrdCom
        ofd.Filter = "pdf files |*.pdf"

        ' If the dialog is cancelled, lblPdf and strAdj keep the previous selection.
        If ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            strAdj = ofd.FileName
            lblPdf.Text = strAdj.Trim()
            strPath1 = strAdj
        Else
            Exit Sub
        End If

    End Sub

    Protected Sub Enviar_Email()
        Cursor.Current = Cursors.WaitCursor

        Dim mailMessage As System.Net.Mail.MailMessage
        Dim smtpClient As New System.Net.Mail.SmtpClient

        mailMessage = New System.Net.Mail.MailMessage()

        intSsl = mSegSmtp

        ' mSegSmtp = 1 turns SSL off. 0 and any other value turn it on.
        Select Case intSsl
            Case 0
                bolSsl = True
            Case 1
                bolSsl = False
            Case Else
                bolSsl = True
        End Select

        ' Cleared before the attempt so that a thrown exception leaves it False.
        bolInter = False
        Try
            ' When the alternate account mDeEmiAlt is set, it authenticates, but From is still
            ' mDeEmi.
            If mDeEmiAlt = "" Then
                smtpClient.Credentials = New System.Net.NetworkCredential(mDeEmi, mPswEmi)
            Else
                smtpClient.Credentials = New System.Net.NetworkCredential(mDeEmiAlt, mPswEmiAlt)
            End If
            smtpClient.Port = mPtoSmtp
            smtpClient.Host = mSvrSmtp
            smtpClient.EnableSsl = bolSsl


            mailMessage = New System.Net.Mail.MailMessage()
            With mailMessage
                .From = New System.Net.Mail.MailAddress(mDeEmi)
                .To.Add(txtPara.Text.Trim)
                ' CC is added only when txtCopia has text, because adding an empty address would
                ' throw.
                If Len(txtCopia.Text.Trim) > 0 Then .CC.Add(txtCopia.Text.Trim)
                .Subject = txtAsunto.Text.Trim
                .Body = txtMensaje.Text.Trim

                ' The PDF is attached only when lblPdf holds a path, so the mail can also go out
                ' with no attachment.
                If Len(lblPdf.Text.Trim) > 0 Then
                    .Attachments.Add(New System.Net.Mail.Attachment(lblPdf.Text.Trim))
                End If
            End With
            smtpClient.Send(mailMessage)
            bolInter = True
            ' Disposing the attachments releases the open handle on the PDF file.
            mailMessage.Attachments.Dispose()

        Catch ex As Exception
            ' Any failure, including a bad address, is shown in full and leaves bolInter False.
            ' The cursor is restored either way.
            MsgBox(ex.ToString)
        End Try
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Same as Enviar_Email, except that it does not touch bolInter and builds the Attachment from
    ''' lblPdf before the Try block.
    ''' </summary>
    Private Sub Enviar_Email2()
        Cursor.Current = Cursors.WaitCursor

        Dim mailMessage As System.Net.Mail.MailMessage
        Dim mailAttachement As New System.Net.Mail.Attachment(lblPdf.Text.Trim)
        Dim smtpClient As New System.Net.Mail.SmtpClient

        mailMessage = New System.Net.Mail.MailMessage()

        intSsl = mSegSmtp

        Select Case intSsl
            Case 0
                bolSsl = True
            Case 1
                bolSsl = False
            Case Else
                bolSsl = True
        End Select

        Try
            If mDeEmiAlt = "" Then
                smtpClient.Credentials = New System.Net.NetworkCredential(mDeEmi, mPswEmi)
            Else
                smtpClient.Credentials = New System.Net.NetworkCredential(mDeEmiAlt, mPswEmi)
            End If
            smtpClient.Port = mPtoSmtp
            smtpClient.Host = mSvrSmtp
            smtpClient.EnableSsl = bolSsl


            mailMessage = New System.Net.Mail.MailMessage()
            With mailMessage
                .From = New System.Net.Mail.MailAddress(mDeEmi)
                .To.Add(txtPara.Text.Trim)
                If Len(txtCopia.Text.Trim) > 0 Then .CC.Add(txtCopia.Text.Trim)
                .Subject = txtAsunto.Text.Trim
                .Body = txtMensaje.Text.Trim

                If Len(lblPdf.Text.Trim) > 0 Then
                    .Attachments.Add(mailAttachement)
                End If
            End With
            smtpClient.Send(mailMessage)
            mailMessage.Attachments.Dispose()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Sends only the subject and body with no attachment, using the same SMTP setup as
    ''' Enviar_Email.
    ''' </summary>
    Private Sub Enviar_Email3()
        Cursor.Current = Cursors.WaitCursor

        Dim mailMessage As System.Net.Mail.MailMessage
        Dim smtpClient As New System.Net.Mail.SmtpClient

        mailMessage = New System.Net.Mail.MailMessage()

        intSsl = mSegSmtp

        Select Case intSsl
            Case 0
                bolSsl = True
            Case 1
                bolSsl = False
            Case Else
                bolSsl = True
        End Select

        Try
            If mDeEmiAlt = "" Then
                smtpClient.Credentials = New System.Net.NetworkCredential(mDeEmi, mPswEmi)
            Else
                smtpClient.Credentials = New System.Net.NetworkCredential(mDeEmiAlt, mPswEmi)
            End If
            smtpClient.Port = mPtoSmtp
            smtpClient.Host = mSvrSmtp
            smtpClient.EnableSsl = bolSsl


            mailMessage = New System.Net.Mail.MailMessage()
            With mailMessage
                .From = New System.Net.Mail.MailAddress(mDeEmi)
                .To.Add(txtPara.Text.Trim)
                If Len(txtCopia.Text.Trim) > 0 Then .CC.Add(txtCopia.Text.Trim)
                .Subject = txtAsunto.Text.Trim
                .Body = txtMensaje.Text.Trim
            End With
            smtpClient.Send(mailMessage)
            mailMessage.Attachments.Dispose()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        Cursor.Current = Cursors.Default

    End Sub


    Private Sub Leer_Prv()

        Try

            ' All outputs are reset first, so a missing supplier or a failed query leaves them
            ' empty and bolExistePrv False.
            bolExistePrv = False
            strTel = ""
            strEmail = ""
            strEmail2 = ""

            cnnBDOpePrv.ConnectionString = modstrcnnBDOpe

            cnnBDOpePrv.Open()
            Dim objClave As Object = DBNull.Value
            ' An empty key is sent as DBNull. Comparing a column with NULL matches no row, so the
            ' fields stay blank.
            If modClavePrv.Trim <> "" Then objClave = modClavePrv.Trim
            strProveedores = "SELECT * FROM OpePrv " & _
                             "WHERE OpePrv_Cve = @Cve"

            cmdProveedores = New SqlClient.SqlCommand(strProveedores, cnnBDOpePrv)
            cmdProveedores.Parameters.AddWithValue("@Cve", objClave)
            dapProveedores.SelectCommand = New SqlClient.SqlCommand(strProveedores, cnnBDOpePrv)
            dapProveedores.SelectCommand.Parameters.AddWithValue("@Cve", objClave)
            ' Only the command's reader is executed; the adapter is configured but never filled
            ' here.
            darProveedores = cmdProveedores.ExecuteReader

            If darProveedores.HasRows = True Then
                If darProveedores.Read() Then
                    Try
                        ' The columns are read by zero-based position: 7 for the phone, 9 and 28
                        ' for e-mails. GetString throws on a DB null or a non-string value, and
                        ' each catch turns that into "".
                        strTel = darProveedores.GetString(7).Trim
                    Catch ex As Exception
                        strTel = ""
                    End Try
                    Try
                        strEmail = darProveedores.GetString(9).Trim
                    Catch ex As Exception
                        strEmail = ""
                    End Try
                    Try
                        strEmail2 = darProveedores.GetString(28).Trim
                    Catch ex As Exception
                        strEmail2 = ""
                    End Try
                    bolExistePrv = True
                End If
            End If

        Catch ErrorLeer As Exception
            MessageBox.Show(ErrorLeer.Message.ToString)
        Finally
            cmdProveedores.Dispose()
            dapProveedores.Dispose()
            If darProveedores IsNot Nothing Then darProveedores.Close()
            cnnBDOpePrv.Close()
            cnnBDOpePrv.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Same lookup pattern as Leer_Prv, but against OpeCli by modClaveCli. It fills only strEmail
    ''' and strEmail2 and sets no found flag.
    ''' </summary>
    Private Sub Leer_Cli()
        Try
            strEmail = ""
            strEmail2 = ""

            cnnBDOpeCli.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCli.Open()
            Dim objClave As Object = DBNull.Value
            If modClaveCli.Trim <> "" Then objClave = modClaveCli.Trim
            strCli = "SELECT * FROM OpeCli " & _
                     "WHERE OpeCli_Cve = @Cve"

            cmdCli = New SqlClient.SqlCommand(strCli, cnnBDOpeCli)
            cmdCli.Parameters.AddWithValue("@Cve", objClave)
            dapCli.SelectCommand = New SqlClient.SqlCommand(strCli, cnnBDOpeCli)
            dapCli.SelectCommand.Parameters.AddWithValue("@Cve", objClave)
            darCli = cmdCli.ExecuteReader

            If darCli.HasRows = True Then

                If darCli.Read() Then
                    Try
                        strEmail = darCli.GetString(9).Trim
                    Catch ex As Exception
                        strEmail = ""
                    End Try
                    Try
                        strEmail2 = darCli.GetString(28).Trim
                    Catch ex As Exception
                        strEmail2 = ""
                    End Try
                End If

            End If

        Catch ErrorLeer As Exception
            MessageBox.Show(ErrorLeer.Message.ToString)
            Exit Sub
        Finally
            cmdCli.Dispose()
            dapCli.Dispose()
            If darCli IsNot Nothing Then darCli.Close()
            cnnBDOpeCli.Close()
            cnnBDOpeCli.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Builds a SQL literal. Blank input becomes the bare word NULL; otherwise single quotes are
    ''' doubled and the trimmed text is quoted, so "O'Neil" becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" + strValor.Trim + "'"
        End If
    End Function
    ''' <summary>
    ''' The number sent to is the text in txtPara. A "+" is added in front only when it is not
    ''' empty, so mTel is either "" or "+" followed by the digits.
    ''' </summary>
    Friend Sub Enviar_WhatsApp()

        strTel = txtPara.Text.Trim
        mTel = strTel
        If Not strTel = "" Then
            mTel = "+" & strTel
        End If

        ' The path is read from the label at send time, so it is whatever btnPdf last chose, or ""
        ' after clearing.
        strPath1 = Me.lblPdf.Text

        Try
            ' Mid is 1-based, so this takes characters 36 to 41 of the path. On a shorter path Mid
            ' returns fewer characters or "" rather than throwing.
            strFolio = Mid(strPath1, 36, 6)
        Catch ex As Exception
            strFolio = "."
        End Try

        ' Empty sender phone and e-mail values become "." before the call. The substitution is
        ' written back into mTelRem and mEmaRem, so it persists after this call.
        If mTelRem = "" Then
            mTelRem = "."
        End If

        If mEmaRem = "" Then
            mEmaRem = "."
        End If

        Try

            bolInter = False

            ' Success here means only that EnviarWhatsapp returned without throwing; the returned
            ' RespuestaEnvio is not examined.
            Dim RespEnv As dllMensajeria.RespuestaEnvio = _
                dllMensajeria.Mensajes.EnviarWhatsapp(mTel, strFolio, mEmaRem, mTelRem, strPath1)
            bolInter = True

        Catch ex As Exception
            MessageBox.Show("Error inesperado: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Inicializa_Campos()
    End Sub

    ''' <summary>
    ''' Clears the recipient, copy and attachment path. The subject and body are kept.
    ''' </summary>
    Private Sub Inicializa_Campos()
        txtPara.Text = ""
        txtCopia.Text = ""
        lblPdf.Text = ""
    End Sub

End Class
End Namespace
