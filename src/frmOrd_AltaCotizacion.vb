' Windows Forms screen for capturing a supplier's quotation against an existing concurso, one item
' at a time, into the grid view davCdx while keeping running totals. The user works down a fixed
' path: enter the concurso number, then the supplier code, then the quotation header fields, then
' for each item its type, code, quantity and unit price. Each code box runs its lookup only in
' TextChanged, and only once the text reaches MaxLength. Pressing Return or Down zero-pads the
' text, which is what usually brings it to full length. Control passes between handlers through
' shared form-level state: bolLoad, the strClave keys, decCan and decUni, and the bolExiste flags
' set by the Leer_ routines. Lookup dialogs return their choice through the mod-prefixed module
' variables.
Option Strict Off
Option Explicit On

Imports System.Data
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

Namespace SelraRix
Partial Public Class frmOrd_AltaCotiza
    Inherits System.Windows.Forms.Form

    Private Sub frmCom_Compras_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Lookup dialogs return their selection through these keys, and the menu handlers read
        ' them right after ShowDialog, so they start empty.
        modClaveAlm = ""
        modClaveIva = ""
        modClavePrv = ""
        modClaveIns = ""
        Msg_Error()

        ' While bolLoad is True the TextChanged handlers of txtConc, txtPrv and txtDias exit at
        ' once, so values filled in by Inicializar_Campos and Exhibe_Parametros do not start
        ' lookups or move focus.
        bolLoad = True
        Inicializar_Campos()
        Exhibe_Parametros()
        bolLoad = False

        Carga_FormatoCdx()
        Inhabilita_botones()

        lblNomMes.Text = modNomMes
        ' Left-pads the month to two characters, so "3" becomes "03" and "11" stays "11" (StrDup
        ' with a count of 0).
        modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") + modMesOpe.Trim
        Carga_controles()
        Autoriza_Opciones()

        ' The stored value is used unless it is empty, in which case "001" is the default.
        strAlmacen = modAlmCom
        If Len(strAlmacen) = 0 Then
            strAlmacen = "001"
        End If

        Inhabilita_Fra()
        txtConc.Enabled = True

        ' ResizeGrid is called with no argument after mGrd is pointed at grdCdx, so keep that
        ' assignment ahead of the call.
        Dim redimensionar As New claseResizeForm
        redimensionar.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdCdx
        redimensionar.ResizeGrid()

        CenterToScreen()

        Dim LogoSierra As New claseLogoSierra
        LogoSierra.clase_ExhibeLogo()
        ' A logo or icon that cannot be loaded is ignored, so the form still opens without it.
        Try
            PicLogo.Image = LogoSierra.clase_picLogo1c
        Catch exim As Exception
        End Try

        Try
            Me.Icon = LogoSierra.clase_icon
        Catch excn As Exception
        End Try

        ' After Inhabilita_Fra only the concurso box is left enabled, so entry always starts
        ' there.
        txtConc.Focus()

    End Sub

    Private Sub frmCom_Compras_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed

    End Sub


    ''' <summary>
    ''' Hides the delete, save and clear buttons; btnLimpiar becomes visible again only after a
    ''' valid item is accepted in txtIns_TextChanged.
    ''' </summary>
    Private Sub Inhabilita_botones()
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        btnLimpiar.Visible = False
    End Sub


    ''' <summary>
    ''' Disables the date, parameter, supplier, item and totals areas; txtConc_TextChanged
    ''' re-enables fraPrv and txtPrv_TextChanged re-enables fraIns, step by step.
    ''' </summary>
    Private Sub Inhabilita_Fra()
        dtpFec.Enabled = False
        fraPrm.Enabled = False
        fraPrv.Enabled = False
        fraIns.Enabled = False
        fraTot.Enabled = False
    End Sub

    ''' <summary>
    ''' Clears supplier, item and totals and reloads the grid format, then sets the save state from
    ''' whatever rows remain in davCdx. Only txtPrv is left editable, and it is emptied.
    ''' </summary>
    Private Sub Inicializa_proveedor()
        Inicializar_proveedor()
        Inicializar_Insumo()
        Carga_FormatoCdx()
        Inicializar_Totales()
        If davCdx.Count > 0 Then
            ActivarInactivar_Grabar(True)
        Else
            ActivarInactivar_Grabar(False)
        End If
        txtPrv.Enabled = True
        txtPrv.Text = ""
        txtCot.Enabled = False
        dtpFecCot.Enabled = False
        dtpFecEnt.Enabled = False
        txtDias.Enabled = False
        chkConf.Enabled = False
        txtTipIns.Enabled = False
        txtIns.Enabled = False
    End Sub

    ''' <summary>
    ''' Opens item entry with the item buttons off and the save state taken from the row count of
    ''' davCdx, then locks the concurso number and moves to the item type.
    ''' </summary>
    Private Sub Inicializar_Concurso()
        ActivarInactivar_controles(True)
        ActivarInactivar_Insumo(True)
        ActivarInactivar_BotonesInsumo(False)
        If davCdx.Count > 0 Then
            ActivarInactivar_Grabar(True)
        Else
            ActivarInactivar_Grabar(False)
        End If
        txtConc.Enabled = False
        txtTipIns.Focus()
    End Sub

    ''' <summary>
    ''' Fills a new DataSet with the vwMct rows whose aCve equals strClave and keeps the table's
    ''' DefaultView in davCdxIns. The Finally block disposes the adapter and DataSet and closes the
    ''' connection whether or not the fill succeeded.
    ''' </summary>
    Private Sub Carga_RegsFactura()
        Try
            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()

            strCdxIns = "SELECT * FROM vwMct WHERE aCve = " + PreparaStr(strClave)
            dapCdxIns.SelectCommand = New SqlClient.SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            dasCdxIns = New DataSet
            dapCdxIns.Fill(dasCdxIns, "tabCdxIns")
            datCdxIns = dasCdxIns.Tables("tabCdxIns")

            If Not dasCdxIns Is Nothing Then
                davCdxIns = New DataView
                davCdxIns = dasCdxIns.Tables("tabCdxIns").DefaultView
            End If

        Catch exc As Exception
            ' A failed query only shows its message, so davCdxIns keeps whatever view it had
            ' before.
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Works only when the grid has a current row; that row is deleted through davCdx, the grid is
    ''' rebound, and both totals are recalculated from what remains.
    ''' </summary>
    Private Sub btnBorrar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBorrar.Click
        If grdCdx.CurrentRowIndex <> -1 Then
            davCdx.Delete(grdCdx.CurrentRowIndex)
            grdCdx.DataSource = Nothing : grdCdx.DataSource = Vista_Captura(davCdx) ' en Mono, la rejilla ligada a la que se le borra su último renglón lanza IndexOutOfRange y deja de seguir CurrentRowIndex
            Calcula_total()
            Calcula_TotalExt()
            btnBorrar.Visible = False
            btnGrabar.Visible = False
            Inicializar_Insumo()
            ' Unlike the other handlers, this enables saving without checking whether davCdx still
            ' has rows.
            ActivarInactivar_Grabar(True)
            txtTipIns.Focus()
        End If
        ' Set whether or not a row was actually deleted.
        bolNuevoCdx = True
    End Sub

    ''' <summary>
    ''' Clears the item being entered and sets the save state from the grid's row count. Item type
    ''' and code are left disabled.
    ''' </summary>
    Private Sub btnLimpiar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLimpiar.Click
        Limpiar_Insumo()
        If davCdx.Count > 0 Then
            ActivarInactivar_Grabar(True)
        Else
            ActivarInactivar_Grabar(False)
        End If
        bolNuevoCdx = True
        txtTipIns.Enabled = False
        txtIns.Enabled = False
    End Sub

    ''' <summary>
    ''' Text that cannot be converted becomes 0, so "abc" gives decCan = 0 and "12.5" gives 12.5
    ''' under the current culture. Proceso_BorraModifica then works from these form-level values,
    ''' not from the text boxes.
    ''' </summary>
    Private Sub btnGrabar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGrabar.Click
        Try
            decCan = CDec(txtCan.Text)
        Catch exc As Exception
            decCan = 0
        End Try
        Try
            decUni = CDec(txtUni.Text)
        Catch exc As Exception
            decUni = 0
        End Try
        Proceso_BorraModifica()
        ActivarInactivar_Grabar(True)
        txtTipIns.Focus()
    End Sub

    ''' <summary>
    ''' The lookup waits until the text is as long as MaxLength, which usually happens through the
    ''' zero-padding in txtConc_KeyDown.
    ''' </summary>
    Private Sub txtConc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtConc.TextChanged
        If bolLoad Then Exit Sub
        If Len(txtConc.Text) <> txtConc.MaxLength Then
            Exit Sub
        End If
        Leer_Conc()
        If bolExisteConc Then
            ErrorProv.SetError(txtConc, "")
            ' The key is modAno followed by the concurso number. mnuConConc reads the six
            ' characters after the first four of modClave, matching this layout when modAno is
            ' four characters long.
            strClave = modAno + txtConc.Text
            txtConc.Enabled = False
            dtpFec.Enabled = False
            ParametrosToolStripButton1.Enabled = True
            btnLimpiar.Visible = False
            fraPrv.Enabled = True
            txtPrv.Enabled = True
            txtCot.Enabled = False
            dtpFecCot.Enabled = False
            dtpFecEnt.Enabled = False
            txtDias.Enabled = False
            chkConf.Enabled = False
            txtPrv.Focus()
        Else
            Beep()
            ErrorProv.SetError(txtConc, "El concurso no existe")
            ParametrosToolStripButton1.Enabled = False
            txtConc.Focus()
        End If
    End Sub


    ''' <summary>
    ''' Enables saving only when davCdx holds at least one row.
    ''' </summary>
    Private Sub Activa_botones()
        If davCdx.Count > 0 Then
            ActivarInactivar_Grabar(True)
        Else
            ActivarInactivar_Grabar(False)
        End If
    End Sub

    Private Sub txtConc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtConc.KeyDown
        ' Left-pads with zeros to six characters, so "45" becomes "000045". When that length
        ' equals MaxLength, the TextChanged lookup runs. An empty box just keeps the focus.
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            If Len(txtConc.Text) <> 0 Then
                txtConc.Text = StrDup(6 - Len(txtConc.Text), "0") + txtConc.Text
            Else
                txtConc.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter, Tab and Escape are swallowed so they insert nothing. Digits and control characters
    ''' such as Backspace pass through, and every other key is blocked.
    ''' </summary>
    Private Sub txtConc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtConc.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
            Exit Sub
        End If
    End Sub

    Private Sub txtPrv_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrv.TextChanged
        If bolLoad Then Exit Sub
        If Len(txtPrv.Text) <> txtPrv.MaxLength Then
            Exit Sub
        End If
        ErrorProv.SetError(txtPrv, "")
        Leer_Prv()
        If bolExistePrv Then
            ' Two keys are built in the order supplier + modAno + concurso. The quotation key uses
            ' the trimmed concurso text and is read first. strClave then replaces the value set in
            ' txtConc_TextChanged before Leer_Cdx runs.
            strClaveCot = txtPrv.Text + modAno + txtConc.Text.Trim
            Leer_Cot()
            strClave = txtPrv.Text + modAno + txtConc.Text
            Leer_Cdx()
            ErrorProv.SetError(txtPrv, "")
            txtCot.Enabled = True
            dtpFecCot.Enabled = True
            dtpFecEnt.Enabled = True
            txtDias.Enabled = True
            chkConf.Enabled = True
            txtPrv.Enabled = False
            fraIns.Enabled = True
            txtTipIns.Enabled = True
            txtIns.Enabled = True
            txtCan.Enabled = False
            txtUni.Enabled = False
            ' When Leer_Cdx leaves rows in davCdx, item type and code start disabled.
            If davCdx.Count > 0 Then
                txtTipIns.Enabled = False
                txtIns.Enabled = False
            End If
            txtCot.Focus()
        Else
            Beep()
            ErrorProv.SetError(txtPrv, "El proveedor no existe")
            txtPrv.Focus()
        End If
    End Sub

    Private Sub txtPrv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrv.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            If Len(txtPrv.Text) = 0 Then
                txtPrv.Focus()
            Else
                ' Left-pads the supplier code to five characters, so "7" becomes "00007", which
                ' can start the lookup in txtPrv_TextChanged.
                txtPrv.Text = StrDup(5 - Len(txtPrv.Text), "0") + txtPrv.Text
            End If
        End If
    End Sub

    Private Sub txtPrv_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPrv.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
            Exit Sub
        End If
    End Sub

    Private Sub txtPrv_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrv.KeyUp
        ' Escape or Up steps back from supplier to concurso: it clears the supplier data, locks
        ' its frame and reopens txtConc.
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            Inicializar_proveedor()
            fraPrv.Enabled = False
            txtConc.Enabled = True
            txtConc.Focus()
        End If
    End Sub

    Private Sub txtCot_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCot.KeyDown
        ' Return or Down moves to txtDias.
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            txtDias.Focus()
        End If
    End Sub

    Private Sub txtCot_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCot.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
            Exit Sub
        End If
    End Sub

    Private Sub txtCot_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCot.KeyUp
        ' Escape or Up from the quotation number clears the supplier, locks the quotation header
        ' fields and reopens the supplier code for a new entry.
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            Inicializar_proveedor()
            txtCot.Enabled = False
            dtpFecCot.Enabled = False
            dtpFecEnt.Enabled = False
            txtDias.Enabled = False
            chkConf.Enabled = False
            txtPrv.Enabled = True
            txtPrv.Focus()
        End If
    End Sub

    Private Sub txtDias_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDias.TextChanged
        If bolLoad Then Exit Sub
        ' Once the days field is full, focus jumps straight to the item type.
        If Len(txtDias.Text) = txtDias.MaxLength Then
            txtTipIns.Focus()
        End If
    End Sub

    Private Sub txtDias_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDias.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            ' Pads to two digits, so "5" becomes "05", and TextChanged can then advance when
            ' MaxLength is 2.
            txtDias.Text = StrDup(2 - Len(txtDias.Text), "0") + txtDias.Text
        End If
    End Sub

    Private Sub txtDias_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDias.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
            Exit Sub
        End If
    End Sub

    Private Sub txtDias_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDias.KeyUp
        ' Escape or Up returns to the quotation number.
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtCot.Focus()
        End If
    End Sub

    ''' <summary>
    ''' This handler has no bolLoad guard, so it also runs when the text is set from code, for
    ''' example by mnuConIns.
    ''' </summary>
    Private Sub txtTipIns_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTipIns.TextChanged
        If Len(txtTipIns.Text) <> txtTipIns.MaxLength Then
            Exit Sub
        End If
        ' Only types 0, 1 and 3 are accepted; a full-length "2" is rejected and keeps the focus.
        Select Case Val(txtTipIns.Text)
            Case 0, 1, 3
                ErrorProv.SetError(txtTipIns, "")
                txtIns.Focus()
            Case Else
                Beep()
                ErrorProv.SetError(txtTipIns, "Tipo de insumo inválido")
                txtTipIns.Focus()
        End Select
    End Sub

    Private Sub txtTipIns_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTipIns.KeyUp
        ' Escape or Up returns to the days field.
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtDias.Focus()
        End If
    End Sub

    Private Sub txtTipIns_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTipIns.KeyDown
        ' Return or Down moves to the item code.
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            txtIns.Focus()
        End If
    End Sub

    Private Sub txtTipIns_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTipIns.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
            Exit Sub
        End If
    End Sub

    Private Sub txtIns_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIns.TextChanged
        If Len(txtIns.Text) <> txtIns.MaxLength Then
            Exit Sub
        End If
        ErrorProv.SetError(txtConc, "")
        ' Leer_Ins sets bolExisteIns and strNomIns, which are tested next.
        Leer_Ins()

        If bolExisteIns Then
            ' A name starting with "*" marks the item as not authorized: a message is shown and
            ' Nuevo_Insumo resets the entry. mnuCarConc applies the same rule to aTxt.
            If Mid(strNomIns, 1, 1) = "*" Then
                Beep()
                MessageBox.Show("Insumo no autorizado...", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Nuevo_Insumo()
            Else
                ErrorProv.SetError(txtIns, "")
                txtCan.Enabled = True
                ' For an accepted item, quantity entry opens and Autoriza_Unitario runs before
                ' focus reaches the quantity.
                Autoriza_Unitario()
                btnLimpiar.Visible = True
                txtCan.Focus()
            End If
        Else
            Beep()
            ErrorProv.SetError(txtIns, "El insumo no existe")
            txtCan.Enabled = False
            txtUni.Enabled = False
            txtIns.Focus()
        End If
    End Sub

    Private Sub txtIns_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIns.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            If Len(txtIns.Text) = 0 Then
                txtIns.Focus()
            Else
                ' Left-pads the item code to five characters, so "23" becomes "00023".
                txtIns.Text = StrDup(5 - Len(txtIns.Text), "0") + txtIns.Text
            End If
        End If
    End Sub

    Private Sub txtIns_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIns.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
            Exit Sub
        End If
    End Sub

    Private Sub txtCan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCan.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            ' Unconvertible text counts as 0, and the box is rewritten with four decimals, so "3"
            ' becomes "3.0000".
            Try
                decCan = CDec(txtCan.Text)
            Catch exc As Exception
                decCan = 0
            End Try
            txtCan.Text = Format(decCan, "##0.0000").ToString
            ' A zero quantity, whether typed or from unconvertible text, is rejected and keeps the
            ' focus.
            If decCan = 0 Then
                Beep()
                ErrorProv.SetError(txtCan, "Debe indicar un importe")
                txtCan.Focus()
                Exit Sub
            End If
            ErrorProv.SetError(txtCan, "")
            txtUni.Focus()
            ' When the eighth character of modVecCom is "0", the line is registered straight from
            ' the quantity without waiting for the unit price. decUni is not re-read here, so
            ' Proceso_Registrar sees the value from the last conversion.
            If Mid$(modVecCom, 8, 1) = "0" Then
                Definir_DecIvaIns()
                Proceso_Registrar()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Picks the tax rate for the line: decPiv when chkIva is unchecked, otherwise decPorIva as set
    ''' by Leer_Costo_PorIva. It runs before each Proceso_Registrar call.
    ''' </summary>
    Private Sub Definir_DecIvaIns()
        If chkIva.Checked = False Then
            decIvaIns = decPiv
        Else
            Leer_Costo_PorIva()
            decIvaIns = decPorIva
        End If
    End Sub

    Private Sub txtCan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCan.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
            Exit Sub
        End If
    End Sub

    Private Sub txtUni_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUni.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            ' Both quantity and unit price are converted again from their boxes, each falling back
            ' to 0. No zero check is made on the unit price before the line is registered.
            Try
                decCan = CDec(txtCan.Text)
            Catch exc As Exception
                decCan = 0
            End Try
            Try
                decUni = CDec(txtUni.Text)
            Catch exc As Exception
                decUni = 0
            End Try
            Definir_DecIvaIns()
            Proceso_Registrar()
        End If
    End Sub

    Private Sub txtUni_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUni.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Lets the user overwrite the tax amount: it is reformatted to two decimals, added to the
    ''' subtotal shown in lblSub, and the sum is rounded to 2 places. For example, a subtotal of
    ''' "1,000.00" and a typed "160" give txtIva "160.00" and lblTot "1,160.00".
    ''' </summary>
    Private Sub txtIva_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIva.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            Try
                decIva = CDec(txtIva.Text)
            Catch exc As Exception
                decIva = 0
            End Try
            txtIva.Text = Format(decIva, "#,##0.00")
            Try
                ' Both labels are converted from their formatted text, so the grouping separators
                ' must match the current culture or the value falls back to 0.
                decTotSub = CDec(lblSub.Text)
            Catch exc As Exception
                decTotSub = 0
            End Try
            Try
                decTotIva = CDec(txtIva.Text)
            Catch exc As Exception
                decTotIva = 0
            End Try
            decTotTot = decTotSub + decTotIva
            decTotTot = Math.Round(decTotTot, 2)
            lblTot.Text = Format(decTotTot, "#,##0.00").ToString
            Calcula_TotalExt()
        End If
    End Sub

    Private Sub txtIva_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIva.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
            Exit Sub
        End If
    End Sub


#Region "Consultas"

    Private Sub mnuConConc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConConc.Click
        Dim fConsulCon As New frmOrd_ConsultarConcursos
        ' modRep is set before the dialog opens. When the dialog returns a key, its characters 5
        ' to 10 become the concurso number, and that text can start the lookup in
        ' txtConc_TextChanged.
        modRep = 10
        fConsulCon.ShowDialog()
        If modClave = "" Then
            txtConc.Focus()
        Else
            txtConc.Text = Mid$(modClave, 5, 6)
            txtPrv.Focus()
        End If
    End Sub

    Private Sub mnuConCot_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConCot.Click
        Dim fConsulCot As New frmOrd_ConsultarCotizaciones
        fConsulCot.ShowDialog()
        txtConc.Focus()
    End Sub

#End Region

#Region "Alta"
    Private Sub mnuAltConc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAltConc.Click
        Dim fAltConc As New frmOrd_AltaConcursoIns
        fAltConc.ShowDialog()
        txtConc.Focus()
    End Sub

    Private Sub mnuAltPrvConc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAltPrvConc.Click
        Dim fAltPrvConc As New frmOrd_AltaConcursoPrv
        fAltPrvConc.ShowDialog()
        txtConc.Focus()
    End Sub

#End Region

#Region "Proveedores"
    Private Sub mnUPrv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnUPrv.Click
        ' The current concurso is passed to the supplier dialog through modConc, with modStaConc
        ' at 1 only while the dialog is open. A returned code is written to txtPrv, which can
        ' start its lookup.
        modConc = txtConc.Text
        modStaConc = 1
        Dim fConsulPrv As New frmOrd_ConsultaProveedores
        fConsulPrv.ShowDialog()
        modStaConc = 0
        If modClavePrv = "" Then
            txtPrv.Focus()
        Else
            txtPrv.Text = modClavePrv
            txtPrv.Focus()
        End If
    End Sub
#End Region

#Region "Consulta IVAS"

    Private Sub mnuConIva_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConIva.Click
        Dim FConsulIva As New frmOrd_ConsultarIvas
        FConsulIva.ShowDialog()
        ' A chosen tax key is written to txtTabIva and looked up with Leer_Iva before focus moves
        ' to txtTca.
        If modClaveIva = "" Then
            txtTabIva.Focus()
        Else
            txtTabIva.Text = modClaveIva
            Leer_Iva()
            txtTca.Focus()
        End If
    End Sub

    Private Sub mnuAltIva_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAltIva.Click
        Dim fIva As New frmOrd_AltaIva
        fIva.ShowDialog()
        txtTabIva.Focus()
    End Sub

#End Region

#Region "Consulta Insumo"

    ''' <summary>
    ''' Type 4 is passed when no item type has been entered. The returned key is split into its
    ''' first character (the type) and the rest (the code), so "100023" gives type "1" and code
    ''' "00023". Setting the type first means it is validated before the code lookup runs.
    ''' </summary>
    Private Sub mnuConIns_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If Len(txtTipIns.Text) = 0 Then
            modTip = 4
        Else
            modTip = CInt(Val(txtTipIns.Text))
        End If
        Dim fConsul As New frmOrd_ConsultaInsumos
        fConsul.ShowDialog()
        If modClaveIns = "" Then
            txtIns.Focus()
        Else
            txtTipIns.Text = Mid(modClaveIns, 1, 1)
            txtIns.Text = Mid(modClaveIns, 2)
        End If
    End Sub

#End Region

#Region "Carga de Concurso"

    ''' <summary>
    ''' Loads the concurso's items into davCdx3 and walks its rows by index. Each row's aIns and
    ''' aCan are read, and the row is added to the grid through Registra_EnGrid3 only when Leer_Ins2
    ''' finds the item and its aTxt does not start with "*".
    ''' </summary>
    Private Sub mnuCarConc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCarConc.Click
        strClave = modAno + txtConc.Text
        Exhibe_Cdx3()
        If davCdx3.Count > 0 Then
            For intJ = 0 To davCdx3.Count - 1
                dr4 = dasCdx3.Tables("tblCdx3").Rows(intJ)
                strClaveIns = CStr(dr4("aIns"))
                decCan = CDec(dr4("aCan"))
                Leer_Ins2()
                If bolExisteIns = True Then
                    Try
                        ' aTxt is read late-bound; if reading or trimming it throws, as with a
                        ' null value, it counts as "" and the row is kept.
                        strDes = CStr(dr4("aTxt").Trim)
                    Catch exc As Exception
                        strDes = ""
                    End Try
                    If Mid(strDes, 1, 1) <> "*" Then
                        Registra_EnGrid3()
                    End If
                End If
            Next
            txtTipIns.Focus()
        End If
        ' The save state follows whether any rows reached davCdx; with rows present, item type and
        ' code are locked.
        If davCdx.Count > 0 Then
            ActivarInactivar_Grabar(True)
            txtTipIns.Enabled = False
            txtIns.Enabled = False
        Else
            ActivarInactivar_Grabar(False)
        End If
    End Sub

#End Region

#Region "Alta Insumo"

    Private Sub mnuAltIns_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim fAltIns As New frmOrd_AltaInsMp
        fAltIns.ShowDialog()
        txtTipIns.Focus()
    End Sub

#End Region

#Region "Ordenes de Compra"

    Private Sub mnuConOrdCom_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' A wait cursor is shown while the dialog is created and open. mReq is set to 0 before the
        ' dialog opens.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        mReq = 0
        Dim fConsulOrdCom As New frmOrd_ConsultarOrdCom
        fConsulOrdCom.ShowDialog()
        System.Windows.Forms.Cursor.Current = Cursors.Default
        txtTipIns.Focus()
    End Sub

    Private Sub mnuModOrdCom_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The wait cursor covers creating and showing the order maintenance dialog; focus then
        ' returns to the item type.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim frmModOrdCom As New frmOrd_ManModOrdCom
        frmModOrdCom.ShowDialog()
        System.Windows.Forms.Cursor.Current = Cursors.Default
        txtTipIns.Focus()
    End Sub

#End Region

End Class
End Namespace
