' Edits the lines of an order on a Windows Forms screen: the user gives a supplier, then for each
' line an item type and key, a quantity and a unit price, and lines are added to, replaced in or
' removed from the grid bound to davCdx. Load resets the lookup keys, reads option flags, prepares
' fields and grid, then sizes and centres the form. Key handlers move focus field by field, and
' Enter on quantity or price ends in Proceso_Registrar. Clicking a grid row loads it back into the
' fields and reveals the delete and save buttons. Lookup menus open modal dialogs and read the
' chosen key back from module-level variables, where an empty key means nothing was chosen.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Namespace SelraRix
Partial Public Class frmOrd_ManModOrdCom
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Checked in txtIns_TextChanged right after Leer_Ins to decide whether the typed item key
    ''' matched.
    ''' </summary>
    Dim bolExisteIns As Boolean
    ''' <summary>
    ''' Subtotal, tax and total used only by txtIva_KeyDown, where the tax amount is typed by hand.
    ''' </summary>
    Dim decTotSub As Decimal
    Dim decTotIva As Decimal
    Dim decTotTot As Decimal

    Private Sub frmOrd_Compras_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objLogoSierra As claseLogoSierra

        ' Cleared here so that an empty key after a lookup dialog means nothing was chosen.
        modClaveAlm = ""
        modClaveIva = ""
        modClavePrv = ""
        modClaveIns = ""

        Msg_Error()

        ' Character 37 of modOpciones being "1" sets mSuperv to 1; any other value sets it to 0.
        If Mid(modOpciones, 37, 1) = "1" Then mSuperv = 1 Else mSuperv = 0

        Inicializar_Campos()
        Exhibe_Parametros()
        Carga_FormatoCdx()
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        btnLimpiar.Visible = False

        lblNomMes.Text = modNomMes
        Rango_Fecha()
        ' Left-pads the month to two digits, e.g. "3" becomes "03"; "12" gets no padding.
        modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim

        ' The type combo is fixed at index 2 and locked, so the user cannot change it.
        cmbTip.SelectedIndex = 2 : cmbTip.Enabled = False : fraTipo.Visible = False
        Inicializar_Orden()
        fra1.Enabled = False : fra2.Enabled = False : fraTipo.Visible = False
        Carga_controles()
        Autoriza_Opciones()
        ' Cleared only after the controls are loaded and the options applied.
        bLoad = False

        Exhibe_Docs()

        Dim Fm As New claseResizeForm
        Fm.ResizeForm(Me, mWidht, mHeight)
        ' The grid is stored in mGrd before ResizeGrid, which takes no grid argument.
        mGrd = grdCdx
        Fm.ResizeGrid()
        Me.CenterToScreen()

        objLogoSierra = New claseLogoSierra()
        objLogoSierra.clase_ExhibeLogo()

        ' A logo or icon that fails to load is ignored so the form still opens.
        Try
            PicLogo.Image = objLogoSierra.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = objLogoSierra.clase_icon
        Catch ex As Exception
        End Try
    End Sub
    Private Sub frmOrd_Compras_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
    End Sub
    Private Sub Inicializar_Orden()
        ActivarInactivar_controles(True)
        ActivarInactivar_Insumo(True)
        ActivarInactivar_BotonesInsumo(False)

        ' Saving is enabled only when the grid already holds at least one line.
        If davCdx.Count > 0 Then
            ActivarInactivar_Grabar(True)
        Else
            ActivarInactivar_Grabar(False)
        End If

        txtFac.Enabled = False
        txtPrv.Focus()
    End Sub
    ''' <summary>
    ''' Reads the rows of view vwMoc whose aCve equals strClave and exposes them through davCdxIns.
    ''' Errors are shown in a message box, and the connection is closed in Finally whether or not
    ''' the query succeeds.
    ''' </summary>
    Private Sub Carga_RegsFactura()
        Try
            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()

            strCdxIns = "SELECT * FROM vwMoc WHERE aCve = @aCve"
            dapCdxIns.SelectCommand = New SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            ' A null strClave is sent as an empty string, so the parameter always has a value.
            dapCdxIns.SelectCommand.Parameters.AddWithValue("@aCve", If(strClave, ""))

            dasCdxIns = New DataSet()
            dapCdxIns.Fill(dasCdxIns, "tabCdxIns")
            datCdxIns = dasCdxIns.Tables("tabCdxIns")

            If Not dasCdxIns Is Nothing Then
                davCdxIns = New DataView
                davCdxIns = dasCdxIns.Tables("tabCdxIns").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdxIns.Dispose() : dasCdxIns.Dispose() : cnnBDOpeCdxIns.Close() : cnnBDOpeCdxIns.Dispose()
        End Try
    End Sub
    Private Sub btnBorrar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBorrar.Click
        ' Every statement after Then runs only when a row is selected. The row is deleted before
        ' the totals so they exclude it, and the grid is bound again: on Mono the grid whose last row
        ' is deleted throws IndexOutOfRange and then ignores CurrentRowIndex.
        If grdCdx.CurrentRowIndex <> -1 Then davCdx.Delete(grdCdx.CurrentRowIndex) : grdCdx.DataSource = Nothing : grdCdx.DataSource = Vista_Captura(davCdx) : Calcula_total() : Calcula_TotalExt() : btnBorrar.Visible = False : btnGrabar.Visible = False : Inicializar_Insumo() : ActivarInactivar_Grabar(True) : txtTipIns.Focus()

        ' Set whether or not a row was selected.
        bolNuevoCdx = True
    End Sub
    Private Sub btnLimpiar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLimpiar.Click
        Limpiar_Insumo()
    End Sub
    Private Sub btnGrabar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGrabar.Click
        ' Option Strict Off lets text convert straight to Decimal; text that is not a number
        ' throws and falls back to 0.
        Try : decCan = txtCan.Text : Catch ex As Exception : decCan = 0.0 : End Try
        Try : decUni = txtUni.Text : Catch ex As Exception : decUni = 0.0 : End Try
        Proceso_BorraModifica() : ActivarInactivar_Grabar(True) : txtTipIns.Focus()
    End Sub
    Private Sub chkIva_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIva.CheckedChanged
        ' Checked clears and locks the rate table; unchecked restores its key from character 2 of
        ' modVecCom, or "1" when that is empty.
        If chkIva.Checked = True Then
            txtTabIva.Text = "" : lblIva.Text = "" : txtTabIva.Enabled = False : lblPorIva.Text = ""
        Else
            txtTabIva.Enabled = True : txtTabIva.Text = Mid(modVecCom, 2, 1)
            If Len(txtTabIva.Text) = 0 Then txtTabIva.Text = "1"
        End If
        Leer_Iva()
        ' Shows the rate with four decimals, e.g. 16 becomes "16.0000".
        lblPorIva.Text = Format$(decPiv, "#0.0000")
        ' Totals are recalculated only when the grid has lines.
        If davCdx.Count > 0 Then Calcula_total() : Calcula_TotalExt()
    End Sub
    Private Sub txtTabIva_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTabIva.LostFocus
        ' An empty rate table key falls back to "1" before the rate is read.
        If Len(txtTabIva.Text) = 0 Then txtTabIva.Text = "1"
        Leer_Iva()
    End Sub
    Private Sub txtTabIva_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTabIva.TextChanged
        If Len(txtTabIva.Text) = txtTabIva.MaxLength Then txtTca.Focus()
    End Sub
    Private Sub txtTca_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTca.KeyDown
        If e.KeyCode = 13 Then txtTipIns.Focus()
    End Sub
    Private Sub txtTca_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTca.KeyPress
        ' Enter, Tab and Escape are swallowed; the next line accepts only digits, control keys,
        ' "." and "-".
        If e.KeyChar = Chr(13) Or (e.KeyChar = Chr(9)) Or (e.KeyChar = Chr(27)) Then e.Handled = True
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then Else e.Handled = True
    End Sub
    Private Sub txtTca_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTca.LostFocus
        ' Normalises the rate to four decimals, e.g. "17.5" becomes "17.5000"; text that is not a
        ' number becomes "1.0000".
        Try : txtTca.Text = Format(CDec(txtTca.Text), "###0.0000") : Catch ex As Exception : txtTca.Text = Format(1, "###0.0000") : End Try
        Tipo_de_Cambio() : txtTipIns.Focus()
    End Sub
    Private Sub radP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radP.CheckedChanged
        ' Given the same checked state, this handler and radD's pick the same display, so the
        ' order they fire in does not matter.
        If radP.Checked = True Then Exhibe_Pesos() Else Exhibe_Dolares()
    End Sub
    Private Sub radD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radD.CheckedChanged
        If radD.Checked = True Then Exhibe_Dolares() Else Exhibe_Pesos()
    End Sub
    Private Sub txtFac_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFac.LostFocus
        ErrorProv.SetError(txtFac, "")
    End Sub
    Private Sub txtPrv_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrv.TextChanged
        If Len(txtPrv.Text) = txtPrv.MaxLength Then txtTipIns.Focus()
    End Sub
    Private Sub txtPrv_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrv.LostFocus
        ' An empty supplier key is left as is; otherwise it is padded to five digits, e.g. "42"
        ' becomes "00042", before the lookup.
        If Len(txtPrv.Text) = 0 Then
        Else
            txtPrv.Text = StrDup(5 - Len(txtPrv.Text), "0") & txtPrv.Text : Leer_Prv()
            ' An unknown supplier keeps focus here with an error; a known one clears the error and
            ' moves on.
            If bolExistePrv = False Then Beep() : ErrorProv.SetError(txtPrv, "No existe el proveedor") : txtPrv.Focus() Else ErrorProv.SetError(txtPrv, "") : txtTipIns.Focus()
        End If
    End Sub
    Private Sub txtTipIns_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTipIns.TextChanged
        If Len(txtTipIns.Text) = txtTipIns.MaxLength Then
            ' Only types 0, 1 and 3 are accepted; e.g. "2" is rejected and focus stays on the
            ' field.
            Select Case Val(txtTipIns.Text)
                Case 0.0, 1.0, 3.0 : ErrorProv.SetError(txtTipIns, "") : txtIns.Focus()
                Case Else : Beep() : ErrorProv.SetError(txtTipIns, "Tipo de insumo inválido") : txtTipIns.Focus()
            End Select
        End If
    End Sub
    Private Sub txtTipIns_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTipIns.KeyDown
        If e.KeyCode = 13 Then txtIns.Focus()
    End Sub
    Private Sub txtTipIns_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTipIns.KeyPress
        If e.KeyChar = Chr(13) Or (e.KeyChar = Chr(9)) Or (e.KeyChar = Chr(27)) Then e.Handled = True
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then Else e.Handled = True
    End Sub
    Private Sub txtIns_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIns.TextChanged
        If Len(txtIns.Text) = txtIns.MaxLength Then
            ' Clears any leftover errors on the invoice and supplier fields before the item is
            ' looked up.
            ErrorProv.SetError(txtFac, "") : ErrorProv.SetError(txtPrv, "")
            Leer_Ins()
            If bolExisteIns = True Then
                ErrorProv.SetError(txtIns, "") : txtCan.Enabled = True : Autoriza_Unitario() : btnLimpiar.Visible = True : txtCan.Focus()
                ' When character 22 of modVecFac is "1", the item description becomes editable
                ' with the cursor at its end; otherwise focus goes to quantity.
                If Mid(modVecFac, 22, 1) = "1" Then lblIns.Enabled = True : lblIns.Focus() : lblIns.SelectionStart = Len(lblIns.Text) Else lblIns.Enabled = False : txtCan.Focus()
            Else
                Beep() : ErrorProv.SetError(txtIns, "El insumo no existe") : txtCan.Enabled = False : txtUni.Enabled = False : txtIns.Focus()
            End If
        End If
    End Sub
    Private Sub txtIns_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIns.KeyDown
        If e.KeyCode = 13 Then
            If Len(txtIns.Text) = 0 Then
                txtIns.Focus()
            Else
                ' Pads the key with zeros, e.g. "7" becomes "00007"; the text change re-runs
                ' txtIns_TextChanged, which looks the item up once the length equals MaxLength.
                txtIns.Text = StrDup(5 - Len(txtIns.Text), "0") & txtIns.Text
            End If
        End If
    End Sub
    Private Sub txtIns_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIns.KeyPress
        If e.KeyChar = Chr(13) Or (e.KeyChar = Chr(9)) Or (e.KeyChar = Chr(27)) Then e.Handled = True
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then Else e.Handled = True
    End Sub
    Private Sub lblIns_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lblIns.KeyDown
        ' Enter on the description enables quantity and price and moves to quantity.
        If e.KeyCode = 13 Then ErrorProv.SetError(lblIns, "") : txtCan.Enabled = True : txtUni.Enabled = True : txtCan.Focus()
    End Sub
    Private Sub lblIns_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lblIns.KeyPress
        If e.KeyChar = Chr(13) Or (e.KeyChar = Chr(9)) Or (e.KeyChar = Chr(27)) Then e.Handled = True
    End Sub
    Private Sub lblIns_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lblIns.KeyUp
        ' Up arrow (38) or Escape (27) unlocks the type and key fields and goes back to the type.
        If e.KeyCode = 38 Or e.KeyCode = 27 Then txtTipIns.Enabled = True : txtIns.Enabled = True : txtTipIns.Focus()
    End Sub
    Private Sub txtCan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCan.KeyDown
        If e.KeyCode = 13 Then
            ' A zero or non-numeric quantity is shown as "0.0000" and blocks the line with an
            ' error; e.g. 2.5 is shown as "2.5000".
            Try : decCan = txtCan.Text : Catch ex As Exception : decCan = 0.0 : End Try
            txtCan.Text = Format$(decCan, "##0.0000").ToString
            If decCan = 0.0 Then
                Beep() : ErrorProv.SetError(txtCan, "Debe indicar un importe") : txtCan.Focus() : Exit Sub
            Else : ErrorProv.SetError(txtCan, "")
            End If
            txtUni.Focus()
            ' When character 8 of modVecCom is "0", the line is registered on Enter in quantity,
            ' using whatever price txtUni already holds.
            If Mid(modVecCom, 8, 1) = "0" Then Definir_DecIvaIns() : Proceso_Registrar()
        End If
    End Sub
    ''' <summary>
    ''' Chooses the line's tax rate: with chkIva unchecked it is the table rate decPiv; when checked
    ''' it is the per-item rate that Leer_Costo_PorIva leaves in decPorIva.
    ''' </summary>
    Private Sub Definir_DecIvaIns()
        If chkIva.Checked = False Then decIvaIns = decPiv Else Leer_Costo_PorIva() : decIvaIns = decPorIva
    End Sub
    Private Sub txtCan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCan.KeyPress
        If e.KeyChar = Chr(13) Or (e.KeyChar = Chr(9)) Or (e.KeyChar = Chr(27)) Then e.Handled = True
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then Else e.Handled = True
    End Sub
    Private Sub txtUni_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUni.KeyDown
        If e.KeyCode = 13 Then
            Try : decUni = txtUni.Text : Catch ex As Exception : decUni = 0.0 : End Try
            Definir_DecIvaIns()
            Proceso_Registrar()
        End If
    End Sub
    Private Sub txtUni_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUni.KeyPress
        If e.KeyChar = Chr(13) Or (e.KeyChar = Chr(9)) Or (e.KeyChar = Chr(27)) Then e.Handled = True
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then Else e.Handled = True
    End Sub
    Private Sub txtIva_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIva.KeyDown
        If e.KeyCode = 13 Then
            ' The tax amount is typed by hand and the total is rebuilt from it; e.g. subtotal
            ' 1,000.00 and tax 160 give a total of 1,160.00.
            Try : decIva = txtIva.Text : Catch ex As Exception : decIva = 0.0 : End Try
            txtIva.Text = Format(decIva, "#,##0.00")
            Try : decTotSub = lblSub.Text : Catch ex As Exception : decTotSub = 0.0 : End Try
            Try : decTotIva = txtIva.Text : Catch ex As Exception : decTotIva = 0.0 : End Try
            decTotTot = decTotSub + decTotIva : decTotTot = System.Math.Round(decTotTot, 2) : lblTot.Text = Format(decTotTot, "#,##0.00").ToString
            Calcula_TotalExt()
        End If
    End Sub
    Private Sub txtIva_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIva.KeyPress
        If e.KeyChar = Chr(13) Or (e.KeyChar = Chr(9)) Or (e.KeyChar = Chr(27)) Then e.Handled = True
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then Else e.Handled = True
    End Sub
    Private Sub mnuConIva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConIva.Click
        Dim objIva As New frmOrd_ConsultarIvas()
        objIva.ShowDialog()
        ' On an empty key focus goes back to the rate table; otherwise the chosen key is filled in
        ' and its rate read.
        If modClaveIva = "" Then txtTabIva.Focus() : Exit Sub Else txtTabIva.Text = modClaveIva : Leer_Iva() : txtTca.Focus()
    End Sub
    Private Sub mnuAltIva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltIva.Click
        Dim objIva As New frmOrd_AltaIva() : objIva.ShowDialog() : txtTabIva.Focus()
    End Sub
    Private Sub mncPrv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mncPrv.Click
        Dim frmConProv As New frmOrd_ConsultaProveedores() : frmConProv.ShowDialog()
        If modClavePrv = "" Then txtPrv.Focus() : Exit Sub Else txtPrv.Text = modClavePrv : Leer_Prv() : txtTipIns.Focus()
    End Sub
    Private Sub mnuAltPrv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltPrv.Click
        Dim frmProv As New frmOrd_AltaProv() : frmProv.ShowDialog() : txtPrv.Focus()
    End Sub
    Private Sub mnuConIns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConIns.Click
        ' Passes the typed type to the lookup dialog in modTip, or 4 when no type was typed.
        If Len(txtTipIns.Text) = 0 Then modTip = 4 Else modTip = CInt(Val(txtTipIns.Text))
        Dim objIns As New frmOrd_ConsultaInsumos() : objIns.ShowDialog()
        ' The first character of the chosen key is the type and the rest the item key; setting
        ' both fires their TextChanged handlers, which validate and look up.
        If modClaveIns = "" Then txtIns.Focus() : Exit Sub Else txtTipIns.Text = Mid(modClaveIns, 1, 1) : txtIns.Text = Mid(modClaveIns, 2)
    End Sub
    Private Sub mnuAltIns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltIns.Click
        Dim objIns As New frmOrd_AltaInsMp() : objIns.ShowDialog() : txtTipIns.Focus()
    End Sub
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick, grdCdx.Click
        ' Hit-tests the cursor position so that clicks on headers or empty grid area are ignored;
        ' both Click and DoubleClick come here.
        Dim ht As DataGrid.HitTestInfo : ht = grdCdx.HitTest(grdCdx.PointToClient(System.Windows.Forms.Cursor.Position))
        If ht.Row <> -1 Then GridCdx_Clic() Else Exit Sub
    End Sub
    Private Sub GridCdx_Clic()
        ' The row index is saved and put back around the total routines so that the clicked row is
        ' the one loaded.
        Dim reg As Integer : reg = grdCdx.CurrentRowIndex
        Calcula_total() : Calcula_TotalExt()
        grdCdx.CurrentRowIndex = reg
        If davCdx.Count > 0 Then
            ' aIns holds type and item key together: the first character is the type, the rest is
            ' the key.
            strClaveIns = davCdx(grdCdx.CurrentRowIndex)("aIns").ToString.Trim
            txtTipIns.Text = Mid(strClaveIns, 1, 1) : txtIns.Text = Mid(strClaveIns, 2)
            lblIns.Text = davCdx(grdCdx.CurrentRowIndex)("aTxt").ToString.Trim
            Try
                ' A null, zero or unconvertible aFem falls back to 1, which shows the stored quantity
                ' and price unchanged.
                If Not IsDBNull(davCdx(grdCdx.CurrentRowIndex)("aFem")) Then decFem = CDec(davCdx(grdCdx.CurrentRowIndex)("aFem")) Else decFem = 1
            Catch ex As Exception
                decFem = 1
            End Try
            ' A zero factor becomes 1 so the division below cannot divide by zero.
            If decFem = 0 Then decFem = 1

            ' With character 173 of modVecCom set to "1" or a factor above 1, the stored amounts
            ' are shown in the other unit: aCan 24, aUni 5 and aFem 12 show as 2.0000 and 60.0000,
            ' and the line amount stays 120. A factor of 1 shows the aUco unit label instead of
            ' aUem.
            If Mid(modVecCom, 173, 1) = "1" Or decFem > 1 Then
                decCan = CDec(davCdx(grdCdx.CurrentRowIndex)("aCan")) / decFem
                txtCan.Text = Format$(decCan, "##0.0000").ToString
                decUni = CDec(davCdx(grdCdx.CurrentRowIndex)("aUni")) * decFem
                txtUni.Text = Format$(decUni, "##0.0000").ToString
                lblUni.Text = CStr(davCdx(grdCdx.CurrentRowIndex)("aUem"))
                If decFem <= 1 Then lblUni.Text = CStr(davCdx(grdCdx.CurrentRowIndex)("aUco"))
            Else
                txtCan.Text = Format$(CDec(davCdx(grdCdx.CurrentRowIndex)("aCan")), "##0.0000").ToString
                txtCan.Text = Format$(CDec(davCdx(grdCdx.CurrentRowIndex)("aCan")), "##0.0000").ToString
                txtUni.Enabled = True
                txtUni.Text = Format$(CDec(davCdx(grdCdx.CurrentRowIndex)("aUni")), "##0.0000").ToString
                lblUni.Text = CStr(davCdx(grdCdx.CurrentRowIndex)("aUco"))
            End If

            ' Stock is shown only when character 23 of modVecCom is "1".
            If Mid(modVecCom, 23, 1) = "1" Then Exhibe_Existencia()
            Autoriza_Unitario()
            ' Marks the line as an edit of an existing row (bolNuevoCdx False) and turns off
            ' saving of the whole order until the line is saved or deleted.
            grdCdx.Select(Me.grdCdx.CurrentRowIndex) : btnBorrar.Visible = True : btnGrabar.Visible = True : ActivarInactivar_Grabar(False) : bolNuevoCdx = False : txtCan.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Resets the fields, reloads the grid format and enables saving only when lines remain.
    ''' </summary>
    Private Sub Proceso_cancelar()
        Inicializar_Campos()
        Exhibe_Parametros()
        Carga_FormatoCdx()
        If davCdx.Count > 0 Then ActivarInactivar_Grabar(True) Else ActivarInactivar_Grabar(False)
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        btnLimpiar.Visible = False
        txtFac.Focus()
    End Sub
    Private Sub Proceso_BorraModifica()
        ' Reached from btnGrabar after a grid row was loaded, so bolNuevoCdx is False here unless
        ' the delete button ran in between.
        Registra_EnGrid() : btnBorrar.Visible = False : btnGrabar.Visible = False : Inicializar_Insumo() : txtTipIns.Focus()
    End Sub
    Private Sub Proceso_Registrar()
        ' The price is read again here because the quantity Enter handler can get here without a
        ' price having been typed.
        Try : decUni = txtUni.Text : Catch ex As Exception : decUni = 0.0 : End Try
        txtUni.Text = Format(decUni, "#,##0.0000").ToString
        ' The line amount is quantity times price, e.g. 2.5 × 40.0000 = 100; decCan must already
        ' be set by the quantity or save handler.
        decExt = decCan * decUni
        Registra_EnGrid() : Inicializar_Insumo() : btnBorrar.Visible = False : btnGrabar.Visible = False : btnLimpiar.Visible = False : ActivarInactivar_Grabar(True) : txtTipIns.Focus()
    End Sub
End Class
End Namespace
