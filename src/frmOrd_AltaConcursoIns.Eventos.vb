' Event handlers and row routines for a capture form that builds a list of items in the grid
' grdCdx from a type digit, an item code, a quantity and a unit price. Each entry moves through
' txtTipIns, txtIns, lblIns, txtCan and txtUni. It then reaches Proceso_Registrar and
' Registra_EnGrid, which writes the values held in shared form fields (decCan, decUni, decIvaIns,
' strClaveIns) into the DataView davCdx. Clicking a grid row loads it back into the fields and
' clears bolNuevoCdx, so the next save overwrites that row instead of adding one. Totals are
' recomputed through Calcula_total and Calcula_TotalExt after every change to davCdx.
Imports System.Data.SqlClient
Namespace SelraRix
Partial Public Class frmOrd_AltaConcursoIns
    Inherits System.Windows.Forms.Form

#Region " Declaraciones "
#End Region

#Region " Inicializar_y_Autorizar "

    ''' <summary>
    ''' The call order matters here. The lookup keys are emptied first so the lookup dialogs start
    ''' blank, and Leer_Cdx runs before Inicializar_Concurso because that routine reads
    ''' davCdx.Count. Resizing is applied after the controls are loaded, and a failure to load the
    ''' logo or icon is ignored.
    ''' </summary>
    Private Sub frmCom_Compras_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        modClaveAlm = "" : modClaveIva = "" : modClavePrv = "" : modClaveIns = ""
        Call Msg_Error()
        Call Inicializar_Campos()
        Call Exhibe_Parametros()
        ' strClaveConc is set to ten "0" characters just before Leer_Cdx; Proceso_cancelar and
        ' Finalizar_grabar repeat the same pair.
        strClaveConc = StrDup(10, "0")
        Call Leer_Cdx()
        btnBorrar.Visible = False : btnGrabar.Visible = False : btnLimpiar.Visible = False
        lblNomMes.Text = modNomMes
        ' Left-pads the month to two digits, so "3" becomes "03" and "11" stays "11".
        modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim
        Call Inicializar_Concurso()
        Call Carga_controles()
        Call Autoriza_Opciones()
        strAlmacen = modAlmCom
        ' An empty modAlmCom falls back to the key "001".
        If Len(strAlmacen) = 0 Then strAlmacen = "001"

        Dim mResizeForm As New claseResizeForm
        mResizeForm.ResizeForm(Me, mWidht, mHeight) ' determina propiedad 
        ' x y et del Formulario
        mGrd = Me.grdCdx
        mResizeForm.ResizeGrid()
        Me.CenterToScreen()
        Dim frmNva As New claseLogoSierra() ' Define Logo
        frmNva.clase_ExhibeLogo() ' Exhibe Logo
        Try
            PicLogo.Image = frmNva.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = frmNva.clase_icon
        Catch ex As Exception
        End Try

        Me.txtTipIns.Focus()
    End Sub
    Private Sub frmCom_Compras_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
    End Sub
    ''' <summary>
    ''' Save stays disabled while davCdx is empty. The invoice field txtFac is locked, and editing
    ''' starts at the type field.
    ''' </summary>
    Private Sub Inicializar_Concurso()
        Call ActivarInactivar_controles(True)
        Call ActivarInactivar_Insumo(True)
        Call ActivarInactivar_BotonesInsumo(False)
        If davCdx.Count > 0 Then Call ActivarInactivar_Grabar(True) Else Call ActivarInactivar_Grabar(False)
        txtFac.Enabled = False
        lblModif.Visible = False
        Me.txtTipIns.Focus()
    End Sub
    ''' <summary>
    ''' Runs a parameterized query on vwMco, where a Nothing strClave is sent as "". It keeps the
    ''' result in datCdxIns and its DefaultView in davCdxIns. The Finally block closes the
    ''' connection whether the fill succeeds or shows its error message.
    ''' </summary>
    Private Sub Carga_RegsFactura()
        Try
            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()
            strCdxIns = "SELECT * FROM vwMco WHERE aCve = @aCve"
            dapCdxIns.SelectCommand = New SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            dapCdxIns.SelectCommand.Parameters.AddWithValue("@aCve", If(strClave, ""))
            dasCdxIns = New DataSet : dapCdxIns.Fill(dasCdxIns, "tabCdxIns")
            Me.datCdxIns = Me.dasCdxIns.Tables("tabCdxIns")
            If Not dasCdxIns Is Nothing Then
                Me.davCdxIns = New DataView
                Me.davCdxIns = dasCdxIns.Tables("tabCdxIns").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Deletes only when the grid has a current row. Save is re-enabled only if rows remain.
    ''' bolNuevoCdx is set back to True in every case, so the next entry adds a row.
    ''' </summary>
    Private Sub btnBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrar.Click
        If grdCdx.CurrentRowIndex <> -1 Then
            davCdx.Delete(grdCdx.CurrentRowIndex)
            grdCdx.DataSource = Nothing : grdCdx.DataSource = Vista_Captura(davCdx) ' en Mono, la rejilla ligada a la que se le borra su último renglón lanza IndexOutOfRange y deja de seguir CurrentRowIndex
            Call Calcula_total() : Call Calcula_TotalExt()
            btnBorrar.Visible = False : btnGrabar.Visible = False
            Call Inicializar_Insumo() : ActivarInactivar_Grabar(davCdx.Count > 0) : Me.txtTipIns.Focus()
        End If
        bolNuevoCdx = True
    End Sub
    Private Sub btnLimpiar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLimpiar.Click
        Call Limpiar_Insumo()
    End Sub
    ''' <summary>
    ''' Used after a grid click has cleared bolNuevoCdx, so Registra_EnGrid overwrites the selected
    ''' row. Text that doesn't convert to a number becomes 0; for example, an empty quantity gives
    ''' decCan = 0.
    ''' </summary>
    Private Sub btnGrabar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrabar.Click
        Try : decCan = txtCan.Text : Catch ex As Exception : decCan = 0 : End Try
        Try : decUni = txtUni.Text : Catch ex As Exception : decUni = 0 : End Try
        Call Definir_DecIvaIns()
        Call Proceso_BorraModifica() : Call ActivarInactivar_Grabar(True) : Me.txtTipIns.Focus()
    End Sub
    ''' <summary>
    ''' When checked, the table key is cleared and locked. When unchecked, the default key is the
    ''' second character of modVecCom, or "1" if that is empty. The rate decPiv from Leer_Iva is
    ''' shown with four decimals, so 16 appears as "16.0000".
    ''' </summary>
    Private Sub chkIva_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIva.CheckedChanged
        If chkIva.Checked = True Then
            txtTabIva.Text = "" : lblIva.Text = "" : txtTabIva.Enabled = False : lblPorIva.Text = ""
        Else : txtTabIva.Enabled = True : txtTabIva.Text = Mid(modVecCom, 2, 1)
            If Len(txtTabIva.Text) = 0 Then txtTabIva.Text = "1"
        End If
        Call Leer_Iva() : lblPorIva.Text = Format(decPiv, "#0.0000")
        If davCdx.Count > 0 Then Call Calcula_total() : Call Calcula_TotalExt()
    End Sub
    Private Sub txtTabIva_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTabIva.LostFocus
        ' An empty key is replaced with "1" before the lookup so Leer_Iva always gets a key.
        If Len(txtTabIva.Text) = 0 Then txtTabIva.Text = "1"
        Call Leer_Iva()
    End Sub
    Private Sub txtTabIva_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTabIva.TextChanged
        ' Moves on to the exchange-rate field as soon as the key fills MaxLength.
        If Len(txtTabIva.Text) = txtTabIva.MaxLength Then Me.txtTca.Focus()
    End Sub
    Private Sub txtTca_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTca.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then Me.txtTipIns.Focus()
    End Sub
    ''' <summary>
    ''' Enter, Tab and Escape are swallowed. Only digits, control keys, "." and "-" reach the text;
    ''' every other character is dropped.
    ''' </summary>
    Private Sub txtTca_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTca.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or _
        e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub txtTca_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTca.LostFocus
        ' Normalizes to four decimals, so "17.5" becomes "17.5000". Text that doesn't convert to a
        ' number resets to "1.0000" before Tipo_de_Cambio runs.
        Try : Me.txtTca.Text = Format(CDec(Me.txtTca.Text), "###0.0000") : Catch ex As Exception : Me.txtTca.Text = Format(1, "###0.0000") : End Try
        Call Tipo_de_Cambio() : Me.txtTipIns.Focus()
    End Sub
    ''' <summary>
    ''' Switching between radP and radD fires both handlers, one for the button being unchecked and
    ''' one for the button being checked. Both call the routine for the new state, so that routine
    ''' runs twice.
    ''' </summary>
    Private Sub radP_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radP.CheckedChanged
        If radP.Checked = True Then
            Call Exhibe_Pesos()
        Else
            Call Exhibe_Dolares()
        End If
    End Sub
    Private Sub radD_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radD.CheckedChanged
        If radD.Checked = True Then
            Call Exhibe_Dolares()
        Else
            Call Exhibe_Pesos()
        End If
    End Sub
    Private Sub txtFac_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFac.LostFocus
        ErrorProv.SetError(txtFac, "")
    End Sub
    Private Sub txtTipIns_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTipIns.TextChanged
        If Len(txtTipIns.Text) = txtTipIns.MaxLength Then
            ' Val reads the digits, and only types 0, 1 and 3 are accepted. For example, "2"
            ' beeps, sets an error and keeps focus on the field.
            Select Case Val(txtTipIns.Text)
                Case 0, 1, 3 : ErrorProv.SetError(txtTipIns, "") : txtIns.Focus()
                Case Else : Beep() : ErrorProv.SetError(txtTipIns, "Tipo de insumo inválido") : txtTipIns.Focus()
            End Select
        End If
    End Sub
    Private Sub txtTipIns_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTipIns.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Me.txtIns.Focus()
        End If
    End Sub
    Private Sub txtTipIns_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTipIns.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub txtIns_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIns.TextChanged
        If Len(txtIns.Text) = txtIns.MaxLength Then
            ' The lookup runs only once the code fills MaxLength, and the branches below read
            ' bolExisteIns and strNomIns as set by Leer_Ins.
            ErrorProv.SetError(txtFac, "") : Call Leer_Ins()
            If bolExisteIns = True Then
                ' A name starting with "*" is refused, and the whole item entry is reset through
                ' Nuevo_Insumo.
                If Mid(strNomIns, 1, 1) = "*" Then
                    Beep()
                    MessageBox.Show("Insumo no autorizado...", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Call Nuevo_Insumo() : Exit Sub
                End If
                ErrorProv.SetError(txtIns, "") : txtCan.Enabled = True : Call Autoriza_Unitario()
                btnLimpiar.Visible = True : txtCan.Focus()
                ' When character 22 of modVecFac is "1", the description becomes editable with the
                ' caret at its end. Otherwise it is locked and focus stays on the quantity.
                If Mid(modVecFac, 22, 1) = "1" Then lblIns.Enabled = True : lblIns.Focus() : lblIns.SelectionStart = Len(lblIns.Text) Else lblIns.Enabled = False : txtCan.Focus()
            Else : Beep() : ErrorProv.SetError(txtIns, "El insumo no existe") : txtCan.Enabled = False : txtUni.Enabled = False : txtIns.Focus()
            End If
        End If
    End Sub
    Private Sub txtIns_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIns.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtIns.Text) = 0 Then
                txtIns.Focus()
            Else
                ' Pads the code with zeros, so "42" becomes "00042". The new text fires
                ' txtIns_TextChanged, and the lookup runs if that length matches MaxLength.
                txtIns.Text = StrDup(5 - Len(txtIns.Text), "0") & txtIns.Text
            End If
        End If
    End Sub
    Private Sub txtIns_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIns.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub lblIns_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lblIns.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ErrorProv.SetError(lblIns, "")
            ' An item whose key equals modComent gets the quantity and unit fields enabled from
            ' here.
            If strClaveIns = modComent Then txtCan.Enabled = True : txtUni.Enabled = True
            txtCan.Focus()
        End If
    End Sub
    Private Sub lblIns_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lblIns.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then e.Handled = True
    End Sub
    Private Sub lblIns_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lblIns.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            ' Up or Escape leaves the description and returns to the type field, re-enabling both
            ' key fields.
            txtTipIns.Enabled = True : txtIns.Enabled = True : Me.txtTipIns.Focus()
        End If
    End Sub
    Private Sub txtCan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCan.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' The quantity is shown with four decimals, so "3" becomes "3.0000".
            Try : decCan = txtCan.Text : Catch ex As Exception : decCan = 0 : End Try
            txtCan.Text = Format(decCan, "##0.0000").ToString
            ' Ordinary items need a non-zero quantity before moving to the unit price. An item
            ' whose key equals modComent is registered at once, even with a quantity of 0.
            If strClaveIns <> modComent Then
                If decCan = 0 Then Beep() : ErrorProv.SetError(txtCan, "Debe indicar un importe") : txtCan.Focus() : Exit Sub
                ErrorProv.SetError(txtCan, "") : txtUni.Focus()
            Else
                Call Definir_DecIvaIns() : Call Proceso_Registrar() : Exit Sub
            End If
            ' When character 8 of modVecCom is "0", the row is registered straight from the
            ' quantity field. Otherwise the user confirms the unit price in txtUni.
            If Mid(modVecCom, 8, 1) = "0" Then
                Call Definir_DecIvaIns()
                Call Proceso_Registrar()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sets the percentage later applied as decExt * decIvaIns / 100, so it must run before any
    ''' call to Registra_EnGrid. When chkIva is unchecked, the rate from the chosen table (decPiv)
    ''' is used; when it is checked, the per-item rate from Leer_Costo_PorIva is used.
    ''' </summary>
    Private Sub Definir_DecIvaIns()
        If chkIva.Checked = False Then
            decIvaIns = decPiv
        Else
            Call Leer_Costo_PorIva() : decIvaIns = decPorIva
        End If
    End Sub
    Private Sub txtCan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCan.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or _
        e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub txtUni_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUni.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try : decUni = txtUni.Text : Catch ex As Exception : decUni = 0 : End Try
            Call Definir_DecIvaIns() : Call Proceso_Registrar()
        End If
    End Sub
    Private Sub txtUni_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUni.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or _
        e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub txtIva_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIva.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' A hand-typed amount overrides the computed one, and the total is the subtotal plus
            ' this amount rounded to 2 places. For example, a subtotal of "250.00" and an entry of
            ' "40" give "290.00".
            Try : decIva = txtIva.Text : Catch ex As Exception : decIva = 0 : End Try
            txtIva.Text = Format(decIva, "#,##0.00")
            Try : decTotSub = lblSub.Text : Catch ex As Exception : decTotSub = 0 : End Try
            Try : decTotIva = txtIva.Text : Catch ex As Exception : decTotIva = 0 : End Try
            decTotTot = decTotSub + decTotIva : decTotTot = Math.Round(decTotTot, 2)
            lblTot.Text = Format(decTotTot, "#,##0.00").ToString : Call Calcula_TotalExt()
        End If
    End Sub
    Private Sub txtIva_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIva.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or _
        e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub mnuConIva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConIva.Click
        Dim frmNva As New frmOrd_ConsultarIvas()
        frmNva.ShowDialog()
        ' The dialog's choice comes back through modClaveIva. An empty value means nothing was
        ' picked, and focus returns to the key field.
        If modClaveIva = "" Then
            Me.txtTabIva.Focus()
        Else
            Me.txtTabIva.Text = modClaveIva
            Call Leer_Iva() : Me.txtTca.Focus()
        End If
    End Sub
    Private Sub mnuAltIva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltIva.Click
        Dim frmNva As New frmOrd_AltaIva()
        frmNva.ShowDialog()
        Me.txtTabIva.Focus()
    End Sub
    Private Sub mnuConIns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConIns.Click
        If Len(txtTipIns.Text) = 0 Then
            ' The current type digit is passed to the lookup through modTip, and 4 is used when no
            ' type has been typed.
            modTip = 4
        Else
            modTip = CInt(Val(txtTipIns.Text))
        End If
        Dim FrmNva As New frmOrd_ConsultaInsumos()
        FrmNva.ShowDialog()
        If modClaveIns = "" Then
            Me.txtIns.Focus()
        Else
            ' The returned key is split into type and code, so "100042" fills "1" and "00042".
            ' Filling these fields sets off their TextChanged handlers, which run the item lookup.
            Me.txtTipIns.Text = Mid(modClaveIns, 1, 1) : Me.txtIns.Text = Mid(modClaveIns, 2)
        End If
    End Sub
    Private Sub mnuAltIns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltIns.Click
        Dim FrmNva As New frmOrd_AltaInsMp()
        FrmNva.ShowDialog()
        Me.txtTipIns.Focus()
    End Sub
    Private Sub mnuConOrdCom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConOrdCom.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' mReq is set to 0 before the dialog opens.
        mReq = 0 : Dim FrmNva As New frmOrd_ConsultarOrdCom()
        FrmNva.ShowDialog()
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Me.txtTipIns.Focus()
    End Sub
    Private Sub mnuModOrdCom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuModOrdCom.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim FrmNva As New frmOrd_ManModOrdCom()
        FrmNva.ShowDialog()
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Me.txtTipIns.Focus()
    End Sub
    ''' <summary>
    ''' The current row is saved before the totals are recomputed and restored afterwards. The row's
    ''' stored values are then copied into the edit fields. bolNuevoCdx is set to False so the next
    ''' save overwrites this row.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick, grdCdx.Click
        Dim intPos As Integer
        intPos = grdCdx.CurrentRowIndex
        Call Calcula_total()
        Call Calcula_TotalExt()
        If davCdx.Count > 0 Then grdCdx.CurrentRowIndex = intPos ' vacía no hay renglón a dónde moverla
        If davCdx.Count > 0 Then
            strClaveIns = davCdx.Item(grdCdx.CurrentRowIndex)("aIns").ToString.Trim
            txtTipIns.Text = Mid(strClaveIns, 1, 1) : txtIns.Text = Mid(strClaveIns, 2) : lblIns.Text = davCdx.Item(grdCdx.CurrentRowIndex)("aTxt").ToString.Trim : txtCan.Text = Format(CDec(davCdx.Item(grdCdx.CurrentRowIndex)("aCan")), "##0.0000").ToString : lblUni.Text = davCdx.Item(grdCdx.CurrentRowIndex)("aUco").ToString.Trim : txtUni.Enabled = True : txtUni.Text = Format(CDec(davCdx.Item(grdCdx.CurrentRowIndex)("aUni")), "##0.0000").ToString
            ' Stock is displayed only when character 24 of modVecCom is "1".
            If Mid(modVecCom, 24, 1) = "1" Then Call Exhibe_Existencia()
            Call Autoriza_Unitario()
            grdCdx.Select(grdCdx.CurrentRowIndex) : btnBorrar.Visible = True : btnGrabar.Visible = True : ActivarInactivar_Grabar(False) : bolNuevoCdx = False : txtCan.Focus()
        End If
    End Sub
#End Region

#Region " Procesos "

    ''' <summary>
    ''' Resets the form the same way Load does, then re-enables save only if Leer_Cdx left rows in
    ''' davCdx.
    ''' </summary>
    Private Sub Proceso_cancelar()
        Call Inicializar_Campos() : Call Exhibe_Parametros() : strClaveConc = StrDup(10, "0") : Call Leer_Cdx()
        If davCdx.Count > 0 Then Call ActivarInactivar_Grabar(True) Else Call ActivarInactivar_Grabar(False)
        btnBorrar.Visible = False : btnGrabar.Visible = False : btnLimpiar.Visible = False : txtFac.Focus()
    End Sub
    ''' <summary>
    ''' Writes the edited row back, then hides the row buttons and clears the item fields for the
    ''' next entry.
    ''' </summary>
    Private Sub Proceso_BorraModifica()
        Call Registra_EnGrid()
        btnBorrar.Visible = False : btnGrabar.Visible = False
        Call Inicializar_Insumo() : Me.txtTipIns.Focus()
    End Sub
    Private Sub Proceso_Registrar()
        Try : decUni = txtUni.Text : Catch ex As Exception : decUni = 0 : End Try
        ' The extension is quantity times price, so 2 × 15.5 gives 31. Registra_EnGrid recomputes
        ' it after Tipo_de_Cambio runs.
        txtUni.Text = Format(decUni, "#,##0.0000").ToString : decExt = decCan * decUni
        Call Registra_EnGrid()
        Call Nuevo_Insumo()
    End Sub

    ''' <summary>
    ''' Clears the item fields, hides every row button and returns to the type field. Save stays
    ''' enabled because a row was just registered.
    ''' </summary>
    Private Sub Nuevo_Insumo()
        Call Inicializar_Insumo() : btnBorrar.Visible = False : btnGrabar.Visible = False : btnLimpiar.Visible = False : Call ActivarInactivar_Grabar(True) : Me.txtTipIns.Focus()
    End Sub
    Private Sub Registra_EnGrid()
        Call Tipo_de_Cambio() : decExt = decCan * decUni
        ' When bolNuevoCdx is True a new row is appended to davCdx; otherwise the row at
        ' CurrentRowIndex is overwritten. For example, decExt = 31 with decIvaIns = 16 stores 4.96
        ' in aIva.
        If bolNuevoCdx = True Then
            ' Unbound while the row goes in; bound, Mono's grid would then ignore CurrentRowIndex.
            grdCdx.DataSource = Nothing
            Try
                davCdx.AllowNew = True ' Vista_Captura la deja sin renglón nuevo mientras está vacía
                Dim drwNewReg As DataRowView : drwNewReg = davCdx.AddNew : drwNewReg.BeginEdit()
                drwNewReg.Item("aIns") = strClaveIns.Trim : drwNewReg.Item("aTxt") = lblIns.Text.Trim
                drwNewReg.Item("aCan") = decCan : drwNewReg.Item("aUco") = lblUni.Text.Trim
                drwNewReg.Item("aUni") = decUni : drwNewReg.Item("aExt") = decExt
                drwNewReg.Item("aTiv") = strTiv : drwNewReg.Item("aIva") = decExt * decIvaIns / 100
                drwNewReg.EndEdit()
            Catch ex As Exception : MessageBox.Show(ex.Message.ToString)
            End Try
            grdCdx.DataSource = davCdx
        Else
            Try
                davCdx(grdCdx.CurrentRowIndex)("aIns") = strClaveIns.Trim
                davCdx(grdCdx.CurrentRowIndex)("aTxt") = lblIns.Text.Trim
                davCdx(grdCdx.CurrentRowIndex)("aCan") = decCan
                davCdx(grdCdx.CurrentRowIndex)("aUco") = lblUni.Text.Trim
                davCdx(grdCdx.CurrentRowIndex)("aUni") = decUni
                davCdx(grdCdx.CurrentRowIndex)("aExt") = decExt
                davCdx(grdCdx.CurrentRowIndex)("aTiv") = strTiv
                davCdx(grdCdx.CurrentRowIndex)("aIva") = decExt * decIvaIns / 100
            Catch ex As Exception : MessageBox.Show(ex.Message.ToString)
            End Try
        End If
        ' Resetting bolNuevoCdx makes the next entry a new row unless another grid click selects
        ' an existing one.
        Call Calcula_total() : Call Calcula_TotalExt() : bolNuevoCdx = True
    End Sub

    Private Sub Proceso_Grabar()
        ' When the dollar option is selected, amounts are converted to pesos before Grabar_Doc.
        ' strClavePol is emptied before the save.
        If radD.Checked = True Then Call Convierte_a_Pesos()
        strClavePol = "" : Call Grabar_Doc() : Beep()
    End Sub

    ''' <summary>
    ''' After a save, the form is cleared, bolExisteDoc is reset and the capture list is reloaded.
    ''' Save is enabled only if davCdx has rows.
    ''' </summary>
    Private Sub Finalizar_grabar()
        Call Inicializar_Campos() : Call Exhibe_Parametros() : bolExisteDoc = False
        btnBorrar.Visible = False : btnGrabar.Visible = False : btnLimpiar.Visible = False
        strClaveConc = StrDup(10, "0") : Call Leer_Cdx()
        If davCdx.Count > 0 Then Call ActivarInactivar_Grabar(True) Else Call ActivarInactivar_Grabar(False)
        txtFac.Focus()
    End Sub
#End Region

End Class
End Namespace
