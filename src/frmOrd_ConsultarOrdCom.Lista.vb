' Loads purchase orders joined to their supplier into a grid, fills each order's subtotal, total
' and status from its item rows in vwMoc, and narrows the grid with a DataView row filter built
' from the form's search controls. Exhibe_Docs must run before Carga_Subtotal and Carga_StatusDoc,
' because both read the dasDoc and davDoc it fills. Item rows for one order key are loaded by
' Carga_RegsFactura into davCdxIns, which Verifica_Empaque and Convierte_a_Dolares then rescale.
' The methods pass data through form-level fields (strClave, strFol, dr1, intI, intJ), so each
' caller must set the key field before calling a loader.
Imports System.Data.SqlClient

Namespace SelraRix
Partial Public Class frmOrd_ConsultarOrdCom
    Inherits System.Windows.Forms.Form

#Region " DECLARACION VARIABLES "

    ' ************************************************************************************************
    ' ************************************************************************************************

    Private bolErrStaSur As Boolean = False
    ''' <summary>
    ''' Cleared at the start of Carga_Subtotal and Carga_StatusDoc and set on the first failure
    ''' there or in Leer_StaSur, so a pass that fails on many rows still shows only one message box.
    ''' </summary>
    Private bolErrAvisado As Boolean = False   ' One error message per pass through the list

#End Region

    ''' <summary>
    ''' Runs only when position 173 of modVecCom is "1". Each item row's quantities are divided by
    ''' aFem, and the unit price is recomputed from the new quantity. For example, aFem 12, aCan 24
    ''' and aExt 240 give aCan 2 and aUni 120, and aUco takes aUem.
    ''' </summary>
    Private Sub Verifica_Empaque()

        If Mid$(modVecCom, 173, 1) = "1" Then
            For intI = 0 To davCdxIns.Count - 1
                ' The divisor defaults to 1, so rows with a null aFem keep their quantities. An
                ' aFem that cannot be converted becomes 0, and the divisions below then fail into
                ' their empty catches and leave those values unchanged.
                decFem = 1
                Try
                    If IsDBNull(davCdxIns(intI)("aFem")) <> True Then
                        Try
                            decFem = davCdxIns(intI)("aFem")
                        Catch exc As Exception
                            decFem = 0
                        End Try
                    End If
                Catch exc As Exception
                    decFem = 1
                End Try
                Try
                    davCdxIns(intI)("aCan") = davCdxIns(intI)("aCan") / decFem
                Catch exc As Exception
                End Try
                Try
                    davCdxIns(intI)("aSur") = davCdxIns(intI)("aSur") / decFem
                Catch exc As Exception
                End Try
                If decFem > 1 Then
                    Try
                        davCdxIns(intI)("aUco") = davCdxIns(intI)("aUem")
                    Catch exc As Exception
                    End Try
                Else
                    Try
                        davCdxIns(intI)("aUco") = davCdxIns(intI)("aUco")
                    Catch exc As Exception
                    End Try
                End If
                ' This must come after aCan is divided, so the unit price is per converted unit; a
                ' zero aCan fails here and keeps the previous aUni.
                Try
                    davCdxIns(intI)("aUni") = davCdxIns(intI)("aExt") / davCdxIns(intI)("aCan")
                Catch exc As Exception
                End Try
            Next
        End If

    End Sub

    ''' <summary>
    ''' Opens its own connection, runs one join query for all orders, binds the result to grdDoc and
    ''' shows the row count. Errors are shown in a message box, and the connection is closed in
    ''' every case.
    ''' </summary>
    Private Sub Exhibe_Docs()

        Try
            cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeDoc.Open()
            ' aSub and aTot come back as 0.00 placeholders that Carga_SubTotal overwrites. aAno is
            ' the first 4 characters of the order key and aFac is characters 5 to 10, so a key
            ' "ABCD000123" gives "ABCD" and "000123". Rows are ordered by that key.
            strDoc = "SELECT OpeOco_Con AS aCon, OpeOco_Cve AS aCve, OpeOco_Fec AS aFec, OpeOco_Num AS aNum, OpePrv_Nom AS aNom, OpeOco_Tca AS aTca, OpeOco_Piv AS aPiv, OpeOco_Iva AS aIva, OpeOco_Mon AS aMon, OpeOco_Tiv AS aTiv, 0.00 AS aSub, 0.00 AS aTot, OpePrv_Gpo AS aGpo, OpePrv_Sel AS aSel, SUBSTRING(OpeOco_Cve, 1, 4) AS aAno, SUBSTRING(OpeOco_Cve, 5, 6) AS aFac, OpeOco_Sta AS aSta, SUBSTRING(OpeOco_Conc, 5, 6) AS aConc, OpeOco_FecConc AS aFConc, OpeOco_Sfa AS aSfa, OpeOco_Alm AS aAlm, OpeOco_Age AS aAge FROM OpePrv INNER JOIN OpeOco ON OpePrv_Cve = OpeOco_Num ORDER BY OpeOco_Cve"
            dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDOpeDoc)
            dasDoc = New DataSet
            dapDoc.Fill(dasDoc, "tabDoc")
            datDoc = dasDoc.Tables("tabDoc")
            If dasDoc Is Nothing = False Then
                davDoc = New DataView
                davDoc = dasDoc.Tables("tabDoc").DefaultView
                grdDoc.DataSource = Vista_Rejilla(davDoc)
                ' The first row is selected only when the grid already has a current row and the
                ' view is not empty.
                If grdDoc.CurrentRowIndex <> -1 And davDoc.Count > 0 Then
                    grdDoc.CurrentRowIndex = 0
                    grdDoc.Select(grdDoc.CurrentRowIndex)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapDoc.Dispose()
            dasDoc.Dispose()
            cnnBDOpeDoc.Close()
            cnnBDOpeDoc.Dispose()
        End Try

        lblDoc.Text = davDoc.Count.ToString()

    End Sub

    ''' <summary>
    ''' Sums aExt over each order's items with one parameterised scalar query per order, reusing a
    ''' single open connection. It sets aSub to that sum and aTot to the sum plus aIva. For example,
    ''' a sum of 1000 with aIva 160 gives 1160.
    ''' </summary>
    Private Sub Carga_Subtotal()

        If davDoc.Count > 0 Then
            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()

            intMax = davDoc.Count
            bolErrAvisado = False

            Parametros_ProgressBar()

            ' Rows are taken from the table by index up to the view's count, which matches each
            ' view row to its table row only while davDoc has no filter or sort applied.
            For intI = 0 To davDoc.Count - 1
                PBar1.PerformStep()
                Try
                    dr1 = dasDoc.Tables("tabDoc").Rows(intI)
                    Try
                        strClave = dr1("aCve")
                        strSum = "SELECT SUM(aExt) FROM vwMoc WHERE aCve = @aCve"
                        cmdSum = New SqlCommand(strSum, cnnBDOpeCdxIns)
                        cmdSum.Parameters.AddWithValue("@aCve", strClave)
                        Try
                            Dim objTemp As Object = cmdSum.ExecuteScalar()
                            ' SUM returns NULL for an order with no items, and that counts as 0. A
                            ' failed query is reported and leaves the amounts empty.
                            If IsDBNull(objTemp) Then
                                decSub = 0
                            Else
                                decSub = CType(objTemp, Decimal)
                            End If
                        Catch exc As Exception
                            If Not bolErrAvisado Then MessageBox.Show(exc.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            bolErrAvisado = True
                            dr1("aSub") = DBNull.Value
                            dr1("aTot") = DBNull.Value
                            ' Skipping here leaves both amounts null for this order, so a failed
                            ' query is not shown as a zero total.
                            Continue For
                        End Try
                        dr1("aSub") = decSub
                        dr1("aTot") = decSub + dr1("aIva")
                    Catch exc As Exception
                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString())
                End Try
            Next
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()

            PBar1.Visible = False

            ' The per-row work leaves the selection elsewhere, so it is moved back to the first
            ' row.
            If grdDoc.CurrentRowIndex <> -1 Then
                grdDoc.UnSelect(grdDoc.CurrentRowIndex)
                grdDoc.CurrentRowIndex = 0
                grdDoc.Select(grdDoc.CurrentRowIndex)
            End If
        End If

    End Sub

    ''' <summary>
    ''' For each order, the item rows still pending (aSur below aCan) are loaded through Leer_StaSur
    ''' on one shared open connection. aSta becomes "0" if any item is pending and "1" if none is,
    ''' which includes an order with no items at all.
    ''' </summary>
    Private Sub Carga_StatusDoc()

        If davDoc.Count > 0 Then
            cnnBDOpeCoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCoc.Open()

            intMax = davDoc.Count
            bolErrAvisado = False

            Parametros_ProgressBar()

            For intJ = 0 To davDoc.Count - 1
                PBar1.PerformStep()
                ' Moving the grid's current row to each index is how the matching davDoc row is
                ' addressed, so the grid and davDoc must list rows in the same order.
                grdDoc.CurrentRowIndex = intJ
                Try
                    ' The order key (aCve), used to look up the order's items.
                    strFol = davDoc(grdDoc.CurrentRowIndex)("aCve")
                Catch exc As Exception
                    strFol = ""
                End Try
                Leer_StaSur()
                If bolErrStaSur Then
                    ' On a query failure the order's existing aSta is kept rather than marked
                    ' complete from an empty result.
                    Continue For
                End If
                If davCoc.Count > 0 Then
                    strSta = "0"
                Else
                    strSta = "1"
                End If
                davDoc(grdDoc.CurrentRowIndex)("aSta") = strSta
            Next
            cnnBDOpeCoc.Close()
            cnnBDOpeCoc.Dispose()

            PBar1.Visible = False

            If grdDoc.CurrentRowIndex <> -1 Then
                grdDoc.UnSelect(grdDoc.CurrentRowIndex)
                grdDoc.CurrentRowIndex = 0
                grdDoc.Select(grdDoc.CurrentRowIndex)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Fills davCoc with the pending items for the key in strFol. It uses cnnBDOpeCoc as it stands,
    ''' so Carga_StatusDoc opens that connection before the loop.
    ''' </summary>
    Private Sub Leer_StaSur()

        Try
            ' Clearing first empties the rows davCoc still points to, so a failed Fill leaves no
            ' items from the previous order. A failure is reported and the order status is kept.
            bolErrStaSur = False
            dasCoc.Clear()
            strCoc = "SELECT * FROM vwMoc WHERE aCve = @aCve AND aSur < aCan"
            dapCoc.SelectCommand = New SqlCommand(strCoc, cnnBDOpeCoc)
            dapCoc.SelectCommand.Parameters.AddWithValue("@aCve", strFol)
            dasCoc = New DataSet
            dapCoc.Fill(dasCoc, "tabCoc")
            datCoc = dasCoc.Tables("tabCoc")
            If dasCoc Is Nothing = False Then
                davCoc = New DataView
                davCoc = dasCoc.Tables("tabCoc").DefaultView
            End If
        Catch ex As Exception
            bolErrStaSur = True
            If Not bolErrAvisado Then MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolErrAvisado = True
        Finally
            dapCoc.Dispose()
            dasCoc.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Sets aSta on each loaded item row to "1" when aSur is below aCan and to "0" otherwise. This
    ''' is the reverse of the order-level code in Carga_StatusDoc, where "1" means nothing is
    ''' pending.
    ''' </summary>
    Private Sub Carga_Status()

        If davCoc.Count > 0 Then
            For intJ = 0 To davCoc.Count - 1
                Try
                    dr1 = dasCoc.Tables("tabCoc").Rows(intJ)
                    If dr1("aSur") < dr1("aCan") Then
                        strSta = "1"
                    Else
                        strSta = "0"
                    End If
                    dr1("aSta") = strSta
                Catch ex As Exception
                End Try
            Next
        End If

    End Sub

    ''' <summary>
    ''' Loads every item row of the order in strClave into davCdxIns. Errors are shown in a message
    ''' box.
    ''' </summary>
    Private Sub Carga_RegsFactura()

        Try
            strCdxIns = "SELECT * FROM vwMoc WHERE aCve = @aCve"
            ' SqlDataAdapter.Fill opens a closed connection itself and closes it again, so this
            ' works whether or not cnnBDOpeCdxIns is open.
            dapCdxIns.SelectCommand = New SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            dapCdxIns.SelectCommand.Parameters.AddWithValue("@aCve", strClave)
            dasCdxIns = New DataSet
            dapCdxIns.Fill(dasCdxIns, "tabCdxIns")
            datCdxIns = dasCdxIns.Tables("tabCdxIns")
            If dasCdxIns Is Nothing = False Then
                davCdxIns = New DataView
                davCdxIns = dasCdxIns.Tables("tabCdxIns").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Reapplies the search filter, rebinds the grid to the filtered view, selects the first
    ''' remaining row and shows how many orders pass.
    ''' </summary>
    Private Sub Procesa_grid()

        ' Ejecuta Filtro
        Ejecuta_Filtro()

        grdDoc.DataSource = Vista_Rejilla(davDoc)

        If grdDoc.CurrentRowIndex <> -1 And davDoc.Count > 0 Then
            grdDoc.CurrentRowIndex = 0
            grdDoc.CurrentRowIndex = 0
            grdDoc.Select(grdDoc.CurrentRowIndex)
        End If

        lblDoc.Text = davDoc.Count.ToString()

    End Sub

    ''' <summary>
    ''' Builds a DataView RowFilter for the order list from the form's controls and publishes it in
    ''' modStrFiltro. Text boxes give prefix matches, since "*" is appended to the typed text, and
    ''' each condition is joined with AND. An empty text box or a combo at index 0 adds nothing.
    ''' </summary>
    Private Sub Ejecuta_Filtro()

        strFilNombre = "(aNom LIKE " & PreparaStr(Texto_Like(txtNombre.Text) & "*") & ")"
        strFilAlm = "(aAlm LIKE " & PreparaStr(Texto_Like(txtAlm.Text) & "*") & ")"
        strFilAge = "(aAge LIKE " & PreparaStr(Texto_Like(txtAge.Text) & "*") & ")"

        strFilFac = "(aFac LIKE " & PreparaStr(Texto_Like(txtFactura.Text) & "*") & ")"

        strFecha1 = Format(dtpFechaIni.Value.Date(), "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date(), "yyyyMMdd")
        ' This compares aFec with the short date strings shown in the two pickers, which makes the
        ' range inclusive at both ends.
        strFilFecha = "(aFec >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) & " AND aFec <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"

        Select Case cmbOrdReq.SelectedIndex
            Case 0

            Case 1
                strFilNum = "(aNum < " & PreparaStr("99000") & ")"
            Case 2
                strFilNum = "(aNum >= " & PreparaStr("99000") & ")"
        End Select

        Select Case cmbAut.SelectedIndex
            Case 0

            Case 1
                strFilSfa = "(aSfa = " & PreparaStr(1) & ")"
            Case 2
                strFilSfa = "(aSfa <> " & PreparaStr(1) & ")"
        End Select

        Select Case cmbSur.SelectedIndex
            Case 0

            Case 1
                strFilSta = "(aSta <> " & PreparaStr(1) & ")"
            Case 2
                strFilSta = "(aSta = " & PreparaStr(1) & ")"
        End Select

        ' Because the filter starts empty, the date range is always its first condition. A name
        ' search for "ACME" with cmbSur at 1 gives the date clause AND (aNom LIKE …) AND (aSta <>
        ' …).
        strFiltro = ""

        If strFiltro = "" Then
            strFiltro = strFilFecha
        Else
            strFiltro = strFiltro & " AND " & strFilFecha
        End If

        If txtNombre.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilNombre
            Else
                strFiltro = strFiltro & " AND " & strFilNombre
            End If
        End If

        If txtAlm.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilAlm
            Else
                strFiltro = strFiltro & " AND " & strFilAlm
            End If
        End If

        If txtAge.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilAge
            Else
                strFiltro = strFiltro & " AND " & strFilAge
            End If
        End If

        If txtFactura.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilFac
            Else
                strFiltro = strFiltro & " AND " & strFilFac
            End If
        End If

        If cmbOrdReq.SelectedIndex <> 0 Then
            If strFiltro = "" Then
                strFiltro = strFilNum
            Else
                strFiltro = strFiltro & " AND " & strFilNum
            End If
        End If

        If cmbAut.SelectedIndex <> 0 Then
            If strFiltro = "" Then
                strFiltro = strFilSfa
            Else
                strFiltro = strFiltro & " AND " & strFilSfa
            End If
        End If

        If cmbSur.SelectedIndex <> 0 Then
            If strFiltro = "" Then
                strFiltro = strFilSta
            Else
                strFiltro = strFiltro & " AND " & strFilSta
            End If
        End If
        ' An expression the DataView rejects is ignored, leaving the previous RowFilter in effect.
        Try
            davDoc.RowFilter = strFiltro
        Catch exc As Exception
        End Try

        ' Compartir variable de filtro
        modStrFiltro = strFiltro

    End Sub

    ''' <summary>
    ''' Builds the same kind of filter for the item view davCoc, but without an invoice condition
    ''' and with the date range added after the name, aAlm, aAge and chkR conditions. There is no
    ''' catch here, so a rejected expression raises out of this method.
    ''' </summary>
    Private Sub Ejecuta_FiltroCoc()

        strFilNombre = "(aNom LIKE " & PreparaStr(Texto_Like(txtNombre.Text) & "*") & ")"
        strFilAlm = "(aAlm LIKE " & PreparaStr(Texto_Like(txtAlm.Text) & "*") & ")"
        strFilAge = "(aAge LIKE " & PreparaStr(Texto_Like(txtAge.Text) & "*") & ")"

        strFecha1 = Format(dtpFechaIni.Value.Date(), "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date(), "yyyyMMdd")
        strFilFecha = "(aFec >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) & " AND aFec <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"

        ' This default is what chkR adds. When cmbSur is at 1 or 2, the Select Case below replaces
        ' it first, so chkR then adds cmbSur's condition, and that condition can appear twice.
        strFilSta = "(aSta = " & PreparaStr(1) & ")"

        Select Case cmbOrdReq.SelectedIndex
            Case 0

            Case 1
                strFilNum = "(aNum < " & PreparaStr("99000") & ")"
            Case 2
                strFilNum = "(aNum >= " & PreparaStr("99000") & ")"
        End Select

        Select Case cmbAut.SelectedIndex
            Case 0

            Case 1
                strFilSfa = "(aSfa = " & PreparaStr(1) & ")"
            Case 2
                strFilSfa = "(aSfa <> " & PreparaStr(1) & ")"
        End Select

        Select Case cmbSur.SelectedIndex
            Case 0

            Case 1
                strFilSta = "(aSta <> " & PreparaStr(1) & ")"
            Case 2
                strFilSta = "(aSta = " & PreparaStr(1) & ")"
        End Select

        strFiltro = ""

        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If

        If txtAlm.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilAlm
            Else
                strFiltro = strFiltro & " AND " & strFilAlm
            End If
        End If

        If txtAge.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilAge
            Else
                strFiltro = strFiltro & " AND " & strFilAge
            End If
        End If

        If chkR.Checked Then
            If strFiltro = "" Then
                strFiltro = strFilSta
            Else
                strFiltro = strFiltro & " AND " & strFilSta
            End If
        End If

        If strFiltro = "" Then
            strFiltro = strFilFecha
        Else
            strFiltro = strFiltro & " AND " & strFilFecha
        End If

        If cmbOrdReq.SelectedIndex <> 0 Then
            If strFiltro = "" Then
                strFiltro = strFilNum
            Else
                strFiltro = strFiltro & " AND " & strFilNum
            End If
        End If

        If cmbAut.SelectedIndex <> 0 Then
            If strFiltro = "" Then
                strFiltro = strFilSfa
            Else
                strFiltro = strFiltro & " AND " & strFilSfa
            End If
        End If

        If cmbSur.SelectedIndex <> 0 Then
            If strFiltro = "" Then
                strFiltro = strFilSta
            Else
                strFiltro = strFiltro & " AND " & strFilSta
            End If
        End If

        davCoc.RowFilter = strFiltro

        ' Compartir variable de filtro
        modStrFiltro = strFiltro

    End Sub

    ''' <summary>
    ''' Limits both date pickers to the earliest and latest order dates and sets them to that full
    ''' range. Either query falling back to today's date covers an empty table, where MIN and MAX
    ''' return NULL and CDate fails.
    ''' </summary>
    Private Sub Limite_Fechas()

        Try
            cnnBDOpeFec.ConnectionString = modstrcnnBDOpe
            cnnBDOpeFec.Open()

            strFec = "SELECT MIN(OpeOco_Fec) FROM OpeOco"
            cmdFec = New SqlCommand(strFec, cnnBDOpeFec)
            Try
                datFecha1 = CDate(cmdFec.ExecuteScalar())
            Catch exc As Exception
                datFecha1 = Today
            End Try

            strFec = "SELECT MAX(OpeOco_Fec) FROM OpeOco"
            cmdFec = New SqlCommand(strFec, cnnBDOpeFec)
            Try
                datFecha2 = CDate(cmdFec.ExecuteScalar())
            Catch exc As Exception
                datFecha2 = Today
            End Try

            dtpFechaIni.MinDate = datFecha1
            dtpFechaIni.MaxDate = datFecha2

            dtpFechaFin.MinDate = datFecha1
            dtpFechaFin.MaxDate = datFecha2

            dtpFechaIni.Text = datFecha1.ToShortDateString
            dtpFechaFin.Text = datFecha2.ToShortDateString

        Catch exc As Exception
        Finally
            cnnBDOpeFec.Close()
            cnnBDOpeFec.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Checking either radio button raises both handlers, one for the button gaining the check and
    ''' one for the button losing it. Both handlers choose the same display, so the second call
    ''' repeats the first.
    ''' </summary>
    Private Sub radP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radP.CheckedChanged
        If radP.Checked Then
            Exhibe_Pesos()
        Else
            Exhibe_Dolares()
        End If
    End Sub

    Private Sub radD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radD.CheckedChanged
        If radD.Checked Then
            Exhibe_Dolares()
        Else
            Exhibe_Pesos()
        End If
    End Sub

    ''' <summary>
    ''' Only changes labels and colours; amounts are converted by Convierte_a_Dolares.
    ''' </summary>
    Private Sub Exhibe_Dolares()

        lblMon.Text = "Dólares"
        lblMon.ForeColor = Drawing.Color.Green
        lblImporteTexto.ForeColor = Drawing.Color.Green
        grdCdx.CaptionText = "Insumos"
        grdCdx.CaptionBackColor = Drawing.Color.Green

    End Sub

    Private Sub Exhibe_Pesos()

        lblMon.Text = "Pesos"
        lblMon.ForeColor = Drawing.Color.Blue
        lblImporteTexto.ForeColor = Drawing.Color.Blue
        grdCdx.CaptionText = "Insumos"
        grdCdx.CaptionBackColor = Drawing.Color.Blue

    End Sub

    ''' <summary>
    ''' Divides each item's unit price by its exchange rate aTca and recomputes aExt from the new
    ''' price. For example, aUni 200 with aTca 20 gives 10, and with aCan 3 that gives aExt 30.
    ''' </summary>
    Private Sub Convierte_a_Dolares()

        If davCdxIns.Count > 0 Then

            For intI = 0 To davCdxIns.Count - 1
                Try
                    dr1 = dasCdxIns.Tables("tblCdxIns").Rows(intI)
                    strClaveIns = dr1("aIns")
                    DecTipCam = dr1("aTca")
                    ' Rates below 1, including 0 and negatives, are raised to 1, so those rows
                    ' keep their amounts and no division by zero occurs.
                    If DecTipCam < 1 Then
                        DecTipCam = 1
                    End If
                    dr1("aUni") = dr1("aUni") / DecTipCam
                    dr1("aExt") = dr1("aUni") * dr1("aCan")
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString())
                End Try
            Next
        End If

    End Sub

End Class
End Namespace
