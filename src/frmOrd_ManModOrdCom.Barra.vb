' Handles the toolbar actions of a purchase-order edit form: look up an order, save it, discard
' it, print it, and batch-refresh order status. Most state lives in shared module variables.
' modClave carries the order key chosen in the search form, and modVecCom and modVecFac are
' character flag strings read by position. The mod* and m* values are filled in before the report
' form opens. The database connections are opened and closed inside each method, so no method
' expects a connection left open by another. Saving and printing both go through the same checks,
' then Proceso_Grabar, then the reset sequence (Finalizar_grabar, Inicializar_Totales,
' Inicializar_Orden).
Imports System.Data.SqlClient

Namespace SelraRix
Partial Public Class frmOrd_ManModOrdCom
    Inherits System.Windows.Forms.Form

    '************************************************************************************************************
    '*  Preparación de objetos para modificar captura de ordenespendientes de autorizar, rechazar o cancelar   *
    '************************************************************************************************************

    '************************************************************************************************************
    '*  Preparación para el llenado de las órdenes de compra para modificar el status de autorización en lotes   *
    '************************************************************************************************************
    Private bolExisteAlm As Boolean
    '************************************************************************************************************
    '************************************************************************************************************

    '************************************************************************************************************

    Private strSta As String


    ''' <summary>
    ''' Warehouse name from the second column of OpeAlm, or empty when the key is unknown or the
    ''' column cannot be read as a string.
    ''' </summary>
    Private strNomAlm As String

    ''' <summary>
    ''' Opens cnnBDOpe itself and closes and disposes it in Finally, so callers must not hold that
    ''' connection open around this call. Any database error is shown in a message box instead of
    ''' being raised.
    ''' </summary>
    Private Sub Leer_Alm()
        '" Para mostrar nombre del almacen
        Try
            bolExisteAlm = False
            strNomAlm = ""
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = " & PreparaStr(txtAlm.Text)
            cmdAlm = New SqlCommand(strAlm, cnnBDOpe)
            dapAlm.SelectCommand = New SqlCommand(strAlm, cnnBDOpe)
            darAlm = cmdAlm.ExecuteReader
            ' strNomAlm is only assigned when a row is read. If the warehouse key matches nothing,
            ' the field stays empty and bolExisteAlm stays False.
            If darAlm.HasRows Then
                If darAlm.Read Then
                    Try
                        ' Column index 1 is read as text. A null or non-string value throws and is
                        ' caught here, giving an empty name while bolExisteAlm still becomes True.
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
            If cmdAlm IsNot Nothing Then cmdAlm.Dispose()
            dapAlm.Dispose()
            If darAlm IsNot Nothing Then darAlm.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub ConsultarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarToolStripButton.Click
        ' The search form reads these globals and returns the chosen key in modClave. An empty key
        ' means the search was cancelled.
        modRep = 15 'Reporte de orden de compra
        modTip = 0
        modStaRep = 0
        Dim objForma As New frmOrd_ConsultarOrdCom
        objForma.ShowDialog()
        If modClave = "" Then 'Se canceló la búsqueda
            txtTipIns.Focus()
        Else
            fra1.Enabled = True
            fra2.Enabled = True
            ActivarInactivar_controles(True)
            strClave = modClave
            ' Order matters: the header and lines load first, and the dollar conversion runs
            ' before the totals so that Calcula_total works on the converted amounts.
            Leer_Factura()
            Leer_Cdx()
            If radD.Checked = True Then
                Convierte_a_Dolares()
            End If
            Calcula_total()
            txtFac.Enabled = False
            txtPrv.Enabled = True
            ' Saving is allowed only when the order has at least one line in davCdx.
            If davCdx.Count > 0 Then
                ActivarInactivar_Grabar(True)
            Else
                ActivarInactivar_Grabar(False)
            End If
            txtTipIns.Focus()
        End If
        ' These run on both branches, so the folio box stays locked after a search even when it is
        ' cancelled.
        txtFac.Enabled = False
        txtPrv.Enabled = True
        txtTipIns.Focus()
    End Sub

    Private Sub ParametrosToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ParametrosToolStripButton.Click
        Dim objForma As New frmOrd_ManParametros
        objForma.ShowDialog()
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        ' Mid is 1-based, so this reads the 15th flag character. When it is "0", an order whose
        ' total is zero is rejected; for example, decTotTot = 0 stops the save before ValidaCampos
        ' runs.
        If Mid(modVecCom, 15, 1) = "0" Then
            If decTotTot = 0 Then
                ErrorProv.SetError(lblTot, "No se permite registrar órdenes de compra en cero.")
                Exit Sub
            End If
        End If

        If ValidaCampos() = False Then
            Exit Sub
        End If

        ' After saving, the form returns to its empty state, with the folio field editable and
        ' both frames disabled until the next search.
        Proceso_Grabar()
        Finalizar_grabar()
        Inicializar_Totales()
        Inicializar_Orden()
        txtIva.Text = ""
        ErrorProv.SetError(txtPrv, "")
        txtFac.Enabled = True
        txtPrv.Enabled = True
        fra1.Enabled = False
        fra2.Enabled = False
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        ' Same reset as after a save, but the pending edits are dropped through Proceso_cancelar
        ' instead of being written.
        Proceso_cancelar()
        Inicializar_Totales()
        Inicializar_Orden()
        txtIva.Text = ""
        ErrorProv.SetError(txtPrv, "")
        txtFac.Enabled = True
        txtPrv.Enabled = True
        fra1.Enabled = False
        fra2.Enabled = False
    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor


        ' Printing applies the same zero-total and field checks as saving, because it saves the
        ' order first with Proceso_Grabar.
        If Mid(modVecCom, 15, 1) = "0" Then
            If decTotTot = 0 Then
                ErrorProv.SetError(lblTot, "No se permite registrar órdenes de compra en cero.")
                Exit Sub
            End If
        End If
        If ValidaCampos() = False Then
            Exit Sub
        End If
        Proceso_Grabar()
        If radP.Checked = True Then
            modMoneda = "PESOS"
        Else
            modMoneda = "DOLARES"
        End If
        modDecIva = decTotIva
        modStaRei = ""
        ' The report form selects its layout from modRep (37 here) and, for system 14, from
        ' mTipRep.
        If modSistema = 14 Then
            mTipRep = 2
        End If
        modRep = 37
        strCveAge = txtAge.Text
        Leer_Agente()
        mAgente = "ORDENADO POR:  " & strCveAge & "  " & strNomAge
        strCveAlm = txtAlm.Text
        Leer_Alm()
        mAlm = " " & strCveAlm & "  " & strNomAlm
        Verifica_ExhibirEmpaque()
        modDataView = davCdxIns
        modMsgTra = ""
        modClavePol = ""
        strClave = modClave
        Carga_RegsFactura()
        ' Runs again after Carga_RegsFactura, and modDataView is assigned again, so the report
        ' receives davCdxIns as it stands after that call.
        Verifica_ExhibirEmpaque()
        modDataView = davCdxIns
        If chkFac.Checked Then
            modFacturar = "AUTORIZADO"
        Else
            modFacturar = ""
        End If
        modMsgTra = ""
        modClavePol = strClavePol
        mMail = ""
        ' Flag 102 set to "1" means the PDF is stored on the corporate server. Otherwise an e-mail
        ' message is added only when there is an address and flag 91 of modVecFac is "1".
        If Mid(modVecCom, 102, 1) = "1" Then
            mMail = "Documento PDF grabado en servidor " & mUrlSvrCorp
            strMensaje = "Documento PDF grabado en " & mUrlSvrCorp & " - Ord."
        Else
            Try
                ' A Nothing address makes Trim throw; the catch turns that into an empty string so
                ' the length test below works.
                strEmail1 = strEmail1.Trim
            Catch ex As Exception
                strEmail1 = ""
            End Try
            mMail = ""
            If Len(strEmail1) > 0 Then
                If Mid(modVecFac, 91, 1) = "1" Then
                    mMail = "Documento PDF enviado a: " & strEmail1.Trim
                    strMensaje = "Documento PDF enviado a: " & strEmail1.Trim & " - Ord."
                Else
                    mMail = ""
                End If
            End If
        End If
        Dim objForma As New frmOrd_ImpReportes
        objForma.ShowDialog()
        objForma.Dispose()
        ' Built before Finalizar_grabar clears the order's fields.
        strActividad = "Reporte: Orden de Compra " & txtFac.Text & ", " & dtpFec.Value.ToShortDateString & ", " & txtPrv.Text & "  " & lblPrv.Text.Trim

        Finalizar_grabar()
        Inicializar_Totales()
        Inicializar_Orden()
        txtIva.Text = ""
        ErrorProv.SetError(txtPrv, "")
        txtFac.Enabled = True
        txtPrv.Enabled = True
        fra1.Enabled = False
        fra2.Enabled = False
        Cursor.Current = Cursors.Default
        ' "R" marks this entry in the security log as a report, with strActividad describing the
        ' printed order.
        strTipo = "R"
        Registra_seguridad()

    End Sub

    ''' <summary>
    ''' When flag 173 is "1", each line is shown in packages instead of base units. For example,
    ''' aCan 24, aFem 12 and aExt 120 become aCan 2 and aUni 60, and the unit aUco takes the package
    ''' unit aUem.
    ''' </summary>
    Private Sub Verifica_ExhibirEmpaque()
        If Mid(modVecCom, 173, 1) = "1" Then
            For intI = 0 To davCdxIns.Count - 1
                Try
                    ' Any exception here, such as a null factor, leaves aCan unchanged. The unit
                    ' price below is then computed from whatever aCan holds.
                    davCdxIns(intI).Item("aCan") = davCdxIns(intI).Item("aCan") / davCdxIns(intI).Item("aFem")
                Catch ex As Exception
                End Try
                ' Each row takes the branch for its own packing factor aFem.
                If Not IsDBNull(davCdxIns(intI).Item("aFem")) AndAlso davCdxIns(intI).Item("aFem") > 1 Then
                    Try
                        davCdxIns(intI).Item("aUco") = davCdxIns(intI).Item("aUem")
                    Catch ex As Exception
                    End Try
                Else
                    Try
                        davCdxIns(intI).Item("aUco") = davCdxIns(intI).Item("aUco")
                    Catch ex As Exception
                    End Try
                End If
                Try
                    ' Recomputed after aCan changes so that extension divided by quantity still
                    ' matches the displayed quantity.
                    davCdxIns(intI).Item("aUni") = davCdxIns(intI).Item("aExt") / davCdxIns(intI).Item("aCan")
                Catch ex As Exception
                End Try
            Next
        End If
    End Sub

    Private Sub StatusToolStripButton1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles StatusToolStripButton1.Click
        'Revisa pendientes
        Respuesta = MessageBox.Show("Desea actualizar status de actualizar ?" & vbCr & _
                           vbCr & _
                           "Actualiza status en todas las órdenes de compra " & vbCr & _
                           "pendientes, y surtidas totalmente. " & vbCr & _
                           "Se recomienda respaldar la Base de Datos!!!", "Confirmar...", MessageBoxButtons.YesNo, _
                           MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
        ' Exhibe_Docs fills davDoc with the orders to review. Both connections are opened once for
        ' the whole loop and closed after it.
        If Respuesta = MsgBoxResult.Yes Then
            Exhibe_Docs()

            If davDoc.Count > 0 Then
                Cursor.Current = Cursors.WaitCursor
                cnnBDOpeCdx2.ConnectionString = modstrcnnBDOpe
                cnnBDOpeCdx2.Open()
                cnnBDOpe.ConnectionString = modstrcnnBDOpe
                cnnBDOpe.Open()

                intMax = davDoc.Count 'solo para ProgresBar
                Parametros_ProgressBar() 'Preparar ProgresBar

                intKont = 0
                intPre0 = 0
                intPre1 = 0
                For intI = 0 To davDoc.Count - 1
                    PBar1.PerformStep()
                    Try
                        ' Rows are taken by index from tabDoc, so davDoc must list the same rows
                        ' in the same order as the table.
                        dr2 = dasDoc.Tables("tabDoc").Rows(intI)
                        strClave = dr2("aCve")
                        Leer_Cdx2()
                        ' Starts as pending, so an order with no lines counts as pending. A line
                        ' with aSur 3 and aCan 10 sets "1" and ends the scan; lines like aSur 5
                        ' and aCan 5 only keep it at "0".
                        strSta = "1"
                        For intJ = 0 To davCdx2.Count - 1
                            Try
                                dr3 = dasCdx2.Tables("tblCdx2").Rows(intJ)
                                If dr3("aSur") < dr3("aCan") Then
                                    strSta = "1" 'Tiene partidas por surtir
                                    Exit For
                                Else
                                    strSta = "0" 'completamente surtido
                                End If
                            Catch ex As Exception
                            End Try

                        Next
                        strDoc2 = "UPDATE OpeOco SET OpeOco_Sfa = " & PreparaStr("0") & " WHERE OpeOco_Cve = " & PreparaStr(strClave)
                        ' The UPDATE is placed in DeleteCommand and also passed as text in
                        ' strDatos; Actualiza_datos2 executes it.
                        dapDoc2.DeleteCommand = New SqlCommand(strDoc2, cnnBDOpe)
                        strDatos = strDoc2
                        Actualiza_datos2()
                        dapDoc2.Dispose()
                        If strSta = "1" Then
                            intPre1 = intPre1 + 1
                        Else
                            intPre0 = intPre0 + 1
                        End If
                        ' Only orders that get through the whole Try are counted. A failing order
                        ' is skipped silently and is left out of all three totals.
                        intKont = intKont + 1
                    Catch ex As Exception
                    End Try
                Next
                PBar1.Visible = False
                cnnBDOpeCdx2.Close()
                cnnBDOpeCdx2.Dispose()
                cnnBDOpe.Close()
                cnnBDOpe.Dispose()
                strTipo = "P"
                strActividad = "Proceso automático: Se actualizó status de autorizar en " & intKont.ToString & " órdenes de compra."
                Registra_seguridad()
                ' Reloads the list after the update. The Parametros button is disabled when no
                ' orders remain.
                Exhibe_Docs()
                If davDoc.Count <= 0 Then
                    ParametrosToolStripButton.Enabled = False
                End If
                MessageBox.Show("Se actualizó status de autorizar en " & vbCr & intKont.ToString & " órdenes de compra. " & vbCr & intPre0.ToString & " órdenes de compra surtidas totalmente." & vbCr & intPre1.ToString & " órdenes de compra pendientes de surtir.", "Fin de proceso...")
            End If
            Cursor.Current = Cursors.Default
        End If
    End Sub
End Class
End Namespace
