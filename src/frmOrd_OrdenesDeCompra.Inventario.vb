' Computes and shows stock on hand for the order's warehouse and item, and loads the movement,
' opening-count, group and warehouse data. It also adds or edits lines in the order grid, exports
' the order to a CSV file and mails that file. The routines pass nothing as parameters and share
' form-level state instead: txtAlm.Text, strClave and strClaveIns choose the item, and
' Filtro_Entrada or Filtro_Salida build strFiltro through Prepara_Filtro for both SQL queries and
' DataTable.Compute. Leer_Ins2 fills the item fields that Registra_EnGrid3 writes into davCdx, and
' Crear_DocCsv sets strArch, the path Enviar_Email2 attaches, so the export must run before the
' mail.
Imports System.Data.SqlClient
Imports System.Net.Mail

Namespace SelraRix
Partial Public Class frmOrd_OrdenesDeCompra
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stock is the opening physical count from vwIfiCif plus the summed inbound movements, minus
    ''' the summed outbound ones from vwMov, all read over one connection. For example, an opening
    ''' count of 100 with entries of 40 and exits of 25 gives 115. When that is divided by a decFem
    ''' of 12, the label shows 9.5833.
    ''' </summary>
    Private Sub Exhibe_Existencia()
        strClaveIns = txtTipIns.Text + txtIns.Text
        cnnBDOpeExi.ConnectionString = modstrcnnBDOpe
        cnnBDOpeExi.Open()
        Try

        decCanInvFisicoInicial = 0
        ' The lookup key is the warehouse text followed directly by the item key, with no
        ' separator between them.
        strOpeExi = "SELECT * FROM vwIfiCif WHERE aCve = " + PreparaStr(txtAlm.Text + strClaveIns)
        cmdOpeExi = New SqlCommand(strOpeExi, cnnBDOpeExi)
        dapOpeExi.SelectCommand = New SqlCommand(strOpeExi, cnnBDOpeExi)
        ' Only the second column of the first row is read. If there is no row, or the value cannot
        ' be read as Decimal (a null, for example), the opening count stays at zero.
        darOpeExi = cmdOpeExi.ExecuteReader()
        If darOpeExi.HasRows Then
            If darOpeExi.Read Then
                Try
                    decCanInvFisicoInicial = darOpeExi.GetDecimal(1)
                Catch ex As Exception
                    decCanInvFisicoInicial = 0
                End Try
            End If
        End If
        ' The reader is released here because the SUM commands below run on this same connection
        ' while it is still open.
        darOpeExi.Dispose()
        dapOpeExi.Dispose()
        dasOpeExi.Dispose()

        decEnt = 0
        ' strClave is rebuilt before each filter because Filtro_Entrada and Filtro_Salida read it
        ' rather than strClaveIns.
        strClave = txtTipIns.Text + txtIns.Text
        Filtro_Entrada()
        strSum = "SELECT SUM(aCan) FROM vwMov WHERE " + strFiltro
        cmdSum = New SqlCommand(strSum, cnnBDOpeExi)
        Try
            ' ExecuteScalar returns DBNull when no movement matches, and the conversion to decEnt
            ' then fails. The Catch turns that into zero, so an item with no entries counts as 0.
            decEnt = cmdSum.ExecuteScalar()
        Catch ex As Exception
            decEnt = 0
        End Try

        decSal = 0
        strClave = txtTipIns.Text + txtIns.Text
        Filtro_Salida()
        strSum = "SELECT SUM(aCan) FROM vwMov WHERE " + strFiltro
        cmdSum = New SqlCommand(strSum, cnnBDOpeExi)
        Try
            decSal = cmdSum.ExecuteScalar()
        Catch ex As Exception
            decSal = 0
        End Try

        decIni = decCanInvFisicoInicial
        decExi = decIni + decEnt - decSal

        ' The quantity is divided by decFem when the character at position 173 of modVecCom is 1
        ' or when decFem exceeds 1. Leer_Ins2 turns a zero factor into 1 when it reads an item,
        ' and any failing division still falls back to zero.
        If Mid(modVecCom, 173, 1) = "1" Or decFem > 1 Then
            Try
                decExi = decExi / decFem
            Catch ex As Exception
                decExi = 0
            End Try
        End If

        lblExi.Text = Format(decExi, "##0.0000")

        darOpeExi.Dispose()
        dapOpeExi.Dispose()
        dasOpeExi.Dispose()

        Finally
        ' The Finally closes the connection even when a query or the label update throws. The
        ' exception still reaches the caller, since this Try has no Catch.
        cnnBDOpeExi.Close()
        cnnBDOpeExi.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads every row returned by the query in strMov into datMov and its default view davMov. The
    ''' caller must set strMov and cnnBDOpeMov beforehand, and Fill opens and closes that connection
    ''' itself if it is closed. Calcular_EntradasSalidas computes its totals from datMov afterwards.
    ''' </summary>
    Private Sub Leer_Mov()
        Try
            dapMov.SelectCommand = New SqlCommand(strMov, cnnBDOpeMov)
            dasMov = New DataSet()
            dapMov.Fill(dasMov, "tblMov")
            datMov = dasMov.Tables("tblMov")
            If dasMov IsNot Nothing Then
                davMov = New DataView()
                davMov = dasMov.Tables("tblMov").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapMov.Dispose()
            dasMov.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Takes the opening physical count from the Ini column of the first vwIfi2 row for the
    ''' warehouse plus strClave. It uses the same key layout that Exhibe_Existencia uses against
    ''' vwIfiCif, and serves as the opening figure for the in-memory totals from Leer_Mov.
    ''' </summary>
    Private Sub Calcular_InvFisicoInicial()
        Try
            strIni = "SELECT * FROM vwIfi2 WHERE aCve = " + PreparaStr(txtAlm.Text + strClave)
            dapIni.SelectCommand = New SqlCommand(strIni, cnnBDOpeIni)
            dasIni = New DataSet()
            dapIni.Fill(dasIni, "tblIni")
            datIni = dasIni.Tables("tblIni")
            If dasIni IsNot Nothing Then
                davIni = New DataView()
                davIni = dasIni.Tables("tblIni").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIni.Dispose()
            dasIni.Dispose()
        End Try

        ' With no rows, Rows(0) throws, and a null Ini fails the conversion. Either way the count
        ' is left at zero instead of stopping the calculation.
        Try
            dr2 = dasIni.Tables("tblIni").Rows(0)
            decCanInvFisicoInicial = dr2("Ini")
        Catch ex As Exception
            decCanInvFisicoInicial = 0
        End Try
    End Sub

    ''' <summary>
    ''' Gives the same totals as the SQL path in Exhibe_Existencia, but uses Compute over the rows
    ''' already in datMov, so Leer_Mov must have loaded this item's movements first. Compute returns
    ''' DBNull when nothing matches, and the Catch turns that into zero.
    ''' </summary>
    Private Sub Calcular_EntradasSalidas()
        Filtro_Entrada()
        Try
            decEnt = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            decEnt = 0
        End Try
        Filtro_Salida()
        Try
            decSal = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            decSal = 0
        End Try
    End Sub

    ''' <summary>
    ''' The same strFiltro goes both into a SQL WHERE clause and into DataTable.Compute, so its
    ''' parts must stay in a syntax that both accept.
    ''' </summary>
    Private Sub Filtro_Entrada()
        strFilTip = "(aTip = " + PreparaStr("C") + " OR aTip = " + PreparaStr("E") + " OR aTip = " + PreparaStr("N") + _
                 " OR aTip = " + PreparaStr("R") + " OR aTip = " + PreparaStr("I") + " OR aTip = " + PreparaStr("G") + ")"
        strFilAlm = "(aAlo = " + PreparaStr(txtAlm.Text) + ")"
        strFilIns = "(aIns = " + PreparaStr(strClave) + ")"
        Prepara_Filtro()
    End Sub

    ''' <summary>
    ''' These are the outbound type codes. A type code that appears in neither this list nor the
    ''' inbound one is counted in neither total.
    ''' </summary>
    Private Sub Filtro_Salida()
        strFilTip = "(aTip = " + PreparaStr("F") + " OR aTip = " + PreparaStr("S") + " OR aTip = " + PreparaStr("D") + _
                " OR aTip = " + PreparaStr("T") + " OR aTip = " + PreparaStr("V") + " OR aTip = " + PreparaStr("M") + _
                " OR aTip = " + PreparaStr("K") + " OR aTip = " + PreparaStr("P") + ")"
        strFilAlm = "(aAlo = " + PreparaStr(txtAlm.Text) + ")"
        strFilIns = "(aIns = " + PreparaStr(strClave) + ")"
        Prepara_Filtro()
    End Sub

    ''' <summary>
    ''' Joins the non-empty parts with AND in the order item, type, warehouse. The warehouse part
    ''' depends on the text box rather than on strFilAlm, so an empty warehouse box drops that
    ''' condition and the totals then span every warehouse.
    ''' </summary>
    Private Sub Prepara_Filtro()
        strFiltro = ""

        If strFilIns <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilIns
            Else
                strFiltro = strFiltro + " AND " + strFilIns
            End If
        End If
        If strFilTip <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilTip
            Else
                strFiltro = strFiltro + " AND " + strFilTip
            End If
        End If
        If txtAlm.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilAlm
            Else
                strFiltro = strFiltro + " AND " + strFilAlm
            End If
        End If

    End Sub

    ''' <summary>
    ''' Looks up modClaveGpo in OpeGpo on its own connection. bolExisteGpo becomes True only when a
    ''' row is read, and strNomGpo comes from the second column, left empty if that column is null.
    ''' </summary>
    Private Sub Leer_Grupo()
        Try
            bolExisteGpo = False
            strNomGpo = ""
            cnnBDOpe.ConnectionString = modstrcnnBDOpe   'Conexion
            cnnBDOpe.Open()

            strGpo = "SELECT * FROM OpeGpo WHERE OpeGpo_Clave = " + PreparaStr(modClaveGpo)
            cmdGpo = New SqlCommand(strGpo, cnnBDOpe)
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDOpe)
            darGpo = cmdGpo.ExecuteReader()

            If darGpo.HasRows Then
                If darGpo.Read Then
                    Try
                        strNomGpo = darGpo.GetString(1).Trim()
                    Catch ex As Exception
                        strNomGpo = ""
                    End Try
                    bolExisteGpo = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            ' These guards cover the case where Open or the query fails before the command or
            ' reader has been created.
            If cmdGpo IsNot Nothing Then cmdGpo.Dispose()
            dapGpo.Dispose()
            If darGpo IsNot Nothing Then darGpo.Close()
            cnnBDOpe.Close()         'Se cierra la conexion
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same lookup pattern against OpeAlm, keyed by strCveAlm. strNomAlm is not cleared
    ''' when no row is found, so callers must rely on bolExisteAlm rather than on the name.
    ''' </summary>
    Private Sub Leer_Alm()
        Try
            bolExisteAlm = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe   'Conexion
            cnnBDOpe.Open()

            strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = " + PreparaStr(strCveAlm)
            cmdAlm = New SqlCommand(strAlm, cnnBDOpe)
            dapAlm.SelectCommand = New SqlCommand(strAlm, cnnBDOpe)
            darAlm = cmdAlm.ExecuteReader()

            If darAlm.HasRows Then
                If darAlm.Read Then
                    Try
                        strNomAlm = darAlm.GetString(1).Trim()
                    Catch ex As Exception
                        strNomAlm = ""
                    End Try
                    bolExisteAlm = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            If cmdAlm IsNot Nothing Then cmdAlm.Dispose()
            dapAlm.Dispose()
            If darAlm IsNot Nothing Then darAlm.Close()
            cnnBDOpe.Close()         'Se cierra la conexion
            cnnBDOpe.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Loads every vwStk row for the group in modClaveGpo into datCdx3 and davCdx3. Errors are
    ''' shown rather than raised, so if the open or fill fails, the earlier table stays assigned.
    ''' </summary>
    Private Sub Exhibe_Cdx3()
        Try
            cnnBDOpeCdx3.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx3.Open()
            strCdx3 = "SELECT * FROM vwStk WHERE aGpo = " + PreparaStr(modClaveGpo)
            dapCdx3.SelectCommand = New SqlCommand(strCdx3, cnnBDOpeCdx3)
            dasCdx3 = New DataSet()
            dapCdx3.Fill(dasCdx3, "tblCdx3")
            datCdx3 = dasCdx3.Tables("tblCdx3")
            If dasCdx3 IsNot Nothing Then
                davCdx3 = New DataView()
                davCdx3 = dasCdx3.Tables("tblCdx3").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            dapCdx3.Dispose()
            dasCdx3.Dispose()
            cnnBDOpeCdx3.Close()
            cnnBDOpeCdx3.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the item named by strClaveIns from OpeIns over cnnBDOpe. That connection must already
    ''' be open, because this method neither opens nor closes it. The fields it sets are the ones
    ''' Registra_EnGrid3 stores in the grid. Tipo_de_Cambio runs before the price conversion that
    ''' divides by decTca.
    ''' </summary>
    Private Sub Leer_Ins2()
        Tipo_de_Cambio()
        Try
            bolExisteIns = False

            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " + PreparaStr(strClaveIns)
            cmdIns = New SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpe)
            darIns = cmdIns.ExecuteReader()

            If darIns.HasRows Then
                If darIns.Read Then
                    Try
                        strDes = darIns.GetString(1).Trim()
                    Catch ex As Exception
                        strDes = ""
                    End Try
                    Try
                        strUni = darIns.GetString(2).Trim()
                    Catch ex As Exception
                        strUni = ""
                    End Try
                    Try
                        ' With radD checked, the price from column 4 is divided by decTca, so 200
                        ' at a rate of 20 stores 10. A null price or a zero rate lands in the
                        ' Catch and gives a price of zero.
                        decUni = darIns.GetDecimal(4)
                        If radD.Checked Then
                            decUni = decUni / decTca
                        End If
                    Catch ex As Exception
                        decUni = 0
                    End Try
                    ' The factor in column 37 defaults to 1 when null and is forced to 1 when
                    ' zero, so dividing by decFem later does not hit zero for an item read here.
                    Try
                        decEmp = darIns.GetDecimal(37)
                    Catch ex As Exception
                        decEmp = 1
                    End Try
                    If decEmp = 0 Then
                        decEmp = 1
                    End If
                    decFem = decEmp

                    Try
                        strUco = darIns.GetString(2).Trim()
                    Catch ex As Exception
                        strUco = ""
                    End Try
                    Try
                        strUem = darIns.GetString(38).Trim()
                    Catch ex As Exception
                        strUem = lblUni.Text.Trim()
                    End Try
                    Try
                        strTiv = darIns.GetString(14).Trim()
                    Catch ex As Exception
                        strTiv = "1"
                    End Try

                    bolExisteIns = True
                Else
                    ' When no item row is found, bolExisteIns stays False and only the
                    ' description, quantity, unit and price are cleared. decFem, strUem and strTiv
                    ' keep the previous item's values.
                    strDes = ""
                    decCan = 0
                    strUni = ""
                    decUni = 0
                End If
            Else
                strDes = ""
                decCan = 0
                strUni = ""
                decUni = 0
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            darIns.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Writes the current item fields into davCdx: as a new row when bolNuevoCdx is True, otherwise
    ''' over the grid's current row. It then recalculates the totals and sets bolNuevoCdx back to
    ''' True. The extended amount is quantity times price, and the tax is that amount times
    ''' decIvaIns percent, so 3 at 12.50 gives 37.50 and, at 16, a tax of 6.00.
    ''' </summary>
    Private Sub Registra_EnGrid3()
        Tipo_de_Cambio()
        decExt = decCan * decUni
        If bolNuevoCdx = True Then

            grdCdx.DataSource = Nothing ' en Mono, el primer renglón que aparece en la lista ligada deja la rejilla sin seguir CurrentRowIndex
            Try
                davCdx.AllowNew = True ' Vista_Captura la deja sin renglón nuevo mientras está vacía
                Dim drv As DataRowView = davCdx.AddNew
                ' BeginEdit and EndEdit commit all the columns together, so the new row reaches
                ' the view with every value filled.
                drv.BeginEdit()
                drv("aIns") = strClaveIns.Trim()
                drv("aTxt") = strDes.Trim()
                drv("aCan") = decCan
                drv("aUco") = strUni.Trim()
                drv("aUni") = decUni
                drv("aExt") = decExt
                drv("aTiv") = strTiv
                drv("aIva") = decExt * decIvaIns / 100
                drv("aSur") = 0
                drv("aUem") = strUem
                drv("aFem") = decFem
                drv.EndEdit()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString())
            End Try
            ' Rebinding after the commit makes the grid show the new row. It also runs when the
            ' insert failed, so the grid is never left unbound.
            grdCdx.DataSource = davCdx

        Else
            Try
                ' Edits leave aTiv and aSur as they were, because only an insert sets those two
                ' columns.
                davCdx.Item(grdCdx.CurrentRowIndex)("aIns") = strClaveIns.Trim()
                davCdx.Item(grdCdx.CurrentRowIndex)("aTxt") = strDes.Trim()
                davCdx.Item(grdCdx.CurrentRowIndex)("aCan") = decCan
                davCdx.Item(grdCdx.CurrentRowIndex)("aUco") = strUni.Trim()
                davCdx.Item(grdCdx.CurrentRowIndex)("aUni") = decUni
                davCdx.Item(grdCdx.CurrentRowIndex)("aExt") = decExt
                davCdx.Item(grdCdx.CurrentRowIndex)("aIva") = decExt * decIvaIns / 100
                davCdx.Item(grdCdx.CurrentRowIndex)("aUem") = strUem
                davCdx.Item(grdCdx.CurrentRowIndex)("aFem") = decFem
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString())
            End Try
        End If
        Calcula_total()
        Calcula_TotalExt()
        bolNuevoCdx = True
    End Sub

    Private Sub mnuConAlm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConAlm.Click
        Dim f As New frmord_ConsultaAlmacen
        f.ShowDialog()
        ' After the dialog closes, modClaveAlm holds the chosen warehouse. An empty value means
        ' nothing was picked.
        If modClaveAlm = "" Then
            txtAlm.Focus()
        Else
            txtAlm.Text = modClaveAlm
        End If
    End Sub

    Private Sub mnuAltAlm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltAlm.Click
        Dim f As New frmOrd_AltaAlm
        f.ShowDialog()
    End Sub

    ''' <summary>
    ''' Runs only when the grid has lines. It writes a header line of order number, date, supplier
    ''' and customer id, then one line per row with the item key and the quantity to two decimals.
    ''' The file goes to the Emisor folder under mPathDocTrf, named from the same pieces, so order
    ''' 15 from supplier 7 gives OC F15, the date, P7 and C with the customer id.
    ''' </summary>
    Private Sub Crear_DocCsv()
        If davCdx.Count > 0 Then
            strFechaG = Format(CDate(dtpFec.Text), "dd-MM-yyyy").ToString
            strArch = mPathDocTrf & "Emisor\OC " & "F" & txtFac.Text & " " & strFechaG & " P" & txtPrv.Text & " C" & mCveIdeCli & ".csv"
            Try
                ' Any existing file with this name is deleted first. When no such file exists, the
                ' error is ignored by the empty Catch.
                Kill(strArch)                                    'Borra el archivo en disco si existe
            Catch ex As Exception

            End Try
            ' File number 1 is fixed, so no other file may be open under number 1 while this runs.
            FileOpen(1, strArch, OpenMode.Output)            'Apertura del documento:
            strLinea = ""
            strLinea = strLinea & txtFac.Text & ","
            strLinea = strLinea & strFechaG & ","
            strLinea = strLinea & txtPrv.Text & ","
            strLinea = strLinea & mCveIdeCli
            Try
                ' Print writes the text without ending the line, and the PrintLine call that
                ' follows adds the line break.
                Print(1, strLinea)                            'Escritura de la línea del documento
            Catch exc As Exception
                MessageBox.Show(exc.Message.ToString())
            End Try
            PrintLine(1) 'ESTA LINEA DEJA UN RENCUON AL FINAL DE CADA LINEA ANTERIOS
            For intI = 0 To davCdx.Count - 1
                ' The grid's current row moves along with the export. Once the loop ends, the
                ' first row is made current again if any row is current.
                grdCdx.CurrentRowIndex = intI
                Try
                    strCveIns = davCdx(intI)("aIns").Trim
                Catch ex As Exception
                    strCveIns = ""
                End Try

                Try
                    ' A null quantity is written as 0.00 instead of stopping the export.
                    decCan = davCdx(intI)("aCan")
                Catch ex As Exception
                    decCan = 0
                End Try

                strLinea = ""
                strLinea = strLinea + strCveIns + ","
                strLinea = strLinea + Format(decCan, "##0.00").ToString()
                Try
                    Print(1, strLinea)
                Catch exc As Exception
                    MessageBox.Show(exc.Message.ToString())
                End Try
                PrintLine(1) 'ESTA LINEA DEJA UN RENCUON AL FINAL DE CADA LINEA ANTERIOS

                grdCdx.UnSelect(intI)
            Next
            FileClose(1)
            If grdCdx.CurrentRowIndex <> -1 Then
                grdCdx.CurrentRowIndex = 0
                grdCdx.Select(0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mails the file at strArch to strEmail1, adding mCopia as CC when it is not blank, through
    ''' the SMTP host, port and credentials from the module settings. bolInter ends True only when
    ''' Send succeeds. The subject repeats the pieces of the CSV file name, followed by the company
    ''' name.
    ''' </summary>
    Private Sub Enviar_Email2()
        Cursor.Current = Cursors.WaitCursor

        strFechaG = Format(Me.dtpFec.Value.Date, "dd-MM-yyyy").ToString

        Try
            bolInter = False

            strPath1 = strArch
            Try
                mCopia = mCopia.Trim
            Catch exc As Exception
                mCopia = ""
            End Try
            modNombreEmpresa = modNombreEmpresa.Trim

            intSsl = mSegSmtp
            ' A mSegSmtp value of 1 turns SSL off, while 0 or any other value turns it on.
            Select Case intSsl
                Case 0
                    bolSsl = True
                Case 1
                    bolSsl = False
                Case Else
                    bolSsl = True
            End Select

            ' The attachment is created outside the inner Try, so a missing file at strPath1 goes
            ' to the outer Catch and no message is built.
            Dim datAdjunto As System.Net.Mail.Attachment = New System.Net.Mail.Attachment(strPath1)

            Try
                Dim Correo As New SmtpClient 'Configuración del SMTP 
                Dim COLCorreo As New MailMessage
                ' Credentials come from the alternate account when mDeEmiAlt is set, but the From
                ' address is always mDeEmi.
                If mDeEmiAlt = "" Then
                    Correo.Credentials = New System.Net.NetworkCredential(mDeEmi, mPswEmi)
                Else
                    Correo.Credentials = New System.Net.NetworkCredential(mDeEmiAlt, mPswEmiAlt)
                End If
                Correo.Port = mPtoSmtp
                Correo.Host = mSvrSmtp
                Correo.EnableSsl = bolSsl
                COLCorreo = New MailMessage
                With COLCorreo
                    .From = New MailAddress(mDeEmi)
                    .To.Add(strEmail1)
                    strEmaGrl = mCopia
                    If Len(strEmaGrl) > 0 Then .CC.Add(strEmaGrl)
                    .Subject = "Orden de Compra " & "OC F" & txtFac.Text & " " & strFechaG & " P" & txtPrv.Text & " C" & mCveIdeCli & " de " & modNombreEmpresa
                    .Body = "  ** Se adjunta Orden de Compra **"
                    .Attachments.Add(datAdjunto)
                End With

                Try
                    Correo.Send(COLCorreo)
                    bolInter = True
                    COLCorreo.Attachments.Dispose()
                    ' On success, control jumps to Sigue. Both Finally blocks still run on the way
                    ' out, disposing the message and the attachment.
                    GoTo Sigue
                Catch exc As Exception
                    MessageBox.Show(exc.Message.ToString())
                Finally
                    COLCorreo.Dispose()
                End Try
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString())
            Finally
                datAdjunto.Dispose()
            End Try

Sigue:

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        End Try
        ' The cursor is reset on every path, because all errors are caught above.
        Cursor.Current = Cursors.Default
    End Sub

End Class
End Namespace
