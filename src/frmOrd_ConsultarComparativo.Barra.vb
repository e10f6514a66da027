' Code behind the tender price-comparison form: it loads per-item and per-VAT-table values from
' the operations database, creates the purchase orders for a tender, and writes the tender totals
' back. Most routines talk to the rest of the class through shared fields rather than arguments;
' for example, strClaveIns must be set before Leer_Costo_PorIva, which then fills decCto and
' decPorIva. Each reader opens its own connection from modstrcnnBDOpe and closes and disposes it
' in Finally. The toolbar handlers chain order creation, the tender update and a reload, or pass a
' DataView and report number to the report form and then log the action.
Imports System.Data.SqlClient
Imports System.Windows.Forms.KeyEventArgs
Namespace SelraRix
Partial Public Class frmOrd_ConsultarComparativo
    Inherits System.Windows.Forms.Form

    Private Sub Asignar_decUni()
        ' Picks the unit price from column aP01 to aP10 by the value of intBajo, so intBajo = 3
        ' reads aP03; any value outside 1 to 10 leaves decUni unchanged.
        Select Case intBajo
            Case 1
                decUni = dr1.Item("aP01")
            Case 2
                decUni = dr1.Item("aP02")
            Case 3
                decUni = dr1.Item("aP03")
            Case 4
                decUni = dr1.Item("aP04")
            Case 5
                decUni = dr1.Item("aP05")
            Case 6
                decUni = dr1.Item("aP06")
            Case 7
                decUni = dr1.Item("aP07")
            Case 8
                decUni = dr1.Item("aP08")
            Case 9
                decUni = dr1.Item("aP09")
            Case 10
                decUni = dr1.Item("aP10")
        End Select
    End Sub
    Private Sub Definir_DecIvaIns()

        ' When the third character of modVecCom is not "1", every item gets the same rate decPiv;
        ' otherwise the rate is looked up from the item's own VAT table.
        If Mid(modVecCom, 3, 1) <> "1" Then
            decIvaIns = decPiv
        Else
            Leer_Costo_PorIva()
            decIvaIns = decPorIva
        End If
    End Sub
    ''' <summary>
    ''' Reads the item row for strClaveIns and takes its cost from column ordinal 4 and its VAT
    ''' table key from ordinal 14. If the item is not found, decCto and decPorIva keep whatever
    ''' values they held before.
    ''' </summary>
    Private Sub Leer_Costo_PorIva()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " & PreparaStr(strClaveIns)
            cmdIns = New SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpe)
            darIns = cmdIns.ExecuteReader
            If darIns.HasRows Then
                If darIns.Read Then
                    Try
                        ' A null or non-decimal cost is turned into 0 instead of aborting the
                        ' lookup.
                        decCto = darIns.GetDecimal(4)
                    Catch ex As Exception
                        decCto = 0
                    End Try
                    Try
                        strTabIva = darIns.GetString(14)
                        ' Runs while darIns is still open, which is why Leer_PorIva uses its own
                        ' connection: a connection with an open reader cannot run a second
                        ' command.
                        Leer_PorIva()
                    Catch ex As Exception
                        decPorIva = 0
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            If darIns IsNot Nothing Then darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Reads the VAT percentage from column ordinal 1 of the OpeIva row whose key is strTabIva; a
    ''' missing or unreadable value becomes 0.
    ''' </summary>
    Private Sub Leer_PorIva()
        Try
            cnnBDOpePorIva.ConnectionString = modstrcnnBDOpe
            cnnBDOpePorIva.Open()
            strPorIva = "SELECT * FROM OpeIva WHERE OpeIva_Clave = " & PreparaStr(strTabIva)
            cmdPorIva = New SqlCommand(strPorIva, cnnBDOpePorIva)
            dapPorIva.SelectCommand = New SqlCommand(strPorIva, cnnBDOpePorIva)
            darPorIva = cmdPorIva.ExecuteReader
            If darPorIva.HasRows Then
                If darPorIva.Read Then
                    Try
                        decPorIva = darPorIva.GetDecimal(1)
                    Catch ex As Exception
                        decPorIva = 0
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPorIva.Dispose()
            dapPorIva.Dispose()
            If darPorIva IsNot Nothing Then darPorIva.Close()
            cnnBDOpePorIva.Close()
            cnnBDOpePorIva.Dispose()
        End Try
    End Sub
    Private Sub Leer_Parametros()
        ' With the third flag not "1", the second character of modVecCom is taken as the VAT table
        ' number; for example, a "3" there gives modTabIva = 3 before Leer_Piva runs.
        If Mid(modVecCom, 3, 1) <> "1" Then
            modTabIva = CInt(Mid(modVecCom, 2, 1))
            Leer_Piva()
        End If
        ' The fourth character selects the currency mode: "0" gives modMon = 0, and anything else
        ' gives 1.
        If Mid(modVecCom, 4, 1) = "0" Then
            modMon = CInt("0")
        Else
            modMon = CInt("1")
        End If
    End Sub
    Private Sub Leer_OC()
        Try
            cnnBDOpeOC.ConnectionString = modstrcnnBDOpe
            cnnBDOpeOC.Open()
            ' Loads every row of vwMoc for the order key strClaveOC into table tblOC and exposes
            ' it through davOC.
            strOC = "SELECT * FROM vwMoc WHERE aCve = " & PreparaStr(strClaveOC)
            dapOC.SelectCommand = New SqlCommand(strOC, cnnBDOpeOC)
            dasOC = New DataSet
            dapOC.Fill(dasOC, "tblOC")
            If Not dasOC Is Nothing Then
                davOC = New DataView
                davOC = dasOC.Tables("tblOC").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapOC.Dispose()
            dasOC.Dispose()
            cnnBDOpeOC.Close()
            cnnBDOpeOC.Dispose()
        End Try
    End Sub
    Private Sub Actualizar_Concurso()
        ' The tender key is the year in modAno followed by the tender number typed in txtConc.
        strClave = modAno & txtConc.Text
        ' The supplier count stored on the tender is the number of rows currently visible in
        ' davPrvConc, so any RowFilter on that view changes it.
        intPrv = davPrvConc.Count
        Try
            strCompras = "UPDATE OpeCon SET OpeCon_CotOpt = " & PreparaStr(CStr(modTotal)) & " ," & _
                                           "OpeCon_CotAct = " & PreparaStr(CStr(modActual)) & " ," & _
                                           "OpeCon_NumPrv = " & PreparaStr(CStr(intPrv)) & " ," & _
                                           "OpeCon_NumOc = " & PreparaStr(CStr(intOc)) & " ," & _
                                           "OpeCon_Porc = " & PreparaStr(CStr(modPor)) & _
                                           " WHERE OpeCon_Cve = " & PreparaStr(strClave)
            dapCompras.UpdateCommand = New SqlCommand(strCompras, cnnBDOpe)
            ' Actualiza_datos executes the statement held in strDatos, so it has to be assigned
            ' before the call.
            strDatos = strCompras
            Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCompras.Dispose()
        End Try
    End Sub
    Private Sub Inicializar_Vector()
        ' Clears slots 1 to 10 of modPrv and modTot; slot 0 is not touched.
        intI = 1
        Do
            modPrv(intI) = CStr(0)
            modTot(intI) = 0
            intI = intI + 1
        Loop Until intI > 10
    End Sub
    Private Sub ConsultarOrdenesDeCompraToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarOrdenesDeCompraToolStripMenuItem.Click
        Dim frmAlm As New frmord_ConsultaAlmacen
        frmAlm.ShowDialog()
        ' An empty modClaveAlm after the dialog closes means nothing was chosen, so focus goes
        ' back to the field for manual entry.
        If modClaveAlm = "" Then
            txtAlm.Focus()
        Else
            txtAlm.Text = modClaveAlm
        End If
    End Sub

    Private Sub mnuConAge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConAge.Click
        Dim frm As New frmOrd_ConsultarAgentes
        frm.ShowDialog()
        If modClaveAge = "" Then
            txtAge.Focus()
        Else
            txtAge.Text = modClaveAge
            ' Left-pads the agent key with zeros to four characters, so "7" becomes "0007"; a key
            ' that is already four characters long gets no padding.
            txtAge.Text = StrDup(4 - Len(txtAge.Text), "0") & txtAge.Text
            strCveAge = txtAge.Text
            Leer_Agente()
            txtConc.Focus()
        End If
    End Sub
    Private Sub Leer_Agente()

        Try
            ' Resets the name and the found flag first, so a key with no matching row leaves them
            ' empty and False.
            strNomAge = ""
            bolExisteAge = False

            cnnBDOpeAge.ConnectionString = modstrcnnBDOpe
            cnnBDOpeAge.Open()
            strAge = "SELECT * FROM OpeAge WHERE OpeAge_Cve = " & PreparaStr(strCveAge)
            cmdAge = New SqlCommand(strAge, cnnBDOpeAge)
            dapAge.SelectCommand = New SqlCommand(strAge, cnnBDOpeAge)
            darAge = cmdAge.ExecuteReader
            If darAge.HasRows Then
                If darAge.Read Then
                    Try
                        ' Column ordinal 1 holds the agent name; a null there still counts as an
                        ' existing agent with an empty name.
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
            cmdAge.Dispose()
            dapAge.Dispose()
            If darAge IsNot Nothing Then darAge.Close()
            cnnBDOpeAge.Close()
            cnnBDOpeAge.Dispose()
        End Try

    End Sub
    Private Sub Enviar_Email3()
        Cursor.Current = Cursors.WaitCursor
        strFechaG = Format(dtpFec.Value.Date, "dd-MM-yyyy").ToString

        Try
            bolInter = False
            ' The attachment path is the purchase-order folder, then the current year as a
            ' subfolder, then the invoice, date and customer fields joined by spaces, ending in
            ' ".pdf".
            strPath1 = mPathOrdCom & Today.Year.ToString & "\" & mFac & " " & mFec & " " & mCli & ".pdf"
            Try
                mCopia = mCopia.Trim
            Catch ex As Exception
                mCopia = ""
            End Try
            modNombreEmpresa = modNombreEmpresa.Trim

            ' Setting 1 turns SSL off; 0 and every other number turn it on.
            intSsl = CInt(mSegSmtp)
            Select Case intSsl
                Case 0
                    bolSsl = True
                Case 1
                    bolSsl = False
                Case Else
                    bolSsl = True
            End Select

            Dim attFile As System.Net.Mail.Attachment

            ' Created outside the inner Try, so a missing PDF lands in the outer Catch and
            ' bolInter stays False.
            attFile = New System.Net.Mail.Attachment(strPath1)
            Try

                Dim smtpHotmail As New System.Net.Mail.SmtpClient
                Dim MailHotmail As New System.Net.Mail.MailMessage

                ' The login uses the alternate account when one is set, but the From address is
                ' always mDeEmi.
                If mDeEmiAlt = "" Then
                    smtpHotmail.Credentials = New System.Net.NetworkCredential(mDeEmi, mPswEmi)
                Else
                    smtpHotmail.Credentials = New System.Net.NetworkCredential(mDeEmiAlt, mPswEmi)
                End If
                smtpHotmail.Port = CInt(mPtoSmtp)
                smtpHotmail.Host = mSvrSmtp
                smtpHotmail.EnableSsl = bolSsl

                MailHotmail = New System.Net.Mail.MailMessage

                With MailHotmail
                    .From = New System.Net.Mail.MailAddress(mDeEmi)
                    .To.Add(strEmail1)
                    strEmaGrl = (mCopia)
                    ' The copy address is only added when it is not empty, because adding an empty
                    ' address would throw.
                    If Len(strEmaGrl) > 0 Then .CC.Add(strEmaGrl)
                    .Subject = "Orden de Compra OC F" & mFac & " " & strFechaG & " de " & modNombreEmpresa
                    .Body = "  ** Se adjunta Orden de Compra **"
                    .Attachments.Add(attFile)
                End With

                Try
                    smtpHotmail.Send(MailHotmail)
                    ' bolInter becomes True only after Send returns, so callers can use it to tell
                    ' whether the mail went out.
                    bolInter = True
                    MailHotmail.Attachments.Dispose()
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try

        Cursor.Current = Cursors.Default

    End Sub
    Private Sub Grabar_Mail()

        ' The log row stores today's date as yyyyMMdd, while the subject shows the same date as
        ' dd-MM-yyyy.
        strFechaG = Format(Today.Date, "yyyyMMdd").ToString
        strFec = Format(Today.Date, "dd-MM-yyyy").ToString
        strAsunto = strFolOc & " " & strFec & mAsuEmi
        ' Inserts positionally into OpeEnv, so the value order here must match the table's column
        ' order.
        strCompras = "INSERT INTO OpeEnv VALUES (" & PreparaStr(strFechaG) & "," & _
                                                     PreparaStr("0") & "," & _
                                                     PreparaStr(strClavePrv) & "," & _
                                                     PreparaStr(strNomPrv) & "," & _
                                                     PreparaStr(strEmail1.Trim) & "," & _
                                                     PreparaStr(strAsunto) & "," & _
                                                     PreparaStr(strMensaje) & ")"

        dapCompras.InsertCommand = New SqlCommand(strCompras, cnnBDOpe)
        strDatos = strCompras
        Actualiza_datos()
    End Sub
    Private Sub GenerarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GenerarToolStripButton.Click
        ' An agent number is required before orders can be generated; the error provider marks the
        ' field and the handler stops.
        If txtAge.Text = "" Then
            Beep()
            ErrorProv.SetError(txtAge, "Debe indicar un numero de agente...")
            Exit Sub
        End If
        ErrorProv.SetError(txtAge, "")

        If chkImp.Checked = True Then
            strMsg = "Las órdenes de compra, serán impresas."
        Else
            strMsg = "Las órdenes de compra, NO serán impresas."
        End If
        ' The confirmation defaults to No, and its text says whether the orders will be printed
        ' according to chkImp.
        Respuesta = MessageBox.Show("Desea crear las Ordenes de Compra," & Chr(13) & "del concurso " & txtConc.Text & " del " & dtpFec.Text & "." & Chr(13) & strMsg, "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
        If Respuesta = MsgBoxResult.Yes Then
            ' Orders are created first so that the counts and totals written to the tender by
            ' Actualizar_Concurso reflect them; the form is then reloaded.
            Crear_OrdenesDeCompra()
            Actualizar_Concurso()
            '* Transacción exitosa
            Carga_Inicial()
        End If
        txtConc.Focus()

    End Sub
    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        ' Report 16 prints the comparison from davCdx with no extra filter text; the action is
        ' logged only after the report form closes.
        modRep = 16
        modFiltros = ""
        modDataView = davCdx
        Dim frmR As New frmOrd_ImpReportes
        frmR.ShowDialog()
        strTipo = "R"
        strActividad = "Reporte: Comparativo de precios. Concurso " & txtConc.Text & " " & dtpFec.Value.ToShortDateString & ", Optima " & lblOpt.Text
        Registra_seguridad()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub FraficaToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FraficaToolStripButton.Click
        ' Nothing is charted when the grid view has no rows.
        If davCdx.Count <= 0 Then Exit Sub
        modFecImp = Today.ToShortDateString
        modCanImp = "Importe"
        modConc = "CONCURSO:  " & txtConc.Text & "  " & dtpFec.Text & "  " & CStr(modPos)
        Try
            modTit = modClaveIns & "  " & modClaveNom.Trim & "    " & modClaveUco
        Catch ex As Exception
            modTit = ""
        End Try
        intS = grdCdx.CurrentRowIndex
        davCdx2 = New DataView
        ' davCdx2 refers to the same view as davCdx, so filtering it also filters the grid; this
        ' is why the previous filter is saved here and restored after the report.
        davCdx2 = davCdx
        grdCdx.CurrentRowIndex = intS
        strFiltroA = strFiltro
        ' The item key is read from the current grid row before the filter is applied, so the
        ' chart (report 17) covers only that item.
        strFiltro = "(aIns = " & PreparaStr(davCdx.Item(grdCdx.CurrentRowIndex).Item("aIns").ToString.Trim) & ")"
        davCdx2.RowFilter = strFiltro
        Try
            modRep = 17
            modDataView = davCdx2
            Dim frmR As New frmOrd_ImpReportes
            frmR.ShowDialog()
            ' Restores report 16 as the default, reapplies the saved filter and reselects the
            ' original row, so the grid looks as it did before the chart was shown.
            modRep = 16
            strFiltro = strFiltroA
            davCdx.RowFilter = strFiltro
            grdCdx.Select(intS)
        Catch ex As Exception

        End Try
        strTipo = "R"
        strActividad = "Reporte: Gráfica comparativo de precios. Concurso " & txtConc.Text & " " & dtpFec.Value.ToShortDateString & ", Optima " & lblOpt.Text
        Registra_seguridad()
    End Sub
End Class
End Namespace
