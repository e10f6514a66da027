' Toolbar, menu and helper routines for a form that queries purchase orders. Changes to the filter
' combos and the warehouse and agent boxes refresh the grid through Procesa_grid and
' Exhibe_Factura, but only while bLoad is False. Calcula_total sums the detail rows and renders
' the total in words. Leer_Agente and Leer_Alm look up names in SQL Server for the report header.
' Printing and saving pass data through shared module variables such as modRep, modDataView,
' modMoneda and strClave to other forms and routines, and single characters of modVecCom decide
' whether costs are shown and whether an order may be saved.
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Management

Namespace SelraRix

Partial Public Class frmOrd_ConsultarOrdCom
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Sums quantity times unit price over davCdxIns, then adds decTotIva. For example, rows 3 ×
    ''' 10.00 and 2 × 5.50 give a subtotal of 41.00, and an IVA of 6.56 makes a total of 47.56.
    ''' </summary>
    Private Sub Calcula_total()
        intReg = CInt(davCdxIns.Count.ToString)

        ' The loop reads each row through grdCdx.CurrentRowIndex, so the cursor has to start at
        ' the first row.
        If intReg > 0 Then grdCdx.CurrentRowIndex = 0 ' sin renglones no hay renglón 0 a dónde moverla

        decTotSub = 0

        ' The grid cursor acts as the row index: each pass reads the current row and then moves to
        ' row intI.
        For intI = 1 To intReg
            strClaveIns = CStr(davCdxIns(grdCdx.CurrentRowIndex).Item("aIns"))
            decTem = CDec(davCdxIns(grdCdx.CurrentRowIndex).Item("aCan")) * CDec(davCdxIns(grdCdx.CurrentRowIndex).Item("aUni"))
            decTotSub = decTotSub + decTem
            grdCdx.CurrentRowIndex = intI
        Next

        lblReg.Text = davCdxIns.Count.ToString

        lblSub.Text = Format(decTotSub, "#,##0.00").ToString
        decTotTot = decTotSub + decTotIva
        decTotTot = Math.Round(decTotTot, 2)
        lblTot.Text = Format(decTotTot, "#,##0.00").ToString

        ' Puts the cursor back on the last row, because the loop left it one past the end.
        If davCdxIns.Count > 0 Then grdCdx.CurrentRowIndex = intReg - 1

        claImpTxt.Clase_DblImporte = Convert.ToDouble(decTotTot)
        claImpTxt.Clase_StrImporte = ""
        ' The currency code given to the converter follows radP, but the closing suffix below
        ' follows strMon, so the two can differ.
        If radP.Checked Then
            claImpTxt.Clase_StrMoneda = "P"
        Else
            claImpTxt.Clase_StrMoneda = "D"
        End If

        claImpTxt.Clase_ConvierteImporteAtexto()
        modImptxt = claImpTxt.Clase_StrImporte
        If strMon = "0" Then
            modImptxt = modImptxt & " M.N.)"
        Else
            modImptxt = modImptxt & " DLLS)"
        End If
        lblImporteTexto.Text = modImptxt

    End Sub

    Private Sub Inicializar_Campos()
        ' Only system codes 12, 13 and 14 preset and lock the filter combos. Any other code leaves
        ' them as they are. Setting SelectedIndex fires the combo handlers, which refilter unless
        ' bLoad is True.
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
        ' Restores the currency display that matches the selected radio button before the date
        ' limits are applied.
        If radP.Checked Then
            Exhibe_Pesos()
        Else
            Exhibe_Dolares()
        End If

        Limite_Fechas()
        cmbTipo.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Fills the shared message table. Indices 0 to 7 are the validation texts that other code
    ''' looks up by position.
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
    ''' Builds a SQL literal. Blank or whitespace-only input becomes the unquoted word NULL.
    ''' Otherwise single quotes are doubled and the value is trimmed and quoted, so "  O'Neil "
    ''' becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        Dim strValorS As String
        If strValor.Trim = "" Then
            strValorS = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            strValorS = "'" & strValor.Trim & "'"
        End If
        PreparaStr = strValorS
    End Function

    Private Sub Exhibe_mensaje()

        ' Only case 1 writes Respuesta, so callers must read it only after asking with intMensaje
        ' = 1. Other values show nothing.
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", _
                "Aviso!", MessageBoxButtons.YesNo, _
                MessageBoxIcon.Warning)
            Case 2
                MessageBox.Show("El registro está relacionado", _
                "Opción no permitida!", _
                MessageBoxButtons.OK, MessageBoxIcon.Warning)

        End Select
    End Sub

    ''' <summary>
    ''' intMax must be set before this call. With Minimum 0 and Step 1, each PerformStep advances
    ''' the bar by one item.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1

    End Sub

    Private Sub cmbOrdReq_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbOrdReq.SelectedIndexChanged
        ' bLoad suppresses refiltering while the form fills its controls from code.
        If Not bLoad Then
            Procesa_grid()
            Exhibe_Factura()
        End If
    End Sub

    Private Sub cmbAut_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAut.SelectedIndexChanged
        If Not bLoad Then
            Procesa_grid()
            Exhibe_Factura()
        End If
    End Sub

    Private Sub cmbSur_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSur.SelectedIndexChanged
        If Not bLoad Then
            Procesa_grid()
            Exhibe_Factura()
        End If
    End Sub

    Private Sub chkImpTod_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkImpTod.CheckedChanged
        ' Setting chkR True and then False leaves it unchecked but enabled. The status option is
        ' offered only for the all-orders report.
        If chkImpTod.Checked Then
            chkR.Checked = True
            chkR.Checked = False
            chkR.Enabled = True
        Else
            chkR.Checked = False
            chkR.Enabled = False
        End If
    End Sub

    Private Sub txtAlm_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlm.TextChanged
        If Not bLoad Then
            Procesa_grid()
            Exhibe_Factura()
        End If
    End Sub

    ''' <summary>
    ''' The lookup dialog returns its choice through modClaveAlm, and an empty value means nothing
    ''' was picked. Assigning txtAlm.Text fires txtAlm_TextChanged, which refilters the grid.
    ''' </summary>
    Private Sub ConsultarOrdenesDeCompraToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConsultarOrdenesDeCompraToolStripMenuItem.Click
        Dim FrmAlm As New frmord_ConsultaAlmacen
        FrmAlm.ShowDialog()
        If modClaveAlm = "" Then
            txtAlm.Focus()
        Else
            txtAlm.Text = modClaveAlm
        End If
    End Sub
    Private Sub mnuConAge_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConAge.Click
        Dim FrmAge As New frmOrd_ConsultarAgentes
        FrmAge.ShowDialog()
        If modClaveAge = "" Then
            txtAge.Focus()
        Else
            txtAge.Text = modClaveAge
            ' Left-pads the agent key with zeros to four characters, so "27" becomes "0027". The
            ' key must not already be longer than four characters.
            txtAge.Text = StrDup(4 - Len(txtAge.Text), "0") & txtAge.Text
            strCveAge = txtAge.Text
            ' Reads the agent name into strNomAge so it is ready for the report header.
            Leer_Agente()
            txtTca.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Resets strNomAge and bolExisteAge first, so a failed or empty lookup leaves a blank name and
    ''' False. The name is taken from the second column (index 1), and a value that cannot be read
    ''' as a string becomes an empty name.
    ''' </summary>
    Private Sub Leer_Agente()
        Try
            strNomAge = ""
            bolExisteAge = False
            cnnBDOpeAge.ConnectionString = modstrcnnBDOpe
            cnnBDOpeAge.Open()
            Dim objCveAge As Object
            ' A blank key is sent as DBNull instead of an empty string.
            If strCveAge.Trim = "" Then
                objCveAge = DBNull.Value
            Else
                objCveAge = strCveAge.Trim
            End If
            strAge = "SELECT * FROM OpeAge WHERE OpeAge_Cve = @Cve"

            cmdAge = New SqlCommand(strAge, cnnBDOpeAge)
            cmdAge.Parameters.AddWithValue("@Cve", objCveAge)
            dapAge.SelectCommand = New SqlCommand(strAge, cnnBDOpeAge)
            dapAge.SelectCommand.Parameters.AddWithValue("@Cve", objCveAge)
            ' Only cmdAge is executed. The reader's first row, if there is one, decides the
            ' result.
            darAge = cmdAge.ExecuteReader()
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
            ' Errors are shown but not raised again. The caller only sees bolExisteAge still set
            ' to False.
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' The Finally block closes and disposes the connection, and the next lookup sets its
            ' connection string again before opening it.
            cmdAge.Dispose()
            dapAge.Dispose()
            If darAge IsNot Nothing Then darAge.Close()
            cnnBDOpeAge.Close()
            cnnBDOpeAge.Dispose()
        End Try

    End Sub

    Private Sub txtAge_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAge.KeyDown
        ' Enter or Down pads the key to four digits the same way the lookup menu does, then moves
        ' on to the exchange-rate box.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtAge.Text = StrDup(4 - Len(txtAge.Text), "0") & txtAge.Text
            txtTca.Focus()
        End If
    End Sub

    Private Sub txtAge_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAge.KeyPress
        'Validar formato
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtAge_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAge.TextChanged
        If Not bLoad Then
            Procesa_grid()
            Exhibe_Factura()
        End If
    End Sub

    ''' <summary>
    ''' Works like Leer_Agente against OpeAlm, except that strNomAlm is not cleared at the start. A
    ''' key that finds no row leaves the previous name in place.
    ''' </summary>
    Private Sub Leer_Alm()
        Try
            bolExisteAlm = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            Dim objCveAlm As Object
            If strCveAlm.Trim = "" Then
                objCveAlm = DBNull.Value
            Else
                objCveAlm = strCveAlm.Trim
            End If
            strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = @Clave"
            cmdAlm = New SqlCommand(strAlm, cnnBDOpe)
            cmdAlm.Parameters.AddWithValue("@Clave", objCveAlm)
            dapAlm.SelectCommand = New SqlCommand(strAlm, cnnBDOpe)
            dapAlm.SelectCommand.Parameters.AddWithValue("@Clave", objCveAlm)
            darAlm = cmdAlm.ExecuteReader()
            If darAlm.HasRows Then
                If darAlm.Read Then
                    Try
                        strNomAlm = darAlm.GetString(1).Trim
                    Catch ex As Exception
                        strNomAlm = ""
                    End Try
                    bolExisteAlm = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdAlm.Dispose()
            dapAlm.Dispose()
            If darAlm IsNot Nothing Then darAlm.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

    Private Sub Verifica_ExhibirCosto()
        ' Character 135 of modVecCom set to "1" hides costs on screen. The price and extension
        ' columns collapse to zero width, and the totals and amount-in-words are hidden.
        If Mid(modVecCom, 135, 1) = "1" Then
            Unit.Width = 0
            Exte.Width = 0
            Unit.HeaderText = ""
            Exte.HeaderText = ""
            lblImporteTexto.Visible = False
            lblSub.Visible = False
            txtIva.Visible = False
            lblTot.Visible = False
            lblImporteTexto.Text = ""
        End If
    End Sub
    Private Sub Verifica_NoCosto()
        ' Uses the same flag as Verifica_ExhibirCosto. Before a report is printed it zeroes the
        ' IVA, the prices and extensions in modDataView, and the amount-in-words. Any error is
        ' swallowed, so printing goes ahead anyway.
        If Mid(modVecCom, 135, 1) = "1" Then
            modDecIva = 0
            Try
                For intI = 0 To modDataView.Count - 1
                    modDataView(intI).Item("aUni") = 0
                    modDataView(intI).Item("aExt") = 0
                Next
                modImptxt = ""
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cargar_Forma()
    End Sub

    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click
        ' Needs a selected row in a non-empty document view. Asigna_campos copies the selection
        ' before the form closes.
        If grdDoc.CurrentRowIndex <> -1 And davDoc.Count > 0 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Dim FrmImp As frmOrd_ImpReportes
        ' Unchecked prints report 37 for the single order shown. Checked reloads every order and
        ' prints list report 39 with the current filters.
        Select Case chkImpTod.Checked
            Case False
                Cursor.Current = Cursors.WaitCursor
                If radP.Checked Then
                    modMoneda = "PESOS"
                Else
                    modMoneda = "DOLARES"
                End If
                modDecIva = decTotIva
                modStaRei = "R"
                mMail = ""
                modRep = 37 'REPORTE: ORDEN DE COMPRA
                ' The agent and warehouse keys come from the labels of the displayed order, not
                ' from the filter boxes.
                strCveAge = lblAge.Text
                Leer_Agente()

                mAgente = "ORDENADO POR:  " & strCveAge & "  " & strNomAge

                strCveAlm = lblAlm.Text
                Leer_Alm()

                mAlm = " " & strCveAlm & "  " & strNomAlm
                modDataView = davCdxIns
                modMsgTra = ""
                ' This compares strings, not numbers. "99500" gives mReq = 1, but "100000" sorts
                ' before "99000" and gives 0.
                If txtPrv.Text >= "99000" Then
                    mReq = 1
                Else
                    mReq = 0
                End If
                ' Must run after modDataView is assigned, because it zeroes prices in that view.
                Verifica_NoCosto()
                FrmImp = New frmOrd_ImpReportes
                FrmImp.ShowDialog()
                Cursor.Current = Cursors.Default
                ' strTipo and strActividad describe the action for Registra_seguridad, which
                ' records it.
                strTipo = "R"
                ' Mid(strClave, 5, 6) takes characters 5 through 10 of the key shown.
                strActividad = "Reporte: Orden de Compra   " & Mid(strClave, 5, 6) & ", " & strFecOco & txtPrv.Text & "  " & lblPrv.Text.Trim & ", " & lblConc.Text.Trim & " " & dtpFec.Text
                Registra_seguridad()
            Case True

                Cursor.Current = Cursors.WaitCursor
                ' The filter caption starts with the date range and then adds a segment for each
                ' non-empty filter, for example "  -  PRV: " followed by the provider name.
                modFiltros = "Del " & dtpFechaIni.Value.ToShortDateString & " a " & dtpFechaFin.Value.ToShortDateString
                If radP.Checked Then
                    modMoneda = "PESOS"
                Else
                    modMoneda = "DOLARES"
                End If
                If txtNombre.Text <> "" Then
                    modFiltros = modFiltros & "  -  PRV: " & txtNombre.Text.Trim
                End If

                If txtFactura.Text <> "" Then
                    modFiltros = modFiltros & "  -  FAC: " & txtFactura.Text.Trim
                End If

                If txtAlm.Text <> "" Then
                    modFiltros = modFiltros & "  -  ALM: " & txtAlm.Text.Trim
                End If

                If txtAge.Text <> "" Then
                    modFiltros = modFiltros & "  -  AGE: " & txtAge.Text.Trim
                End If

                strMsg = "Ordenes de Compra"
                strCoc = "SELECT * FROM vwMoc " _
                 & " ORDER BY aOco"
                ' The order matters: the orders load from vwMoc sorted by aOco, statuses are added
                ' only when chkR is checked, and the filter is applied last so it acts on the full
                ' set.
                Leer_OrdenesDeCompra()
                If chkR.Checked Then
                    Carga_Status()
                End If

                Ejecuta_FiltroCoc()

                modRep = 39 'REPORTE: CONSULTAR ORDENES DE COMPRA
                modDataView = davCoc
                Verifica_NoCosto()

                FrmImp = New frmOrd_ImpReportes
                FrmImp.ShowDialog()
                Cursor.Current = Cursors.Default
                strTipo = "R"
                strActividad = "Reporte: Ordenes de Compra. Del " & dtpFechaIni.Text & " al " & dtpFechaFin.Text
                Registra_seguridad()

        End Select
    End Sub

    Private Sub CalcularToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalcularToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        ' Loads the documents, then the subtotals, then refreshes the grid and the invoice panel,
        ' each step using what the one before it loaded.
        Exhibe_Docs()
        Carga_Subtotal()
        Procesa_grid()
        Exhibe_Factura()
        ' The button stays disabled after one run, so the calculation is not repeated on the same
        ' data.
        CalcularToolStripButton.Enabled = False
        Cursor.Current = Cursors.Default

    End Sub


    Private Sub PendientesToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PendientesToolStripButton.Click
        Calcular_Surtido()
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor

        Try
            ' strClave carries the invoice key that Leer_Pedido uses for its lookup.
            strClave = txtFac.Text
        Catch ex As Exception
            strClave = ""
        End Try

        bolErrCnx = False
        ' Leer_Pedido reports through bolErrCnx for a connection failure and bolExistePed for an
        ' order that is already registered.
        Leer_Pedido()
        If Not bolErrCnx Then
            If Not bolExistePed Then
                ' Character 102 of modVecCom must be "1" to allow registration. Without it a new
                ' order is skipped and no message is shown.
                If Mid(modVecCom, 102, 1) = "1" Then
                    ' Resets the flag so that only a failure from Grabar_enPresupuesto counts in
                    ' the check that follows.
                    bolErrCnx = False
                    Grabar_enPresupuesto()
                    If bolErrCnx Then
                        Beep()
                        MessageBox.Show("No se grabó la orden de compra " & txtFac.Text.Trim & " en Servidor Corporativo " & mUrlSvrCorp & vbCr & "Falla de internet, o no hay conexión a la Base de Datos." & vbCr & vbCr & "Verifique y registre la orden de compra.", "Error al registrar en Servidor Corporativo....", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Else
                        Beep()
                        MessageBox.Show("Orden de compra " & txtFac.Text.Trim & " registrada en Servidor Corporativo " & mUrlSvrCorp & " ", "Orden de compra registrada...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
            Else
                Beep()
                MessageBox.Show("La orden de compra " & txtFac.Text.Trim & " ya está registrada en Servidor Corporativo " & mUrlSvrCorp & " ", "Orden de compra ya registrada...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            Beep()
            MessageBox.Show("No se grabó orden de compra " & txtFac.Text.Trim & " en Servidor Corporativo " & mUrlSvrCorp & vbCr & "Falla de internet, o no hay conexión a la Base de Datos." & vbCr & vbCr & "Verifique y registre la orden de compra.", "Error al registrar en Servidor Corporativo....", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        Cursor.Current = Cursors.Default

    End Sub

End Class
End Namespace
