Option Strict Off
Option Explicit On

Imports System.Net.Mail

Namespace SelraRix
Partial Public Class frmOrd_OrdenesDeCompra
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Sends the purchase-order PDF by SMTP and sets bolInter to True only once Send succeeds, so
    ''' callers can tell whether the mail left. The file path, the SSL choice, the sender account
    ''' and the recipients all come from form and module fields. Any error is shown in a message box
    ''' rather than thrown.
    ''' </summary>
    Private Sub Enviar_Email3()

        Dim attachment As System.Net.Mail.Attachment

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' The document date is formatted as dd-MM-yyyy here because it appears only in the subject
        ' line, unlike the yyyyMMdd form used for database inserts.
        strFechaG = Format(dtpFec.Value.Date, "dd-MM-yyyy").ToString
        Try
            ' Reset first so that a failure at any later step leaves bolInter False.
            bolInter = False

            ' The PDF is expected in a subfolder named after the current year, with a file name
            ' made of mFac, mFec and mCli separated by spaces.
            strPath1 = mPathOrdCom & Today.Year.ToString & "\" & mFac & " " & mFec & " " & mCli & ".pdf"
            Try
                ' If Trim throws, as it does when mCopia is Nothing, the copy address falls back
                ' to empty and the CC step below is skipped.
                mCopia = mCopia.Trim
            Catch ex As Exception
                mCopia = ""
            End Try
            modNombreEmpresa = modNombreEmpresa.Trim
            intSsl = mSegSmtp
            ' mSegSmtp 1 turns SSL off. Both 0 and any other value turn it on, so SSL is the
            ' default.
            Select Case intSsl
                Case 0
                    bolSsl = True
                Case 1
                    bolSsl = False
                Case Else
                    bolSsl = True
            End Select
            ' The attachment is created before the inner Try. A missing PDF therefore makes the
            ' constructor throw to the outer Catch, and no mail object is built.
            attachment = New System.Net.Mail.Attachment(strPath1)
            Dim SmtpMail As New SmtpClient
            Dim correo As New MailMessage
            Try
                ' When an alternate account mDeEmiAlt is set, it supplies both the credentials and
                ' the From address, which keeps the login and the sender paired.
                If mDeEmiAlt = "" Then
                    SmtpMail.Credentials = New System.Net.NetworkCredential(mDeEmi, mPswEmi)
                Else
                    SmtpMail.Credentials = New System.Net.NetworkCredential(mDeEmiAlt, mPswEmiAlt)
                End If
                SmtpMail.Port = mPtoSmtp
                SmtpMail.Host = mSvrSmtp
                SmtpMail.EnableSsl = bolSsl
                correo = New MailMessage
                With correo
                    If mDeEmiAlt = "" Then
                        .From = New MailAddress(mDeEmi)
                    Else
                        .From = New MailAddress(mDeEmiAlt)
                    End If
                    ' strEmail1 is the only required recipient. strEmail2 and the general copy
                    ' address mCopia are added as CC only when they are non-empty.
                    .To.Add(strEmail1)
                    If Len(strEmail2) > 0 Then
                        .CC.Add(strEmail2)
                    End If
                    strEmaGrl = mCopia
                    If Len(strEmaGrl) > 0 Then .CC.Add(strEmaGrl)
                    .Subject = "Orden de Compra OC F" & txtFac.Text & " " & strFechaG & " de " & modNombreEmpresa
                    .Body = "  ** Se adjunta Orden de Compra **"
                    .Attachments.Add(attachment)
                End With
                Try
                    SmtpMail.Send(correo)
                    bolInter = True
                    ' The attachments are released right after a successful send so the PDF file
                    ' is no longer held open. The Finally block below disposes the remaining
                    ' objects on every path.
                    correo.Attachments.Dispose()
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            Finally
                correo.Dispose()
                SmtpMail.Dispose()
                attachment.Dispose()
            End Try
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Writes a purchase-order header to OpePre on the corporate server and then its lines through
    ''' Grabar_Cdx2. The document key comes from a folio stored procedure. Each server step checks
    ''' bolErrCnx and stops before later inserts when a connection error has been flagged.
    ''' </summary>
    Private Sub Grabar_PresupEnSvrCorp()

        strTip = "F"
        Tipo_de_Cambio()

        ' The currency code is "0" when radP is checked and "1" otherwise.
        If radP.Checked = True Then
            strMon = "0"
        Else
            strMon = "1"
        End If

        Try
            ' With Option Strict Off, the label text is converted implicitly. Non-numeric text
            ' throws, and the value falls back to 0.
            decPiv = lblIva.Text
        Catch ex As Exception
            decPiv = 0
        End Try
        Try
            decIva = txtIva.Text
        Catch ex As Exception
            decIva = 0
        End Try
        ' For the currency selected by radD, the IVA amount is multiplied by the exchange rate,
        ' e.g. 16 × 20 = 320.
        If radD.Checked = True Then decIva = decIva * decTca

        ' An empty tax-table code is filled from the second character of modVecFac.
        If Len(txtTabIva.Text.Trim) = 0 Then txtTabIva.Text = Mid(modVecFac, 2, 1)
        ' Regular documents get a six-digit zero-padded folio, so folio 42 gives "000042". The
        ' other branch, taken when bolImp is True, uses a leading "1" plus five digits, so 42
        ' gives "100042". strClaveP prefixes modAno to that folio.
        If bolImp = False Then

            strIncFolio = "EXEC dbo.sp_FolioPre "

            Genera_folioOpeSvrCorp()
            strClaveP = modAno & StrDup(6 - Len(intFolio.ToString), "0") & intFolio.ToString
            strFolio = StrDup(6 - Len(intFolio.ToString), "0") & intFolio.ToString
            If bolErrCnx = True Then Exit Sub
        Else
            strIncFolio = "EXEC dbo.sp_FolioImp "
            Genera_folioOpeSvrCorp()
            strClaveP = modAno & "1" & StrDup(5 - Len(intFolio.ToString), "0") & intFolio.ToString
            strFolio = "1" & StrDup(5 - Len(intFolio.ToString), "0") & intFolio.ToString
            If bolErrCnx = True Then Exit Sub
        End If

        strCC = "1"
        If chkFac.Checked = True Then
            staFac = "1"
            modFacturar = "FACTURAR"
        Else
            staFac = "0"
            modFacturar = ""
        End If

        ' Both the document date and today's date are stored as yyyyMMdd strings.
        strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString
        strFechaG2 = Format(CDate(Today.Date.ToShortDateString), "yyyyMMdd").ToString

        strOrdCom = txtFac.Text
        strOrdPor = "Email"
        strAgeX = modAge
        strDesEsp = ""
        mDesEsp = strDesEsp
        strDesLey = ""
        mDesLey = strDesLey
        ' The delivery date equals the document date, with a fixed 08:00 a.m. delivery hour and
        ' zero advance. The m-prefixed fields receive the same values.
        strFechaEntG = strFechaG
        mFecEnt = dtpFec.Value.Date
        strHorEnt = "08:00 a.m."
        mHorEnt = strHorEnt
        decAnt = 0
        mdecAnt = decAnt
        ' The VALUES list is positional, so its 23 entries must stay in OpePre's column order.
        ' Adding or moving a value shifts every later column. Each value goes through PreparaStr.
        strCompras = "INSERT INTO OpePre VALUES (" & _
            PreparaStr(strClaveP) & "," & _
            PreparaStr(mCveIdeCli) & "," & _
            PreparaStr(strFechaG) & "," & _
            PreparaStr(decTca) & "," & _
            PreparaStr(decPiv) & "," & _
            PreparaStr(decIva) & "," & _
            PreparaStr(strMon) & "," & _
            PreparaStr(txtTabIva.Text.Trim) & "," & _
            PreparaStr("0") & "," & _
            PreparaStr(strOrdCom) & "," & _
            PreparaStr(strOrdPor) & "," & _
            PreparaStr(strAgeX) & "," & _
            PreparaStr(strCC) & "," & _
                PreparaStr(staFac) & "," & _
                PreparaStr("0") & "," & _
            PreparaStr(strFechaG2) & "," & _
            PreparaStr(0) & "," & _
            PreparaStr(0) & "," & _
            PreparaStr(strDesEsp) & "," & _
            PreparaStr(strDesLey) & "," & _
            PreparaStr(strFechaEntG) & "," & _
            PreparaStr(strHorEnt) & "," & _
            PreparaStr(decAnt) & _
        ")"
        ' The SQL is handed over both as dapCompras.InsertCommand and as strDatos before
        ' Actualiza_datosSvrCorp runs. bolErrCnx is checked afterwards so that no lines are
        ' written under a header that reported an error.
        dapCompras.InsertCommand = New SqlClient.SqlCommand(strCompras, cnnBDOpe)
        strDatos = strCompras
        Actualiza_datosSvrCorp()
        If bolErrCnx = True Then Exit Sub

        ' The lines are keyed by strClaveP, so this call must come after the header key is built.
        Grabar_Cdx2()

    End Sub
    ''' <summary>
    ''' Runs the folio command in strIncFolio against the local database and stores the scalar
    ''' result in intFolio. Callers must set strIncFolio first. Errors are shown to the user instead
    ''' of being flagged.
    ''' </summary>
    Private Sub Genera_folioOpe()
        Try
            cnnBDCntfolio.ConnectionString = modstrcnnBDOpe
            cnnBDCntfolio.Open()
            cmdFolio = New SqlClient.SqlCommand(strIncFolio, cnnBDCntfolio)
            intFolio = cmdFolio.ExecuteScalar
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdFolio.Dispose()
            cnnBDCntfolio.Close()
            cnnBDCntfolio.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Same as Genera_folioOpe but against the corporate connection. A failure sets bolErrCnx
    ''' instead of showing a message, so the caller decides whether to stop.
    ''' </summary>
    Private Sub Genera_folioOpeSvrCorp()
        Try
            cnnBDCntfolio.ConnectionString = strcnnBDOpeSvrCorp
            cnnBDCntfolio.Open()
            cmdFolio = New SqlClient.SqlCommand(strIncFolio, cnnBDCntfolio)
            intFolio = cmdFolio.ExecuteScalar
        Catch ex As Exception
            bolErrCnx = True
        Finally
            cmdFolio.Dispose()
            cnnBDCntfolio.Close()
            cnnBDCntfolio.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Inserts one OpeMpr row per line in davCdx under strClaveP, opening the corporate connection
    ''' once and closing it after the loop. A column that is missing or cannot be converted falls
    ''' back to an empty string or 0 instead of aborting the loop.
    ''' </summary>
    Private Sub Grabar_Cdx2()

        cnnBDOpe.ConnectionString = strcnnBDOpeSvrCorp
        cnnBDOpe.Open()
        For intI As Integer = 0 To davCdx.Count - 1
            ' Moving the grid's current row and then reading davCdx at that index reads row intI.
            grdCdx.CurrentRowIndex = intI
            Try
                strCveIns = davCdx.Item(grdCdx.CurrentRowIndex)("aIns").ToString.Trim
            Catch ex As Exception
                strCveIns = ""
            End Try
            Try
                decCan = davCdx.Item(grdCdx.CurrentRowIndex)("aCan")
            Catch ex As Exception
                decCan = 0
            End Try
            Try
                decUni = davCdx.Item(grdCdx.CurrentRowIndex)("aUni")
            Catch ex As Exception
                decUni = 0
            End Try
            Try
                decIva = davCdx.Item(grdCdx.CurrentRowIndex)("aIva")
            Catch ex As Exception
                decIva = 0
            End Try
            Try
                strTxt = davCdx.Item(grdCdx.CurrentRowIndex)("aTxt").ToString.Trim
            Catch ex As Exception
                strTxt = ""
            End Try
            ' There are seven positional values, and the fifth is always 0.
            strCompras = "INSERT INTO OpeMpr VALUES (" & _
            PreparaStr(strClaveP) & "," & _
            PreparaStr(strCveIns) & "," & _
            PreparaStr(decCan) & "," & _
            PreparaStr(decUni) & "," & _
            PreparaStr(0) & "," & _
            PreparaStr(decIva) & "," & _
            PreparaStr(strTxt) & _
            ")"
            dapCompras.InsertCommand = New SqlClient.SqlCommand(strCompras, cnnBDOpe)
            strDatos = strCompras
            ' Each line is sent separately, and bolErrCnx is not checked inside the loop.
            Actualiza_datosSvrCorp2()
        Next intI
        cnnBDOpe.Close()
        cnnBDOpe.Dispose()

    End Sub
    ''' <summary>
    ''' Logs the sent e-mail to OpeEnv through the local Actualiza_datos. The log stores today's
    ''' date, the supplier code and name, the recipient, the subject and strMensaje.
    ''' </summary>
    Private Sub Grabar_Mail()

        strFechaG = Format(Today.Date, "yyyyMMdd").ToString
        strFec = Format(Today.Date, "dd-MM-yyyy").ToString
        ' mAsuEmi is appended with no separator, giving the order number, a space, the dd-MM-yyyy
        ' date and then mAsuEmi.
        strAsunto = txtFac.Text & " " & strFec & mAsuEmi
        strCompras = "INSERT INTO OpeEnv VALUES (" & _
            PreparaStr(strFechaG) & "," & _
            PreparaStr("0") & "," & _
            PreparaStr(txtPrv.Text.Trim) & "," & _
            PreparaStr(lblPrv.Text.Trim) & "," & _
            PreparaStr(strEmail1.Trim) & "," & _
            PreparaStr(strAsunto) & "," & _
            PreparaStr(strMensaje) & _
            ")"
        dapCompras.InsertCommand = New SqlClient.SqlCommand(strCompras, cnnBDOpe)
        strDatos = strCompras
        Actualiza_datos()

    End Sub

    ''' <summary>
    ''' modComent is split into a one-character type, which goes to txtTipIns, and the rest, which
    ''' goes to txtIns. The caret is placed at the end of lblIns so the user types after the
    ''' existing text.
    ''' </summary>
    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        txtTipIns.Text = Mid(modComent, 1, 1)
        txtIns.Text = Mid(modComent, 2)
        lblIns.Enabled = True
        lblIns.Focus()
        lblIns.SelectionStart = Len(lblIns.Text)
    End Sub

    ''' <summary>
    ''' intMax must be set before this call because it becomes the bar's upper bound. Each
    ''' PerformStep advances the bar by 1.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub


    ''' <summary>
    ''' Enter, Tab and Escape are swallowed. Digits and other control keys such as Backspace pass
    ''' through, and every other key is rejected.
    ''' </summary>
    Private Sub txtAge_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Key codes 13 and 40 are Enter and Down arrow. The code is left-padded to four characters, so
    ''' "7" becomes "0007", and that change fires TextChanged, which performs the lookup.
    ''' </summary>
    Private Sub txtAge_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = 13 Or e.KeyCode = 40 Then
            txtAge.Text = StrDup(4 - Len(txtAge.Text), "0") & txtAge.Text
            txtTca.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The lookup is skipped while bLoad is True and runs only when the code has exactly four
    ''' characters. A missing agent keeps focus in the box and shows an error marker.
    ''' </summary>
    Private Sub txtAge_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If bLoad = False Then
            If Len(txtAge.Text) = 4 Then
                strCveAge = txtAge.Text
                Leer_Agente()
                If bolExisteAge = True Then
                    ErrorProv.SetError(txtAge, "")
                    txtTca.Focus()
                Else
                    Beep()
                    ErrorProv.SetError(txtAge, "No existe el agente")
                    txtAge.Focus()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Looks up strCveAge in OpeAge with a parameterized query. It sets bolExisteAge and strNomAge,
    ''' the trimmed second column, from the first row read through cmdAge. Both values are reset
    ''' first so a failed lookup reports "not found".
    ''' </summary>
    Private Sub Leer_Agente()
        Try
            strNomAge = ""
            bolExisteAge = False
            cnnBDOpeAge.ConnectionString = modstrcnnBDOpe
            cnnBDOpeAge.Open()
            strAge = "SELECT * FROM OpeAge WHERE OpeAge_Cve = @Cve"
            cmdAge = New SqlClient.SqlCommand(strAge, cnnBDOpeAge)
            cmdAge.Parameters.AddWithValue("@Cve", strCveAge)
            dapAge.SelectCommand = New SqlClient.SqlCommand(strAge, cnnBDOpeAge)
            dapAge.SelectCommand.Parameters.AddWithValue("@Cve", strCveAge)
            darAge = cmdAge.ExecuteReader
            If darAge.HasRows = True Then
                If darAge.Read Then
                    Try
                        ' A null or non-string second column throws here, which leaves the name
                        ' empty while the agent still counts as existing.
                        strNomAge = darAge.GetString(1).Trim
                    Catch ex As Exception
                        strNomAge = ""
                    End Try
                    bolExisteAge = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdAge IsNot Nothing Then cmdAge.Dispose()
            dapAge.Dispose()
            If darAge IsNot Nothing Then darAge.Close()
            cnnBDOpeAge.Close()
            cnnBDOpeAge.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' After the dialog closes, an empty modClaveAge means nothing was chosen. Otherwise the code
    ''' is padded to four characters and looked up. Setting txtAge.Text can also trigger the
    ''' TextChanged lookup.
    ''' </summary>
    Private Sub mnuConAge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConAge.Click
        Dim frm As New frmOrd_ConsultarAgentes

        frm.ShowDialog()
        If modClaveAge = "" Then
            txtAge.Focus()
        Else
            txtAge.Text = modClaveAge
            txtAge.Text = StrDup(4 - Len(txtAge.Text), "0") & txtAge.Text
            strCveAge = txtAge.Text
            Leer_Agente()
            txtTca.Focus()
        End If

    End Sub

    Private Sub mnuAltAge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltAge.Click
        Dim frm As New frmOrd_AltaAgente

        frm.ShowDialog()
        txtAge.Focus()

    End Sub

    ''' <summary>
    ''' Loads a requisition into the form. A source warehouse is required first, and modTip and mReq
    ''' are set before the search dialog opens. An empty modClave after the dialog means it was
    ''' cancelled.
    ''' </summary>
    Private Sub ConsultarRequisicionesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarRequisicionesToolStripMenuItem.Click

        If Len(txtAlm.Text) = 0 Then
            Beep()
            ErrorProv.SetError(txtAlm, "Debe indicar un número de almacén origen.")
            txtAlm.Focus()
            Exit Sub
        End If
        ErrorProv.SetError(txtAlm, "")

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        modTip = 0
        mReq = 1

        Dim frm As New frmOrd_ConsultarOrdCom
        frm.ShowDialog()
        If modClave = "" Then
            txtTipIns.Focus()
            Exit Sub
        End If

        Proceso_CargarOrdenDeCompra()

        ' A requisition with lines switches the form into read-only requisition mode by hiding the
        ' edit buttons. One with no lines left is reported as fully supplied, and the form is
        ' reset while the current order number is kept.
        If bolExisteDoc = False Then
            If davCdx.Count > 0 Then
                Inicializar_Insumo()
                btnBorrar.Visible = False
                btnGrabar.Visible = False
                btnLimpiar.Visible = False
                ActivarInactivar_Grabar(True)
                fraOc.Visible = True
                FraPenFac.Visible = False
                lblTitOc.Text = "Requisición"
                ToolTip1.SetToolTip(lblOc, "Requisición")
                Try
                    ' Characters 5 through 10 of the key are shown as the requisition number.
                    lblOc.Text = Mid(modClave, 5, 6)
                Catch ex As Exception
                    lblOc.Text = ""
                End Try
            Else
                MessageBox.Show("La requisición " + Mid(modClave, 5, 6) + "," + Chr(13) + "ya fué surtida totalmente.", "Status", MessageBoxButtons.OK, MessageBoxIcon.Information)

                strFac = txtFac.Text

                Inicializar_Campos()
                Inicializar_Insumo()
                Exhibe_Parametros()
                txtFac.Text = strFac
            End If
        End If
        txtTipIns.Focus()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
    ''' <summary>
    ''' Leer_OrdenDeCompra sets bolExisteDoc, and lines and totals are loaded only when it is False.
    ''' Any exception here is swallowed silently.
    ''' </summary>
    Private Sub Proceso_CargarOrdenDeCompra()

        Try
            strClave = modClave
            Leer_OrdenDeCompra()
            If bolExisteDoc = False Then
                strClave = modClave
                Leer_Cdx()
                Calcula_total()
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Fills davCdxIns from vwMoc for key strClave and adjusts it for packaging. Registra_Cdx runs
    ''' after the Finally, so it is reached even when the query fails.
    ''' </summary>
    Private Sub Leer_Cdx()
        Try
            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()
            strCdxIns = "SELECT * FROM vwMoc WHERE aCve = @Cve"
            dapCdxIns.SelectCommand = New SqlClient.SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            dapCdxIns.SelectCommand.Parameters.AddWithValue("@Cve", strClave)
            dasCdxIns = New DataSet
            dapCdxIns.Fill(dasCdxIns, "tblcdxIns")
            If Not dasCdxIns Is Nothing Then
                davCdxIns = New DataView
                ' The table is filled as "tblcdxIns" and read as "tblCdxIns". The DataSet's table
                ' lookup ignores case when only one name matches, so both refer to the same table.
                davCdxIns = dasCdxIns.Tables("tblCdxIns").DefaultView
                Verifica_Empaque()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()
        End Try
        Registra_Cdx()
    End Sub
    ''' <summary>
    ''' Runs only when position 173 of modVecCom is "1". It converts each line from units to
    ''' packages by dividing aCan by the packaging factor aFem, which defaults to 1, and copies aUem
    ''' into aUco when aUem is present. It then recomputes aUni as aExt / aCan. For example, aFem
    ''' 12, aCan 24 and aExt 600 give aCan 2 and aUni 300.
    ''' </summary>
    Private Sub Verifica_Empaque()

        If Mid(modVecCom, 173, 1) = "1" Then  '***** Si se maneja empaque
            ' The loop counter is the form field intI, not a local, so its final value stays
            ' visible to the rest of the form.
            For Me.intI = 0 To davCdxIns.Count - 1
                decFem = 1
                Try
                    If IsDBNull(davCdxIns.Item(intI)("aFem")) = False Then
                        Try
                            decFem = davCdxIns.Item(intI)("aFem")
                        Catch ex As Exception
                            decFem = 0
                        End Try
                    End If
                Catch ex As Exception
                    decFem = 1
                End Try
                ' If the division fails, aCan keeps its previous value and the loop continues.
                Try
                    davCdxIns.Item(intI)("aCan") = davCdxIns.Item(intI)("aCan") / decFem
                Catch ex As Exception

                End Try
                Try
                    If IsDBNull(davCdxIns.Item(intI)("aUem")) = False Then
                        Try
                            davCdxIns.Item(intI)("aUco") = davCdxIns.Item(intI)("aUem")
                        Catch ex As Exception
                        End Try
                    End If
                Catch ex As Exception
                End Try
                Try
                    davCdxIns.Item(intI)("aUni") = davCdxIns.Item(intI)("aExt") / davCdxIns.Item(intI)("aCan")
                Catch ex As Exception

                End Try
            Next intI
        End If
    End Sub

End Class
End Namespace
