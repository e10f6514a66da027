' Supports a form for reviewing and deleting purchase orders. It turns the filter controls into
' DataView RowFilter expressions and bounds the date pickers by the earliest and latest order
' dates in OpeOco. It also totals the selected order's lines and shows the amount in words, and it
' deletes an order header from OpeOco along with its lines from OpeMoc. Values are quoted through
' PreparaStr before they are spliced into filter or SQL text, and most state lives in form-level
' fields shared with the rest of the class. Change handlers do nothing while bLoad is set and
' otherwise rerun Procesa_grid and Exhibe_Factura.
Imports System.Data.SqlClient

Namespace SelraRix
Partial Public Class frmOrd_ManBorOrdCom
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the RowFilter for davDoc. Every clause is prepared first. The date clause always
    ''' starts the filter, and each other clause is joined with AND only when its text box is
    ''' non-empty or its combo is past index 0. Example: name "ana" with cmbAut at 1 gives the date
    ''' clause AND (aNom LIKE '*ana*') AND (aSfa = '1').
    ''' </summary>
    Private Sub Ejecuta_Filtro()
        ' The name matches anywhere in aNom, while the store, agent and invoice patterns below
        ' only add a trailing *, so they match as prefixes.
        strFilNombre = "(aNom LIKE " & PreparaStr("*" & Texto_Like(txtNombre.Text) & "*") & ")"
        strFilAlm = "(aAlm LIKE " & PreparaStr(Texto_Like(txtAlm.Text) & "*") & ")"
        strFilAge = "(aAge LIKE " & PreparaStr(Texto_Like(txtAge.Text) & "*") & ")"
        strFilFac = "(aFac LIKE " & PreparaStr(Texto_Like(txtFactura.Text) & "*") & ")"
        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        ' Both bounds are inclusive, and the pickers' values are passed as short-date text.
        strFilFecha = "(aFec >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) & " AND aFec <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"
        ' Index 0 leaves strFilNum untouched, and it is not appended below. Index 1 keeps numbers
        ' below 99000 and index 2 keeps those at or above it, compared against a quoted value.
        Select Case cmbOrdReq.SelectedIndex
            Case 0
            Case 1
                strFilNum = "(aNum < " & PreparaStr("99000") & ")"
            Case 2
                strFilNum = "(aNum >= " & PreparaStr("99000") & ")"
        End Select
        ' Same three-way choice on aSfa: index 1 keeps rows equal to 1 and index 2 keeps all
        ' others.
        Select Case cmbAut.SelectedIndex
            Case 0
            Case 1
                strFilSfa = "(aSfa = " & PreparaStr(1) & ")"
            Case 2
                strFilSfa = "(aSfa <> " & PreparaStr(1) & ")"
        End Select

        ' The order is reversed here: index 1 keeps rows whose aSta differs from 1, and index 2
        ' keeps rows equal to 1.
        Select Case cmbSur.SelectedIndex
            Case 0
            Case 1
                strFilSta = "(aSta <> " & PreparaStr(1) & ")"
            Case 2
                strFilSta = "(aSta = " & PreparaStr(1) & ")"
        End Select
        ' strFiltro is emptied, so the first test always takes its first branch and the date
        ' clause leads.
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
        ' An expression the DataView rejects is ignored, which leaves the previous filter in
        ' force, but modStrFiltro still receives the new text.
        Try
            davDoc.RowFilter = strFiltro
        Catch ex As Exception
        End Try
        modStrFiltro = strFiltro
    End Sub
    ''' <summary>
    ''' Builds the filter for davCoc in a different order: text fields first, then the optional
    ''' status clause from chkR, then the date range, then the combo clauses.
    ''' </summary>
    Private Sub Ejecuta_FiltroCoc()
        strFilNombre = "(aNom LIKE " & PreparaStr("*" & Texto_Like(txtNombre.Text) & "*") & ")"
        strFilAlm = "(aAlm LIKE " & PreparaStr(Texto_Like(txtAlm.Text) & "*") & ")"
        strFilAge = "(aAge LIKE " & PreparaStr(Texto_Like(txtAge.Text) & "*") & ")"
        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        strFilFecha = "(aFec >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) & " AND aFec <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"
        ' Default status clause. The cmbSur Select below overwrites it at index 1 or 2, so a
        ' checked chkR uses whichever clause cmbSur chose, and a nonzero cmbSur adds that clause a
        ' second time.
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
        ' strFiltro was just emptied, so the name clause can be assigned directly.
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
        ' There is no Try here, so an expression the DataView rejects raises to the caller.
        davCoc.RowFilter = strFiltro
        modStrFiltro = strFiltro
    End Sub
    ''' <summary>
    ''' Limits both date pickers to the span of OpeOco_Fec and preselects the whole span. If one
    ''' query fails, its bound falls back to today; any other failure leaves the pickers unchanged.
    ''' The connection is closed and disposed on every path.
    ''' </summary>
    Private Sub Limite_Fechas()
        Try
            cnnBDOpeFec.ConnectionString = modstrcnnBDOpe
            cnnBDOpeFec.Open()
            strFec = "SELECT MIN(OpeOco_Fec) FROM OpeOco"
            cmdFec = New SqlCommand(strFec, cnnBDOpeFec)
            Try
                datFecha1 = cmdFec.ExecuteScalar()
            Catch ex As Exception
                datFecha1 = Today
            End Try
            strFec = "SELECT MAX(OpeOco_Fec) FROM OpeOco"
            cmdFec = New SqlCommand(strFec, cnnBDOpeFec)
            Try
                datFecha2 = cmdFec.ExecuteScalar()
            Catch ex As Exception
                datFecha2 = Today
            End Try
            dtpFechaIni.MinDate = datFecha1
            dtpFechaIni.MaxDate = datFecha2
            dtpFechaFin.MinDate = datFecha1
            dtpFechaFin.MaxDate = datFecha2
            dtpFechaIni.Text = datFecha1.ToShortDateString
            dtpFechaFin.Text = datFecha2.ToShortDateString
        Catch ex As Exception
        Finally
            cnnBDOpeFec.Close()
            cnnBDOpeFec.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' When the choice moves between radP and radD, both handlers fire. Each decides from its own
    ''' state, so both end on the same display.
    ''' </summary>
    Private Sub radP_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radP.CheckedChanged
        If radP.Checked Then
            Exhibe_Pesos()
        Else
            Exhibe_Dolares()
        End If
    End Sub
    Private Sub radD_CheckedChanged(sender As Object, e As EventArgs) Handles radD.CheckedChanged
        If radD.Checked Then
            Exhibe_Dolares()
        Else
            Exhibe_Pesos()
        End If
    End Sub
    Private Sub Exhibe_Dolares()
        With Me
            .lblMon.Text = "Dólares"
            .lblMon.ForeColor = Color.Green
            .lblImporteTexto.ForeColor = Color.Green
            .grdCdx.CaptionText = "Insumos"
            .grdCdx.CaptionBackColor = Color.Green
        End With
    End Sub
    Private Sub Exhibe_Pesos()
        With Me
            .lblMon.Text = "Pesos"
            .lblMon.ForeColor = Color.Blue
            .lblImporteTexto.ForeColor = Color.Blue
            .grdCdx.CaptionText = "Insumos"
            .grdCdx.CaptionBackColor = Color.Blue
        End With
    End Sub
    ''' <summary>
    ''' Converts each line's unit price in the underlying table by dividing it by the row's rate
    ''' aTca, then recomputes aExt. A rate below 1 is treated as 1, which leaves the price
    ''' unchanged. Example: aUni 200, aTca 20 and aCan 3 give aUni 10 and aExt 30.
    ''' </summary>
    Private Sub Convierte_a_Dolares()
        If davCdxIns.Count > 0 Then
            ' The loop count comes from the view, but rows are read from the table by position, so
            ' both must hold the same rows in the same order.
            For intI = 0 To davCdxIns.Count - 1
                Try
                    dr1 = dasCdxIns.Tables("tblCdxIns").Rows(intI)
                    strClaveIns = dr1("aIns")
                    DecTipCam = dr1("aTca")
                    If DecTipCam < 1 Then DecTipCam = 1
                    dr1("aUni") = dr1("aUni") / DecTipCam
                    dr1("aExt") = dr1("aUni") * dr1("aCan")

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next
        End If
    End Sub
    ''' <summary>
    ''' Sums quantity times unit price by stepping the grid's current row from 0 and reading
    ''' davCdxIns at that index, so rows are taken in grid order. Example: lines of 2 × 10.50 and 1
    ''' × 5.00 give a subtotal of 26.00, and with decTotIva at 4.16 the total is 30.16. The total is
    ''' rounded to two decimals and rendered in words by claImpTxt.
    ''' </summary>
    Private Sub Calcula_total()
        ' The count goes through text and back into the numeric intReg.
        intReg = davCdxIns.Count.ToString
        ' A grid with no rows has no row 0, so the cursor is only moved when rows exist.
        If intReg > 0 Then grdCdx.CurrentRowIndex = 0 ' sin renglones no hay renglón 0 a dónde moverla
        decTotSub = 0
        For intI = 1 To intReg
            strClaveIns = davCdxIns(grdCdx.CurrentRowIndex)("aIns")
            decTem = davCdxIns(grdCdx.CurrentRowIndex)("aCan") * davCdxIns(grdCdx.CurrentRowIndex)("aUni")
            decTotSub = decTotSub + decTem
            grdCdx.CurrentRowIndex = intI
        Next intI
        lblReg.Text = davCdxIns.Count.ToString
        lblSub.Text = Format(decTotSub, "#,##0.00").ToString
        decTotTot = decTotSub + decTotIva
        decTotTot = Math.Round(decTotTot, 2)
        lblTot.Text = Format(decTotTot, "#,##0.00").ToString
        ' The loop's last pass set the index to intReg, one past the final row, so the grid is put
        ' back on the last line.
        If davCdxIns.Count > 0 Then grdCdx.CurrentRowIndex = intReg - 1
        ' The amount goes in, the previous text is cleared, and currency code P or D follows radP
        ' before the conversion runs.
        claImpTxt.Clase_DblImporte = decTotTot
        claImpTxt.Clase_StrImporte = ""
        If radP.Checked Then
            claImpTxt.Clase_StrMoneda = "P"
        Else
            claImpTxt.Clase_StrMoneda = "D"
        End If
        claImpTxt.Clase_ConvierteImporteAtexto()
        modImptxt = claImpTxt.Clase_StrImporte
        ' The appended suffix names the currency and carries a closing parenthesis.
        If radP.Checked Then
            modImptxt = modImptxt & " M.N.)"
        Else
            modImptxt = modImptxt & " DLLS)"
        End If
        lblImporteTexto.Text = modImptxt
    End Sub
    ''' <summary>
    ''' Presets the filter combos by strSistema. "12" locks them to numbers below 99000, aSfa equal
    ''' to 1 and aSta different from 1. "14" is the same but keeps numbers at or above 99000. "13"
    ''' leaves all three at index 0 and editable, and any other value leaves them unchanged. Setting
    ''' SelectedIndex fires the change handlers, which refresh the grid unless bLoad is set.
    ''' </summary>
    Private Sub Inicializar_Campos()
        Select Case strSistema
            Case "12"
                cmbOrdReq.SelectedIndex = 1
                cmbOrdReq.Enabled = False
                cmbAut.SelectedIndex = 1
                cmbAut.Enabled = False
                cmbSur.SelectedIndex = 1
                cmbSur.Enabled = False
                chkImpTod.Checked = False
                chkR.Checked = False
                chkR.Enabled = False
            Case "13"
                cmbOrdReq.SelectedIndex = 0
                cmbAut.SelectedIndex = 0
                cmbSur.SelectedIndex = 0
                chkImpTod.Checked = False
                chkR.Checked = False
                chkR.Enabled = False
            Case "14"
                cmbOrdReq.SelectedIndex = 2
                cmbOrdReq.Enabled = False
                cmbAut.SelectedIndex = 1
                cmbAut.Enabled = False
                cmbSur.SelectedIndex = 1
                cmbSur.Enabled = False
                chkImpTod.Checked = False
                chkR.Checked = False
                chkR.Enabled = False
        End Select
        ' Clears the entry fields, then reapplies the currency display, reloads the picker limits
        ' and resets cmbTipo.
        txtAlm.Text = ""
        txtAge.Text = ""
        txtTabIva.Text = ""
        lblIva.Text = ""
        txtTca.Text = ""
        txtFac.Text = ""
        txtPrv.Text = ""
        lblPrv.Text = ""
        lblDom.Text = ""
        lblCiu.Text = ""
        lblPorIva.Text = ""
        lblSub.Text = ""
        txtIva.Text = ""
        lblTot.Text = ""
        lblReg.Text = ""
        dtpFec.Text = ""
        If radP.Checked Then
            Exhibe_Pesos()
        Else
            Exhibe_Dolares()
        End If
        Limite_Fechas()
        cmbTipo.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Fills MsgErr slots 0 to 7 with validation texts, so the array needs at least eight elements.
    ''' </summary>
    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub
    ''' <summary>
    ''' Makes a quoted literal for filter or SQL text. Blank or whitespace-only input yields the
    ''' bare word NULL. Otherwise single quotes are doubled and the result is trimmed and wrapped in
    ''' quotes. Example: "O'Hara " becomes 'O''Hara'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function
    ''' <summary>
    ''' intMensaje 1 asks for confirmation and stores the answer in Respuesta, and 2 only warns. Any
    ''' other value shows nothing and leaves Respuesta as it was.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select
    End Sub
    ''' <summary>
    ''' Resets PBar1 to the range 0 to intMax, starting at zero and advancing by one per step, so
    ''' intMax must be set before this call.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub
    ''' <summary>
    ''' The refresh is skipped while bLoad is set.
    ''' </summary>
    Private Sub cmbOrdReq_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbOrdReq.SelectedIndexChanged
        If bLoad Then
        Else
            Procesa_grid()
            Exhibe_Factura()
        End If
    End Sub
    Private Sub cmbAut_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAut.SelectedIndexChanged
        If bLoad Then
        Else
            Procesa_grid()
            Exhibe_Factura()
        End If
    End Sub
    Private Sub cmbSur_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSur.SelectedIndexChanged
        If bLoad Then
        Else
            Procesa_grid()
            Exhibe_Factura()
        End If
    End Sub
    ''' <summary>
    ''' chkR ends unchecked in both branches and is enabled only while chkImpTod is checked.
    ''' </summary>
    Private Sub chkImpTod_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkImpTod.CheckedChanged
        If chkImpTod.Checked Then
            chkR.Checked = True
            chkR.Checked = False
            chkR.Enabled = True
        Else
            chkR.Checked = False
            chkR.Enabled = False
        End If
    End Sub
    Private Sub txtAlm_TextChanged(sender As Object, e As EventArgs) Handles txtAlm.TextChanged
        If bLoad Then
        Else
            Procesa_grid()
            Exhibe_Factura()
        End If
    End Sub
    ''' <summary>
    ''' The dialog returns its choice through modClaveAlm, and an empty value means nothing was
    ''' picked. Assigning txtAlm.Text raises TextChanged, which refreshes the grid.
    ''' </summary>
    Private Sub ConsultarOrdenesDeCompraToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConsultarOrdenesDeCompraToolStripMenuItem.Click
        Dim objCon As New frmord_ConsultaAlmacen
        objCon.ShowDialog()
        If modClaveAlm = "" Then
            txtAlm.Focus()
        Else
            txtAlm.Text = modClaveAlm
        End If
    End Sub
    Private Sub mnuConAge_Click(sender As Object, e As EventArgs) Handles mnuConAge.Click
        Dim objC As New frmOrd_ConsultarAgentes
        objC.ShowDialog()
        If modClaveAge = "" Then
            txtAge.Focus()
            Exit Sub
        Else
            txtAge.Text = modClaveAge
            ' Left-pads the key with zeros to four characters, so "7" becomes "0007".
            txtAge.Text = StrDup(4 - Len(txtAge.Text), "0") & txtAge.Text
            strCveAge = txtAge.Text
            Leer_Agente()
            txtTca.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Looks up agent strCveAge in OpeAge. A found row sets bolExisteAge and takes the trimmed name
    ''' from the second column, with a null name becoming empty. With no row, both results stay
    ''' cleared. Errors are shown, and every object is released in Finally.
    ''' </summary>
    Private Sub Leer_Agente()
        Try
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
    Private Sub txtAge_KeyDown(sender As Object, e As KeyEventArgs) Handles txtAge.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtAge.Text = StrDup(4 - Len(txtAge.Text), "0") & txtAge.Text
            txtTca.Focus()
        End If
    End Sub
    Private Sub txtAge_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAge.KeyPress
        ' Enter, Tab and Escape characters are swallowed so they never reach the text, and Enter
        ' is handled in KeyDown. Digits and control keys pass, and all other characters are
        ' blocked.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then

        Else
            e.Handled = True
        End If
    End Sub
    Private Sub txtAge_TextChanged(sender As Object, e As EventArgs) Handles txtAge.TextChanged
        If bLoad Then
        Else
            Procesa_grid()
            Exhibe_Factura()
        End If
    End Sub
    ''' <summary>
    ''' After confirmation, deletes the order header strClave from OpeOco, writes an audit entry,
    ''' deletes the order's lines, then resets the form. The audit text reads txtFac, dtpFec, txtPrv
    ''' and lblPrv, so it must be built before Proceso_Inicial clears them.
    ''' </summary>
    Private Sub Proceso_borrar()
        intMensaje = 1
        Exhibe_mensaje()
        If Respuesta = MsgBoxResult.Yes Then
            Try
                ' The statement reaches Actualiza_datos through the shared strDatos field.
                strDoc = "DELETE OpeOco WHERE OpeOco_Cve = " & PreparaStr(strClave)
                dapDoc.DeleteCommand = New SqlCommand(strDoc, cnnBDOpe)
                strDatos = strDoc
                Actualiza_datos()
                dapDoc.Dispose()
                strTipo = "B"
                strActividad = "Baja: Orden de Compra , " & txtFac.Text & ", " & dtpFec.Text & ", " & txtPrv.Text & "  " & lblPrv.Text.Trim()
                Registra_seguridad()
                Beep()
                Borrar_Cdx()
                Proceso_Inicial()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            Finally
                dapDoc.Dispose()
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Removes every OpeMoc line whose key equals strClave, using the same strDatos and
    ''' Actualiza_datos path.
    ''' </summary>
    Private Sub Borrar_Cdx()
        Try
            strCdx = "DELETE OpeMoc WHERE OpeMoc_Cve = " & PreparaStr(strClave)
            dapCdx.DeleteCommand = New SqlCommand(strCdx, cnnBDOpe)
            strDatos = strCdx
            Actualiza_datos()
            dapCdx.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Fields and date limits are reset before the documents load and the grid is filtered. The
    ''' delete button is disabled when no documents remain.
    ''' </summary>
    Private Sub Proceso_Inicial()
        Inicializar_Campos()
        Exhibe_Docs()
        CalcularToolStripButton.Enabled = True
        Procesa_grid()
        Exhibe_Factura()
        If davDoc.Count <= 0 Then BorrarToolStripButton.Enabled = False
    End Sub
    ''' <summary>
    ''' Runs the text in strDatos on cnnBDOpe. ExecuteNonQuery needs that connection already open.
    ''' Failures are reported through the VB Err object.
    ''' </summary>
    Private Sub Actualiza_datos2()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Loads the lines of order strClave from vwMoc into dasCdx2 and exposes the table's default
    ''' view as davCdx2. Fill opens and closes the connection itself when it finds it closed.
    ''' </summary>
    Private Sub Leer_Cdx2()
        Try
            strCdx2 = "SELECT * FROM vwMoc WHERE aCve = " & PreparaStr(strClave)
            dapCdx2.SelectCommand = New SqlCommand(strCdx2, cnnBDOpeCdx2)
            dasCdx2 = New DataSet
            dapCdx2.Fill(dasCdx2, "tblCdx2")
            If dasCdx2 Is Nothing Then
            Else
                davCdx2 = New DataView
                davCdx2 = dasCdx2.Tables("tblCdx2").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx2.Dispose()
            dasCdx2.Dispose()
        End Try
    End Sub
End Class
End Namespace
