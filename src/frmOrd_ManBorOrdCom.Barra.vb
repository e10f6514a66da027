' Handles the toolbar actions of a purchase-order form: printing one order or a filtered list,
' recalculating the shown documents, and deleting orders whose lines are fully supplied. Printing
' sets shared variables such as modMoneda, modRep and modDataView, then opens frmOrd_ImpReportes
' as a modal dialog. Afterwards it calls Registra_seguridad with strTipo and strActividad set. The
' bulk delete reads each order's lines through Leer_Cdx2 and removes the order only when every
' line is supplied. Leer_Alm reads its key from strCveAlm, so callers assign that field first.
Imports System.Data
Imports System.Data.SqlClient

Namespace SelraRix
Partial Public Class frmOrd_ManBorOrdCom
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Looks up the warehouse whose key is in strCveAlm and leaves its name in strNomAlm and
    ''' whether it was found in bolExisteAlm. Errors are shown in a message box, not raised.
    ''' </summary>
    Private Sub Leer_Alm()
        Try
            ' Reset first, so a missing key or a failed query leaves the flag False.
            bolExisteAlm = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            ' The key goes through PreparaStr before being concatenated into the SQL text.
            strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = " & _
                     PreparaStr(strCveAlm)

            cmdAlm = New SqlCommand(strAlm, cnnBDOpe)
            dapAlm.SelectCommand = New SqlCommand(strAlm, cnnBDOpe)
            darAlm = cmdAlm.ExecuteReader

            If darAlm.HasRows Then
                If darAlm.Read Then
                    Try
                        ' The name is taken by position, column 1 of SELECT *, so it depends on
                        ' the table's column order. A null or non-string value gives an empty name
                        ' but still counts as found.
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
            ' The Finally block runs on success and on error, so the connection opened above is
            ' always closed and disposed.
            cmdAlm.Dispose()
            dapAlm.Dispose()
            If darAlm IsNot Nothing Then darAlm.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub BorrarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorrarToolStripButton.Click
        Proceso_borrar()
    End Sub

    ''' <summary>
    ''' When chkImpTod is unchecked it prints the current order (report 37). When checked it prints
    ''' the list of all orders matching the on-screen filters (report 39).
    ''' </summary>
    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Dim bolOk As Boolean = True
        Select Case chkImpTod.Checked
            Case False
                Dim objfrmImpRepOco As SelraRix.frmOrd_ImpReportes
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                If radP.Checked Then
                    modMoneda = "PESOS"
                Else
                    modMoneda = "DOLARES"
                End If
                modDecIva = decTotIva
                modStaRei = "R"
                mMail = ""
                modClavePol = ""
                ' mTipRep is only assigned when modSistema is 14; otherwise it keeps whatever
                ' value it already had.
                If modSistema = 14 Then mTipRep = 2
                modRep = 37

                ' Leer_Agente is expected to fill strNomAge from strCveAge, which the next line
                ' uses.
                strCveAge = lblAge.Text : Leer_Agente()
                mAgente = "ORDENADO POR:  " & strCveAge & "  " & strNomAge

                ' Leer_Alm fills strNomAlm; if the warehouse is not found, the name part stays
                ' blank or keeps an earlier value.
                strCveAlm = lblAlm.Text : Leer_Alm()
                mAlm = " " & strCveAlm & "  " & strNomAlm
                modDataView = davCdxIns

                modMsgTra = ""
                ' This is a string comparison, not numeric. "99500" gives mReq 1, but "100000"
                ' gives 0 because "1" sorts before "9".
                If txtPrv.Text >= "99000" Then
                    mReq = 1
                Else
                    mReq = 0
                End If
                objfrmImpRepOco = New frmOrd_ImpReportes
                objfrmImpRepOco.ShowDialog()
                objfrmImpRepOco.Dispose()
                System.Windows.Forms.Cursor.Current = Cursors.Default
                strTipo = "R"
                ' Mid takes characters 5 through 10 of strClave (the key shown), since Mid counts from 1.
                strActividad = "Reporte: Orden de Compra   " & _
                                Mid(strClave, 5, 6) & ", " & strFecOco & _
                                txtPrv.Text & "  " & lblPrv.Text.Trim + _
                                ", " + lblConc.Text.Trim + " " + dtpFec.Text
                Registra_seguridad()
            Case True
                Dim objfrmImpRepTod As SelraRix.frmOrd_ImpReportes
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                ' modFiltros starts with the date range, and each non-empty filter box below
                ' appends a labelled segment. For example, provider ACME gives "Del d1 a d2  -
                ' PRV: ACME".
                modFiltros = "Del " & dtpFechaIni.Value.ToShortDateString & _
                             " a " & dtpFechaFin.Value.ToShortDateString

                If radP.Checked Then
                    modMoneda = "PESOS"
                Else
                    modMoneda = "DOLARES"
                End If

                If txtNombre.Text <> "" Then
                    modFiltros = modFiltros & _
                                 "  -  PRV: " & txtNombre.Text.Trim
                End If

                If txtFactura.Text <> "" Then
                    modFiltros = modFiltros & _
                                 "  -  FAC: " & txtFactura.Text.Trim
                End If

                If txtAlm.Text <> "" Then
                    modFiltros = modFiltros & _
                                 "  -  ALM: " & txtAlm.Text.Trim
                End If

                If txtAge.Text <> "" Then
                    modFiltros = modFiltros & _
                                 "  -  AGE: " & txtAge.Text.Trim
                End If

                strMsg = "Ordenes de Compra"
                ' The full view is loaded first. Carga_Status (only when chkR is checked) and
                ' Ejecuta_FiltroCoc then narrow it into davCoc, which the report uses.
                strCoc = "SELECT * FROM vwMoc  ORDER BY aOco"
                Leer_OrdenesDeCompra()
                If chkR.Checked = True Then
                    Carga_Status()
                End If
                Ejecuta_FiltroCoc()
                modRep = 39
                modDataView = davCoc
                objfrmImpRepTod = New frmOrd_ImpReportes
                objfrmImpRepTod.ShowDialog()
                objfrmImpRepTod.Dispose()
                System.Windows.Forms.Cursor.Current = Cursors.Default
                strTipo = "R"
                strActividad = "Reporte: Ordenes de Compra. Del " & _
                       dtpFechaIni.Text & " al " & dtpFechaFin.Text
                Registra_seguridad()
        End Select
    End Sub

    ''' <summary>
    ''' Each step builds on the previous one: documents are loaded, subtotals computed, the grid
    ''' processed and the invoice shown. The button is then disabled until the data changes.
    ''' </summary>
    Private Sub CalcularToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalcularToolStripButton.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Exhibe_Docs()
        Carga_Subtotal()
        Procesa_grid()
        Exhibe_Factura()
        CalcularToolStripButton.Enabled = False
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub BorrarTodoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorrarTodoToolStripButton.Click
        Respuesta = MessageBox.Show("Desea borrar todos las órdenes de compra" + _
                                "" & Chr(13) & "surtidas totalmente ? " + _
                                "" & Chr(13) + "" & Chr(13) + "Se recomienda " + _
                                "" & "respaldar la Base de Datos!!!", _
                                                    "Confirmar...", _
                                                MessageBoxButtons.YesNo, _
                                                    MessageBoxIcon.Exclamation, _
                                                        MessageBoxDefaultButton.Button2)
        ' The dialog defaults to No (Button2), so pressing Enter cancels the deletion.
        If Respuesta = MsgBoxResult.Yes Then
            If davDoc.Count > 0 Then
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                cnnBDOpeCdx2.ConnectionString = modstrcnnBDOpe
                cnnBDOpeCdx2.Open()
                cnnBDOpe.ConnectionString = modstrcnnBDOpe
                cnnBDOpe.Open()
                ' The progress bar advances once per order in davDoc.
                intMax = davDoc.Count
                Parametros_ProgressBar()
                intKont = 0
                For intI = 0 To (davDoc.Count - 1)
                    PBar1.PerformStep()
                    Try
                        dr2 = davDoc(intI).Row
                        strClave = dr2.Item("aCve")
                        Leer_Cdx2()
                        ' The order starts as "not fully supplied", so an order with no lines is
                        ' never deleted.
                        strSta = "1"
                        ' Rows are read from the tblCdx2 table by the view's index, so the view
                        ' and table must list the same rows in the same order. For example, lines
                        ' (aSur 5, aCan 5) then (3, 4) set "0" then "1" and exit, so the order is
                        ' kept.
                        For intJ = 0 To (davCdx2.Count - 1)
                            Try
                                dr3 = dasCdx2.Tables("tblCdx2").Rows(intJ)
                                If dr3.Item("aSur") >= dr3.Item("aCan") Then
                                    strSta = "0"
                                Else
                                    strSta = "1" : Exit For
                                End If
                            Catch ex As Exception
                                ' Any error while checking a line keeps the order.
                                strSta = "1" : Exit For
                            End Try
                        Next
                        If strSta = "0" Then
                            ' The header row in OpeOco is removed first, then the detail rows in
                            ' OpeMoc with the same key.
                            strDoc2 = "DELETE OpeOco WHERE OpeOco_Cve = " & PreparaStr(strClave)
                            dapDoc2.DeleteCommand = New SqlCommand(strDoc2, cnnBDOpe)
                            strDatos = strDoc2
                            Actualiza_datos2()
                            dapDoc2.Dispose()
                            strDoc2 = "DELETE OpeMoc WHERE OpeMoc_Cve = " & PreparaStr(strClave)
                            dapDoc2.DeleteCommand = New SqlCommand(strDoc2, cnnBDOpe)
                            strDatos = strDoc2
                            Actualiza_datos2()
                            dapDoc2.Dispose()
                            ' intKont counts deleted orders and decides below whether the screen
                            ' is refreshed and which message is shown.
                            intKont = intKont + 1
                        End If
                    Catch ex As Exception
                    End Try
                Next
                PBar1.Visible = False
                cnnBDOpeCdx2.Close()
                cnnBDOpeCdx2.Dispose()
                cnnBDOpe.Close()
                cnnBDOpe.Dispose()
                ' The form is only reloaded and recalculated when at least one order was deleted.
                If intKont > 0 Then
                    strTipo = "P"
                    strActividad = "Proceso automático: Fueron borradas " & _
                                    intKont.ToString & _
                                    " órdenes de compra surtidas totalmente"
                    Registra_seguridad()
                    Exhibe_Docs()
                    CalcularToolStripButton.Enabled = True
                    Procesa_grid()
                    Exhibe_Factura()
                    ' Printing is disabled once no documents remain.
                    If davDoc.Count <= 0 Then
                        ImprimirToolStripButton.Enabled = False
                    End If
                    MessageBox.Show("Fueron borradas " & _
                        intKont.ToString & _
                        " órdenes de compra, " & _
                        "que ya estaban surtidas totalmente.", _
                        "Fin de proceso...")
                Else
                    MessageBox.Show("No se encontró ninguna " & _
                                    "orden de compra surtida totalmente", _
                                        "Fin de proceso...")
                End If
                System.Windows.Forms.Cursor.Current = Cursors.Default
            End If
        End If
    End Sub

End Class
End Namespace
