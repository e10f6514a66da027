' Captures a purchase order (or a requisition, for supplier codes from 99000 up) by moving the
' user through warehouse, supplier, item type, item, quantity and unit price, and checks each key
' against the database as soon as the field is full. TextChanged handlers run the lookups, and
' KeyDown handlers parse numbers and move focus. When a line is complete, Definir_DecIvaIns and
' then Proceso_Registrar run. The form shares module-level state such as strClaveIns, decCan,
' decUni and the bolExiste* flags with the routines it calls. Single-character switches read from
' modVecCom and modVecFac turn optional rules on or off. Cargar_Agrupacion can instead fill the
' grid in bulk from a group of items, using stock computed up to the order date.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace SelraRix
Partial Public Class frmOrd_OrdenesDeCompra
    Inherits System.Windows.Forms.Form
    Private Respuesta As Object

    ''' <summary>
    ''' Only digits and control keys reach the box. Enter, Tab and Escape are swallowed so they
    ''' insert nothing.
    ''' </summary>
    Private Sub txtAlm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAlm.KeyPress

        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
        Else
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Left-pads the warehouse code with zeros to three characters, so "7" becomes "007". An empty
    ''' box is left alone.
    ''' </summary>
    Private Sub txtAlm_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlm.LostFocus

        If Len(txtAlm.Text) <> 0 Then
            txtAlm.Text = StrDup(3 - Len(txtAlm.Text), "0") & txtAlm.Text
        End If

    End Sub

    ''' <summary>
    ''' The lookup runs only when the text reaches MaxLength, so partial typing never queries.
    ''' Leer_Alm uses strCveAlm and reports the result through bolExisteAlm.
    ''' </summary>
    Private Sub txtAlm_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlm.TextChanged

        If Len(txtAlm.Text) = txtAlm.MaxLength Then
            strCveAlm = txtAlm.Text
            Leer_Alm()
            If bolExisteAlm = False Then
                Beep()
                ErrorProv.SetError(txtAlm, "No existe el almacén")
                txtAlm.Focus()
                Exit Sub
            Else
                ErrorProv.SetError(txtAlm, "")
                txtTipIns.Focus()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Any text that CDec cannot parse, including an empty box, becomes a rate of 1.0000. Valid
    ''' input such as "17.5" is shown as "17.5000". Tipo_de_Cambio runs on the result in both cases.
    ''' </summary>
    Private Sub txtTca_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTca.LostFocus

        Try
            txtTca.Text = Format(CDec(txtTca.Text), "###0.0000")
        Catch ex As Exception
            txtTca.Text = Format(1, "###0.0000")
        End Try
        Tipo_de_Cambio()
        txtTipIns.Focus()

    End Sub

    ''' <summary>
    ''' radD_CheckedChanged mirrors this handler. When one button is checked the other is cleared,
    ''' and both handlers then pick the same currency display.
    ''' </summary>
    Private Sub radP_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radP.CheckedChanged

        If radP.Checked = True Then
            Exhibe_Pesos()
        Else
            Exhibe_Dolares()
        End If

    End Sub

    Private Sub radD_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radD.CheckedChanged

        If radD.Checked = True Then
            Exhibe_Dolares()
        Else
            Exhibe_Pesos()
        End If

    End Sub

    ''' <summary>
    ''' Clears any error marker left on the invoice box once the user leaves it.
    ''' </summary>
    Private Sub txtFac_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFac.LostFocus

        ErrorProv.SetError(txtFac, "")

    End Sub

    ''' <summary>
    ''' The supplier is validated once the code fills the box. Codes are zero-padded to five
    ''' characters, so the string comparisons against "99000" order them the same way as the numbers
    ''' would.
    ''' </summary>
    Private Sub txtPrv_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrv.TextChanged

        If Len(txtPrv.Text) = txtPrv.MaxLength Then
            txtPrv.Text = StrDup(5 - Len(txtPrv.Text), "0") & txtPrv.Text
            ' Under modSistema 14 only codes from 99000 up are accepted. A lower code clears the
            ' supplier fields and stops before any lookup.
            If modSistema = 14 Then
                If txtPrv.Text < "99000" Then
                    Beep()
                    ErrorProv.SetError(txtPrv, "El proveedor debe ser >= 99000")
                    MessageBox.Show("El proveedor debe ser >= 99000", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    txtPrv.Text = ""
                    lblPrv.Text = ""
                    lblDom.Text = ""
                    lblCiu.Text = ""
                    txtPrv.Focus()
                    Exit Sub
                End If
            End If
            ' Leer_Prv sets bolExistePrv and fills lblPrv. A missing supplier disables item entry
            ' until a valid code is typed.
            Leer_Prv()
            If bolExistePrv = False Then
                Beep()
                ErrorProv.SetError(txtPrv, "No existe el proveedor")
                txtTipIns.Enabled = False
                txtIns.Enabled = False
                txtPrv.Focus()
            Else
                ' A leading "*" in the supplier name marks it as blocked, and the entry is
                ' rejected and cleared.
                If Mid(lblPrv.Text, 1, 1) = "*" Then
                    Beep()
                    MessageBox.Show("Proveedor no autorizado...", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    txtPrv.Text = ""
                    lblPrv.Text = ""
                    lblDom.Text = ""
                    lblCiu.Text = ""
                    txtPrv.Focus()
                    Exit Sub
                Else
                    ' Codes from 99000 up switch the header to requisition mode. Lower codes show
                    ' the purchase-order picture and captions.
                    If txtPrv.Text >= "99000" Then
                        picOrdCom.Visible = False
                        picReq.Visible = True
                        Label2.Text = "Requisición"
                        Label4.Text = "Depto"
                    Else
                        picOrdCom.Visible = True
                        picReq.Visible = False
                        Label2.Text = "Orden de compra"
                        Label4.Text = "Proveedor"
                    End If
                    ErrorProv.SetError(txtPrv, "")
                    ' With Option Strict Off, the character at position 45 is converted to
                    ' Boolean, so "1" copies strIvaZon into the tax table box and "0" does not.
                    If Mid(modVecCom, 45, 1) Then
                        txtTabIva.Text = strIvaZon
                    End If
                    ' When switch 163 is "1", strRfc is checked through sierra_norretix. A
                    ' returned Estado of True rejects the supplier and clears it before item entry
                    ' is enabled.
                    If Mid(modVecCom, 163, 1) = "1" Then
                        Dim resultado As New ConsultarProveedorResponse
                        resultado = sierra_norretix.SierraNorretixValidarProveedor(strRfc)
                        Dim _Respuesta = resultado.Respuesta
                        Dim _mensaje = resultado.Mensaje
                        Dim _estado = resultado.Estado
                        If _estado = True Then
                            Beep()
                            MessageBox.Show("Proveedor no autorizado 69-B...", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            txtPrv.Text = ""
                            lblPrv.Text = ""
                            lblDom.Text = ""
                            lblCiu.Text = ""
                            txtPrv.Focus()
                            Exit Sub
                        End If
                    End If
                    txtTipIns.Enabled = True
                    txtIns.Enabled = True
                    txtTipIns.Focus()
                End If
            End If
        End If

    End Sub

    Private Sub txtPrv_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrv.LostFocus

        If Len(txtPrv.Text) <> 0 Then
            txtPrv.Text = StrDup(5 - Len(txtPrv.Text), "0") & txtPrv.Text
        End If

    End Sub

    ''' <summary>
    ''' Only item types 0, 1 and 3 are accepted once the field is full. For example, "2" shows an
    ''' error and keeps focus here.
    ''' </summary>
    Private Sub txtTipIns_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTipIns.TextChanged

        If Len(txtTipIns.Text) = txtTipIns.MaxLength Then
            Select Case Val(txtTipIns.Text)
                Case 0, 1, 3
                    ErrorProv.SetError(txtTipIns, "")
                    txtIns.Focus()
                Case Else
                    Beep()
                    ErrorProv.SetError(txtTipIns, "Tipo de insumo inválido")
                    txtTipIns.Focus()
            End Select
        End If

    End Sub
    ''' <summary>
    ''' Enter or Down moves on to the item key. The matching KeyPress handler swallows the Enter
    ''' character itself.
    ''' </summary>
    Private Sub txtTipIns_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTipIns.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtIns.Focus()
        End If
    End Sub

    Private Sub txtTipIns_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTipIns.KeyPress

        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
        Else
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Once the item key fills the box, Leer_Ins sets bolExisteIns and strNomIns. Leftover supplier
    ''' and invoice errors are cleared first.
    ''' </summary>
    Private Sub txtIns_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIns.TextChanged

        If Len(txtIns.Text) = txtIns.MaxLength Then
            ErrorProv.SetError(txtFac, "")
            ErrorProv.SetError(txtPrv, "")
            Leer_Ins()
            If bolExisteIns Then
                ' A name starting with "*" marks a blocked item, and Nuevo_Insumo resets the
                ' entry.
                If Mid(strNomIns, 1, 1) = "*" Then
                    Beep()
                    MessageBox.Show("Insumo no autorizado...", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Nuevo_Insumo()
                    Exit Sub
                Else
                    ErrorProv.SetError(txtIns, "")
                    txtCan.Enabled = True
                    Autoriza_Unitario()
                    btnLimpiar.Visible = True
                    txtCan.Focus()
                    ' When switch 22 of modVecFac is "1", the description box is opened for
                    ' editing with the caret at the end. Otherwise the user goes straight to the
                    ' quantity.
                    If Mid(modVecFac, 22, 1) = "1" Then
                        lblIns.Enabled = True
                        lblIns.Focus()
                        lblIns.SelectionStart = Len(lblIns.Text)
                    Else
                        lblIns.Enabled = False
                        txtCan.Focus()
                    End If
                End If
            Else
                Beep()
                ErrorProv.SetError(txtIns, "El insumo no existe")
                txtCan.Enabled = False
                txtUni.Enabled = False
                txtIns.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter pads the key to five characters with zeros, for example "25" becomes "00025". If
    ''' MaxLength is five, that completes the field and triggers the lookup in txtIns_TextChanged.
    ''' </summary>
    Private Sub txtIns_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIns.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtIns.Text) = 0 Then
                txtIns.Focus()
            Else
                txtIns.Text = StrDup(5 - Len(txtIns.Text), "0") & txtIns.Text
            End If
        End If
    End Sub

    Private Sub txtIns_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIns.KeyPress

        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
        Else
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Leaving the description with Enter or Down moves on to the quantity. For the comment item
    ''' (strClaveIns equal to modComent), quantity and price are enabled here because the normal
    ''' lookup path does not enable price.
    ''' </summary>
    Private Sub lblIns_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lblIns.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ErrorProv.SetError(lblIns, "")
            If strClaveIns = modComent Then
                txtCan.Enabled = True
                txtUni.Enabled = True
            End If
            txtCan.Focus()
        End If

    End Sub

    Private Sub lblIns_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lblIns.KeyPress

        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Up or Escape returns to the item type so a different item can be chosen.
    ''' </summary>
    Private Sub lblIns_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lblIns.KeyUp

        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtTipIns.Enabled = True
            txtIns.Enabled = True
            txtTipIns.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Unparsable quantity text becomes 0, and the box is rewritten with four decimals, for example
    ''' "3" becomes "3.0000".
    ''' </summary>
    Private Sub txtCan_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCan.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decCan = CDec(txtCan.Text)
            Catch er As Exception
                decCan = 0
            End Try
            txtCan.Text = Format(decCan, "##0.0000").ToString
            ' Regular items need a non-zero quantity before the unit price is asked for. The
            ' comment item is registered at once with whatever quantity was entered.
            If strClaveIns <> modComent Then
                If decCan = 0 Then
                    Beep()
                    ErrorProv.SetError(txtCan, "Debe indicar un importe")
                    txtCan.Focus()
                    Exit Sub
                Else
                    ErrorProv.SetError(txtCan, "")
                    txtUni.Focus()
                End If
            Else
                Definir_DecIvaIns()
                Proceso_Registrar()
                Exit Sub
            End If
            ' When switch 8 is "0" or switch 135 is "1", the line is registered right after the
            ' quantity, without waiting for a unit price.
            If Mid(modVecCom, 8, 1) = "0" Or Mid(modVecCom, 135, 1) = "1" Then
                Definir_DecIvaIns()
                Proceso_Registrar()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the tax rate applied to the line and must run before Proceso_Registrar. With chkIva
    ''' cleared it uses decPiv. With chkIva checked it takes decPorIva after Leer_Costo_PorIva.
    ''' </summary>
    Private Sub Definir_DecIvaIns()
        If chkIva.Checked = False Then
            decIvaIns = decPiv
        Else
            Leer_Costo_PorIva()
            decIvaIns = decPorIva
        End If
    End Sub

    ''' <summary>
    ''' Quantity accepts digits, the decimal point and the minus sign. Placement of these characters
    ''' is not checked here, and text CDec rejects becomes 0 on Enter.
    ''' </summary>
    Private Sub txtCan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCan.KeyPress

        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Or e.KeyChar = "."c Or e.KeyChar = "-"c Then
        Else
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Unparsable price text is taken as 0 and the line is still registered, so any rule on a zero
    ''' price rests with Proceso_Registrar.
    ''' </summary>
    Private Sub txtUni_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUni.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decUni = CDec(txtUni.Text)
            Catch er As Exception
                decUni = 0
            End Try
            Definir_DecIvaIns()
            Proceso_Registrar()

        End If

    End Sub

    Private Sub txtUni_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUni.KeyPress

        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Or e.KeyChar = "."c Or e.KeyChar = "-"c Then
        Else
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' The typed tax is rounded by its two-decimal format and then read back from the box. The
    ''' total therefore uses the value on screen, for example subtotal 1,000.00 plus typed 160.456
    ''' shows 160.46 and a total of 1,160.46.
    ''' </summary>
    Private Sub txtIva_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIva.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decIva = CDec(txtIva.Text)
            Catch er As Exception
                decIva = 0
            End Try
            txtIva.Text = Format(decIva, "#,##0.00")
            Try
                decTotSub = CDec(lblSub.Text)
            Catch er As Exception
                decTotSub = 0
            End Try
            Try
                decTotIva = CDec(txtIva.Text)
            Catch er As Exception
                decTotIva = 0
            End Try
            decTotTot = decTotSub + decTotIva
            decTotTot = Math.Round(decTotTot, 2)
            lblTot.Text = Format(decTotTot, "#,##0.00").ToString
            Calcula_TotalExt()

        End If

    End Sub

    Private Sub txtIva_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIva.KeyPress

        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Or e.KeyChar = "."c Or e.KeyChar = "-"c Then
        Else
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' The query dialog returns its choice in modClaveIva. An empty value means nothing was picked,
    ''' and the current tax box is kept.
    ''' </summary>
    Private Sub mnuConIva_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConIva.Click

        Dim frmConIva As New frmOrd_ConsultarIvas
        frmConIva.ShowDialog()
        If modClaveIva = "" Then
            txtTabIva.Focus()
            Exit Sub
        End If
        txtTabIva.Text = modClaveIva
        Leer_Iva()
        txtTca.Focus()

    End Sub

    ''' <summary>
    ''' The wait cursor covers both the dialog and the bulk load that follows it.
    ''' </summary>
    Private Sub mnuConAgr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConAgr.Click

        Cursor.Current = Cursors.WaitCursor
        Dim frmConAgr As New frmOrd_ConsultarAgrupaciones
        frmConAgr.ShowDialog()
        Cargar_Agrupacion()
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Loads every item of the group chosen in modClaveGpo into the grid, with a quantity derived
    ''' from its stock. Group "999" stands for the full catalog. An empty group means the dialog was
    ''' cancelled.
    ''' </summary>
    Private Sub Cargar_Agrupacion()

        If modClaveGpo = "" Then
            txtTipIns.Focus()
        Else
            Leer_Grupo()
            'Se agrega el cat completo
            If modClaveGpo = "999" Then
                Exhibe_CatalogoCompleto()
            Else
                strCdx3 = "SELECT * FROM vwStk WHERE aGpo = " & PreparaStr(modClaveGpo)
                Exhibe_Cdx3()
            End If
            ' The four connections share one connection string and stay open for the whole loop.
            ' They are closed and disposed only after every item is processed.
            If davCdx3.Count > 0 Then
                cnnBDOpe.ConnectionString = modstrcnnBDOpe
                cnnBDOpe.Open()
                cnnBDOpeMov.ConnectionString = modstrcnnBDOpe
                cnnBDOpeMov.Open()
                cnnBDOpeIni.ConnectionString = modstrcnnBDOpe
                cnnBDOpeIni.Open()
                cnnBDOpeIfi.ConnectionString = modstrcnnBDOpe
                cnnBDOpeIfi.Open()
                intMax = davCdx3.Count
                Parametros_ProgressBar()
                ' Stock is measured from January 1 of modAno up to the order date. The yyyyMMdd
                ' text form makes the aFec string comparison follow date order.
                datFecha1 = DateSerial(modAno, "01", "01")
                datFecha2 = dtpFec.Value
                strFecha1 = Format(datFecha1.Date, "yyyyMMdd")
                strFecha2 = Format(datFecha2.Date, "yyyyMMdd")
                strFilFecha = "(aFec >= " & PreparaStr(strFecha1) & " AND aFec <= " & PreparaStr(strFecha2) & ")"
                Tipo_de_Cambio()
                ' For the full catalog, movements for the whole range are read once here. Each
                ' group item instead gets its own Leer_Mov filtered by aIns inside the loop.
                If modClaveGpo = "999" Then
                    strMov = "SELECT * FROM vwMov WHERE " & strFilFecha
                    Leer_Mov()
                End If
                For intJ = 0 To davCdx3.Count - 1 Step 1
                    PBar1.PerformStep()
                    dr4 = dasCdx3.Tables("tblCdx3").Rows(intJ)
                    strClaveIns = dr4.Item("aIns")
                    decCan = dr4.Item("aCan")
                    Leer_Ins2()
                    strClave = strClaveIns
                    If bolExisteIns = True Then
                        ' Items whose description starts with "*" are skipped.
                        If Mid(strDes, 1, 1) <> "*" Then
                            If modClaveGpo <> "999" Then
                                strMov = "SELECT * FROM vwMov WHERE " & strFilFecha & " AND aIns = " & PreparaStr(strClaveIns)
                                Leer_Mov()
                                intMes = 0
                                ' The initial-inventory key is the warehouse code joined to the
                                ' item key, for example "001" and "10025" give "00110025".
                                strIni = "SELECT * FROM vwIfi2 WHERE aCve = " & PreparaStr(txtAlm.Text & strClaveIns)
                                Calcular_InvFisicoInicial()
                                Calcular_EntradasSalidas()
                                ' Stock is the initial count plus earlier entries minus earlier
                                ' exits, then plus entries and minus exits in range. For example,
                                ' 10 + 5 − 3 = 12 initial, and with 4 in and 6 out, 12 + 4 − 6 =
                                ' 10 on hand.
                                decIni = (decCanInvFisicoInicial + decCanEntIni) - decCanSalIni
                                decExi = decIni + decEnt - decSal

                                ' When switch 20 is "1", negative stock forces the quantity to 0.
                                ' Otherwise negative stock is clamped to 0 and Calcular_decCan
                                ' still runs.
                                If Mid(modVecCom, 20, 1) = "1" Then
                                    If decExi < 0 Then
                                        decCan = 0
                                    Else
                                        Calcular_decCan()
                                    End If
                                Else
                                    If decExi < 0 Then
                                        decExi = 0
                                    End If
                                    Calcular_decCan()
                                End If

                                ' Only positive quantities reach the grid.
                                If decCan > 0 Then
                                    Registra_EnGrid3()
                                End If

                            Else
                                ' For the full catalog, the quantity is the stock on hand itself.
                                If modClaveGpo = "999" Then
                                    'Se obtiene la existencia al insumo en cuestion
                                    strIni = "SELECT * FROM vwIfi2 WHERE aCve = " & PreparaStr(txtAlm.Text & strClaveIns)
                                    Calcular_InvFisicoInicial()
                                    Calcular_EntradasSalidas()
                                    decIni = (decCanInvFisicoInicial + decCanEntIni) - decCanSalIni
                                    decExi = decIni + decEnt - decSal
                                    decCan = decExi
                                End If
                                If decCan > 0 Then
                                    Registra_EnGrid3()
                                End If
                            End If
                        End If
                    End If
                Next intJ
                ' Totals are recomputed once after the loop rather than per row. The entry fields
                ' are then reset, and saving is enabled.
                Calcula_total()
                Calcula_TotalExt()
                cnnBDOpe.Close()
                cnnBDOpe.Dispose()
                cnnBDOpeMov.Close()
                cnnBDOpeMov.Dispose()
                cnnBDOpeIni.Close()
                cnnBDOpeIni.Dispose()
                cnnBDOpeIfi.Close()
                cnnBDOpeIfi.Dispose()
                PBar1.Visible = False
                Inicializar_Insumo()
                btnBorrar.Visible = False
                btnGrabar.Visible = False
                btnLimpiar.Visible = False
                ActivarInactivar_Grabar(True)
            End If

            Verificar_Impresion()
            txtTipIns.Focus()
        End If
        txtTipIns.Focus()

    End Sub

    Private Sub mnuAltIva_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAltIva.Click

        Dim frmIva As New frmOrd_AltaIva
        frmIva.ShowDialog()
        txtTabIva.Focus()

    End Sub

    ''' <summary>
    ''' modStaConc is reset before the supplier query. Assigning the chosen code to txtPrv runs the
    ''' usual supplier validation in txtPrv_TextChanged.
    ''' </summary>
    Private Sub mncPrv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mncPrv.Click

        modStaConc = 0
        Dim Frm_Prv As New frmOrd_ConsultaProveedores
        Frm_Prv.ShowDialog()
        If modClavePrv = "" Then
            txtPrv.Focus()
            Exit Sub
        End If
        txtPrv.Text = modClavePrv
        txtTipIns.Focus()

    End Sub

    ''' <summary>
    ''' modStaConc is reset before the new-supplier dialog, and focus returns to the supplier box.
    ''' </summary>
    Private Sub mnuAltPrv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltPrv.Click

        modStaConc = 0
        Dim altprv As New frmOrd_AltaProv
        altprv.ShowDialog()
        txtPrv.Focus()

    End Sub

    ''' <summary>
    ''' An empty item type is passed as modTip 4 to the query. Otherwise the typed type is passed.
    ''' </summary>
    Private Sub mnuConIns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConIns.Click
        If Len(txtTipIns.Text) = 0 Then
            modTip = 4
        Else
            modTip = Val(txtTipIns.Text)
        End If
        Dim fric As New frmOrd_ConsultaInsumos
        fric.ShowDialog()
        If modClaveIns = "" Then
            txtIns.Focus()
            Exit Sub
        End If
        ' The returned key holds the type in its first character and the item in the rest, so
        ' "100025" gives type "1" and item "00025". Each assignment fires that box's TextChanged
        ' validation in this order.
        txtTipIns.Text = Mid(modClaveIns, 1, 1)
        txtIns.Text = Mid(modClaveIns, 2)


    End Sub

    ''' <summary>
    ''' Focus returns to the item type after the new-item dialog, so a new item is entered through
    ''' the usual lookup.
    ''' </summary>
    Private Sub mnuAltIns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltIns.Click

        Dim altaIns As New frmOrd_AltaInsMp
        altaIns.ShowDialog()
        txtTipIns.Focus()

    End Sub

End Class
End Namespace
