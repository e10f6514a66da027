Imports System.Data.SqlClient
Namespace SelraRix
Partial Public Class frmOrd_AltaConcursoIns
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "

#End Region

#Region "Procedimiento del Concurso"

#Region " INSUMOS"

    Private Sub Registra_EnGrid3()

        'prepara para poder hacer el cambio de divisa si aplica a la partida
        Tipo_de_Cambio()

        ' Extended amount is quantity times unit price, for example 3 × 50.00 = 150.00; VAT is
        ' added separately per row.
        decExt = decCan * decUni 'Calcula importe extendido; no se está calculando el IVA
        If bolNuevoCdx = True Then

            ' Unbound while the row goes in; bound, Mono's grid would then ignore CurrentRowIndex.
            grdCdx.DataSource = Nothing
            Try
                'Si el ID del renglon no está en el Grid
                Dim drw As DataRowView
                ' New rows go through the grid's DataView, so they land in tblCdx and are saved
                ' and totalled with the loaded rows.
                davCdx.AllowNew = True ' Vista_Captura la deja sin renglón nuevo mientras está vacía
                drw = davCdx.AddNew 'Agrega renglon a Grid
                drw.BeginEdit() 'Comienza edición
                drw("aIns") = strClaveIns.Trim
                drw("aTxt") = strDes
                drw("aCan") = decCan
                drw("aUco") = strUni.Trim
                drw("aUni") = decUni
                drw("aExt") = decExt
                drw("aTiv") = strTiv
                ' Row VAT is a percentage of the extended amount, for example 150.00 × 16 / 100 =
                ' 24.00.
                drw("aIva") = (decExt * decIvaIns) / 100
                drw.EndEdit() 'Termina edición
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
            grdCdx.DataSource = davCdx
        Else

            Try
                'Si el renglon ya existe en el Grid
                davCdx(grdCdx.CurrentRowIndex).Item("aIns") = strClaveIns.Trim
                davCdx(grdCdx.CurrentRowIndex).Item("aTxt") = strDes.Trim
                'Actualza el renglon
                davCdx(grdCdx.CurrentRowIndex).Item("aCan") = decCan
                davCdx(grdCdx.CurrentRowIndex).Item("aUco") = strUni.Trim
                davCdx(grdCdx.CurrentRowIndex).Item("aUni") = decUni
                davCdx(grdCdx.CurrentRowIndex).Item("aExt") = decExt
                davCdx(grdCdx.CurrentRowIndex).Item("aIva") = (decExt * decIvaIns) / 100
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        End If

        Calcula_total() 'Calcula total factura
        Calcula_TotalExt()
        ' Resets to append mode, so the next call adds a new row unless this flag is cleared again
        ' first.
        bolNuevoCdx = True
    End Sub
#End Region

    Private Sub Leer_Conc()
        ' The tender key is the year followed by the folio text.
        strClaveConc = modAno & txtFac.Text
        Try
            bolExisteDoc = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strConc = "SELECT * FROM OpeCon WHERE OpeCon_Cve = @Cve"
            cmdConc = New SqlCommand(strConc, cnnBDOpe)
            cmdConc.Parameters.AddWithValue("@Cve", strClaveConc)
            dapConc.SelectCommand = New SqlClient.SqlCommand(strConc, cnnBDOpe)
            dapConc.SelectCommand.Parameters.AddWithValue("@Cve", strClaveConc)
            darConc = cmdConc.ExecuteReader()
            ' No matching row leaves bolExisteDoc False and only sets a default date.
            If darConc.HasRows = True Then
                If darConc.Read Then
                    Try
                        ' Columns are read by position from SELECT *, so a change to the OpeCon
                        ' column order shifts these fields.
                        dtpFec.Text = darConc.GetDateTime(2).ToShortDateString
                    Catch ex As Exception
                        'Se modifico esto por que el día default para Abril es 1/abril/2007 o sea, su yyyy = modAno - 1
                        'y para los que dieron de alta en el 2008 no dejaba hacer ninguna modificacion
                        dtpFec.Value = DateSerial(modAno, StrDup(2 - Len(modMesOpe), "0") & modMesOpe, Math.Min(Today.Day, Date.DaysInMonth(CInt(modAno), CInt(modMesOpe))))
                    End Try
                    Try
                        ' A null exchange rate or VAT throws on GetDecimal and is shown as zero.
                        txtTca.Text = Format(darConc.GetDecimal(3), "#,##0.0000")
                    Catch ex As Exception
                        txtTca.Text = Format(0, "#,##0.0000")
                    End Try
                    Try
                        lblIva.Text = Format(darConc.GetDecimal(4), "#,##0.0000")
                    Catch ex As Exception
                        lblIva.Text = Format(0, "#,##0.0000")
                    End Try
                    Try
                        strMon = darConc.GetString(6)
                    Catch ex As Exception
                        strMon = "0"
                    End Try
                    ' Only "0" means pesos. Any other value means dollars, and a null value falls
                    ' back to pesos.
                    If strMon = "0" Then
                        radP.Checked = True
                    Else : radD.Checked = True
                    End If

                    Try
                        txtTabIva.Text = darConc.GetString(7)
                    Catch ex As Exception
                        txtTabIva.Text = ""
                    End Try
                    bolExisteDoc = True
                Else
                    'Se modifico esto por que el día default para Abril es 1/abril/2007 o sea, su yyyy = modAno - 1
                    'y para los que dieron de alta en el 2008 no dejaba hacer ninguna modificacion
                    If modAno = Today.Year Then
                        dtpFec.Text = Today.ToShortDateString
                    Else
                        dtpFec.Value = DateSerial(modAno, StrDup(2 - Len(modMesOpe), "0") & modMesOpe, Math.Min(Today.Day, Date.DaysInMonth(CInt(modAno), CInt(modMesOpe))))
                    End If
                End If

            Else
                'Se modifico esto por que el día default para Abril es 1/abril/2007 o sea, su yyyy = modAno - 1
                'y para los que dieron de alta en el 2008 no dejaba hacer ninguna modificacion
                If modAno = Today.Year Then
                    dtpFec.Text = Today.ToShortDateString
                Else
                    dtpFec.Value = DateSerial(modAno, StrDup(2 - Len(modMesOpe), "0") & modMesOpe, Math.Min(Today.Day, Date.DaysInMonth(CInt(modAno), CInt(modMesOpe))))
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdConc.Dispose()
            dapConc.Dispose()
            If darConc IsNot Nothing Then darConc.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub Leer_Cdx()
        Try
            ' Clearing first keeps a reload from adding the rows of the previous tender. The grid is
            ' unbound until the rows are in; bound, Mono's grid would then ignore CurrentRowIndex.
            Desmarcar_Renglones(grdCdx, davCdx)
            grdCdx.DataSource = Nothing
            dasCdx.Clear()
            cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()
            strCdx = "SELECT * FROM vwMco WHERE aCve  = @Cve"
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDOpeCdx)
            dapCdx.SelectCommand.Parameters.AddWithValue("@Cve", strClaveConc)
            dapCdx.Fill(dasCdx, "tblCdx")
            davCdx = New DataView
            davCdx = dasCdx.Tables("tblCdx").DefaultView
            grdCdx.DataSource = Vista_Captura(davCdx)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString) 'PRESENTA EL MENSAJE GENERADO POR EL SISTEMA
        Finally
            dapCdx.Dispose()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try
        ' Totals and buttons are recomputed even when the load failed, so they reflect whatever
        ' rows the view holds.
        Calcula_total()
        Calcula_TotalExt()

        Activa_botones()
    End Sub

    Private Sub Activa_botones()
        ' Save is enabled only when the tender has at least one row.
        If davCdx.Count > 0 Then
            ActivarInactivar_Grabar(True)
        Else
            ActivarInactivar_Grabar(False)
        End If
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click 'Copiar una Orden de Compra
        Cursor.Current = Cursors.WaitCursor
        modRep = 0 'Inicializa característica de la impresión
        modTip = 0
        mReq = 0
        Dim frmB As New frmOrd_ConsultarOrdCom
        frmB.ShowDialog()
        If modClave = "" Then
            txtTipIns.Focus()
        Else
            strCdx3 = "SELECT * FROM vwMoc WHERE aCve = " & PreparaStr(modClave)
            Exhibe_Cdx3()
            If davCdx3.Count > 0 Then
                ' Each purchase-order line contributes only its item and quantity. Prices and
                ' units come from Leer_Ins2.
                For intJ = 0 To davCdx3.Count - 1
                    dr4 = dasCdx3.Tables("tblCdx3").Rows(intJ)
                    strClaveIns = dr4.Item("aIns")
                    decCan = dr4.Item("aCan")
                    Leer_Ins2()
                    Try
                        ' If aTxt cannot be read, strDes keeps the value it already held.
                        strDes = dr4.Item("aTxt").Trim
                    Catch ex As Exception
                    End Try
                    ' Lines whose item was not found are skipped without a message.
                    If bolExisteIns Then
                        Registra_EnGrid3()
                    End If
                Next
                Inicializar_Insumo()
                ' Row-level buttons are hidden after a copy, and only the whole tender can be
                ' saved.
                btnBorrar.Visible = False
                btnGrabar.Visible = False
                btnLimpiar.Visible = False
                ActivarInactivar_Grabar(True)
            End If
            txtTipIns.Focus()
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuComent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuComent.Click
        ' The first character of modComent is the item type, and the rest is the item code.
        txtTipIns.Text = Mid(modComent, 1, 1)
        txtIns.Text = Mid(modComent, 2)
        lblIns.Enabled = True
        lblIns.Focus()
        ' Puts the caret at the end so typing extends the comment.
        lblIns.SelectionStart = Len(lblIns.Text)
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Proceso_cancelar() 'Cancela cualquier proceso
        Inicializar_Totales() 'Inicializa los renglones
        Inicializar_Concurso() 'Prepara para ingresar un nuevo concurso
        txtIva.Text = ""

    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click

        ' When the fifteenth character of modVecCom is "0", a tender that totals zero is refused.
        If Mid(modVecCom, 15, 1) = "0" AndAlso decTotTot = 0 Then
            ErrorProv.SetError(lblTot, "No se permite registrar concursos en cero.")
            Exit Sub
        End If

        'Proceso que permite grabar en las tablas
        If ValidaCampos() = False Then Exit Sub 'Si no tiene encabezado y no tiene ningun renglon que abandone el grabar, si
        Proceso_Grabar() 'si no es así, permite seguir con el proceso de grabar
        Finalizar_grabar()
        Inicializar_Totales() 'Inicializa los renglones
        Inicializar_Concurso()
        txtIva.Text = ""
        txtFac.Focus()
    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        If Mid(modVecCom, 15, 1) = "0" AndAlso decTotTot = 0 Then
            ErrorProv.SetError(lblTot, "No se permite registrar órdenes de compra en cero.")
            Exit Sub
        End If
        'Proceso que permite grabar en las tablas
        If ValidaCampos() = False Then Exit Sub 'Si no tiene encabezado y no tiene ningun renglon que abandone el grabar, si
        ' The tender is saved before printing, so the report shows the stored data.
        Proceso_Grabar() 'si no es así, permite seguir con el proceso de grabar
        If radP.Checked = True Then
            modMoneda = "PESOS"
        Else
            modMoneda = "DOLARES"
        End If
        ' The report takes its currency label and VAT total from these globals, so they must be
        ' set before the report form opens.
        modDecIva = decTotIva
        modStaRei = "" 'Concurso al contado 'Status de REINTDA
        modRep = 10 'Concurso normal
        modClavePol = ""
        ' strClave is the key Grabar_Doc just saved (new folio or the tender being modified).
        Carga_RegsFactura() 'Crear Tabla para Crystal
        ' The report reads rows from the global DataView filled by Carga_RegsFactura.
        modDataView = davCdxIns 'Asigna a la global el DataView utilizado para reporte
        modClavePol = ""
        Dim frmX As New frmOrd_ImpReportes
        frmX.ShowDialog()
        ' Each print is logged for audit with type "R", with the folio and date shown before the reset.
        strActividad = "Reporte: Concurso " & txtFac.Text.Trim & ", " & dtpFec.Value.ToShortDateString
        ' The form resets only after the report window closes.
        Finalizar_grabar()
        Inicializar_Totales() 'Inicializa los renglones
        Inicializar_Concurso()
        Cursor.Current = Cursors.Default
        strTipo = "R"
        Registra_seguridad()
    End Sub

    Private Sub ParametrosToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ParametrosToolStripButton1.Click
        Dim frmP As New frmOrd_ManParametros
        frmP.ShowDialog()
    End Sub

    Private Sub ConsultarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarToolStripButton.Click

        Cursor.Current = Cursors.WaitCursor
        Dim frmB As New frmOrd_ConsultarConcursos
        frmB.ShowDialog()
        If modClave = "" Then
            txtTipIns.Focus()
            lblModif.Visible = False
        Else
            ' Skips the four-character year prefix of the selected key and keeps the six-digit
            ' folio.
            txtFac.Text = Mid(modClave, 5, 6)
            strClaveConc = modAno & txtFac.Text
            Leer_Conc()
            Leer_Cdx()
            ' The modified marker shows only when an existing tender was chosen.
            lblModif.Visible = True
        End If
        Cursor.Current = Cursors.Default
        txtTipIns.Focus()
    End Sub
#End Region
End Class
End Namespace
