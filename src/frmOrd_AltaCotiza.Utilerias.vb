' Helper routines for a quotation-entry form. They load the capture grid, validate input, apply
' screen settings from the positional flag string modVecCom, look up items in OpeIns and VAT rates
' in OpeIva, total the grid, reset controls and show an item's stock. The routines share
' form-level fields instead of passing arguments, so call order matters. Tipo_de_Cambio must set
' decTca before Leer_Ins divides prices, Leer_Iva sets decPiv, which Calcula_total then uses, and
' Calcula_TotalExt reads the decTotTot that Calcula_total leaves behind. Stock is found from the
' in-memory movement table loaded by Leer_Mov, filtered through strFiltro.
Imports System.Data.SqlClient

Namespace SelraRix
Partial Public Class frmOrd_AltaCotiza
    Inherits Form

    ''' <summary>
    ''' Queries vwMct with a key of ten "0" characters and binds whatever rows match to grdCdx
    ''' through Vista_Captura. The view it leaves in davCdx is the one Calcula_total and
    ''' Inicializar_Campos count and read.
    ''' </summary>
    Private Sub Carga_FormatoCdx()
        strClave = StrDup(10, "0")
        Try
            dasCdx.Clear()
            cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()
            ' PreparaStr quotes the key, so the built text ends in aCve = '0000000000'.
            strCdx = "SELECT * FROM vwMct WHERE aCve  = " & PreparaStr(strClave)
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpeCdx)
            dapCdx.Fill(dasCdx, "tblCdx")
            davCdx = New DataView()
            davCdx = dasCdx.Tables("tblCdx").DefaultView
            grdCdx.DataSource = Vista_Captura(davCdx)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' Runs whether or not the fill succeeded; on failure the message is shown and the grid
            ' keeps its previous data source.
            dapCdx.Dispose()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Requires a concept and, when chkIva is unchecked, an existing VAT table in txtTabIva. When
    ''' chkIva is checked, decPiv is zeroed because Calcula_total then takes each item's own rate
    ''' instead.
    ''' </summary>
    Private Function ValidaCampos() As Boolean
        ' Only empty text fails; text made only of spaces has a nonzero length and passes.
        If Len(txtConc.Text) = 0 Then
            Beep()
            ErrorProv.SetError(txtConc, "Este campo requiere información")
            txtConc.Focus()
            Return False
        Else
            ErrorProv.SetError(txtConc, "")
        End If
        If chkIva.Checked = False Then
            ' Sets bolExisteIva and, as a side effect, reloads decPiv, so the rate used for totals
            ' matches the table that was validated.
            Leer_Iva()
            If bolExisteIva = False Then
                Beep()
                ErrorProv.SetError(txtIva, "No existe la tabla de iva")
                txtIva.Focus()
                Return False
            Else
                ErrorProv.SetError(txtIva, "")
            End If
        Else
            decPiv = 0
        End If
        bolExisteDoc = False
        Return True
    End Function

    ''' <summary>
    ''' Reads single characters of modVecCom with the 1-based Mid. Position 2 is the default VAT
    ''' table, 3 drives chkIva and fraIva, 4 the currency, and 5 to 8 enable frames and the unit
    ''' price box. For example, "01101..." checks chkIva and enables fraIva, selects pesos and
    ''' enables fraTabIva.
    ''' </summary>
    Private Sub Exhibe_Parametros()
        txtTca.Text = Format(modTca, "###0.0000")
        If Mid(modVecCom, 3, 1) = "1" Then
            chkIva.Checked = True
        Else
            chkIva.Checked = False
        End If
        If chkIva.Checked Then
            txtTabIva.Text = ""
            lblIva.Text = ""
            txtTabIva.Enabled = False
            lblPorIva.Text = ""
        Else
            txtTabIva.Enabled = True
            ' Mid past the end of the string returns an empty string, so a short modVecCom falls
            ' back to table "1" on the next line.
            txtTabIva.Text = Mid(modVecCom, 2, 1)
            If Len(txtTabIva.Text) = 0 Then txtTabIva.Text = "1"
            Leer_Iva()
            lblPorIva.Text = Format(decPiv, "#0.0000")
        End If
        ' Any character other than "0", including a missing one, selects dollars.
        If Mid(modVecCom, 4, 1) = "0" Then radP.Checked = True Else radD.Checked = True
        If Mid(modVecCom, 7, 1) = "0" Then
            fraMon.Enabled = False
        Else
            fraMon.Enabled = True
        End If
        If Mid(modVecCom, 3, 1) = "0" Then
            fraIva.Enabled = False
        Else
            fraIva.Enabled = True
        End If
        If Mid(modVecCom, 5, 1) = "0" Then
            fraTabIva.Enabled = False
        Else
            fraTabIva.Enabled = True
        End If
        If Mid(modVecCom, 6, 1) = "0" Then
            fraTipCam.Enabled = False
        Else
            fraTipCam.Enabled = True
        End If
        ' This only disables the box; Leer_Ins and Autoriza_Unitario enable it again when an item
        ' is read.
        If Mid(modVecCom, 8, 1) = "0" Then
            txtUni.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Builds the item key by concatenating type and code, for example "A" and "0012" give "A0012".
    ''' It then reads the columns of OpeIns by position: 1 name, 2 unit, 4 price and 14 VAT table. A
    ''' change in the table's column order shifts these reads.
    ''' </summary>
    Private Sub Leer_Ins()
        strNomIns = ""
        strClaveIns = txtTipIns.Text + txtIns.Text
        ' Sets decTca first, so the dollar conversion below divides by a value of at least 1.
        Tipo_de_Cambio()
        Try
            bolExisteIns = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = @Cve"
            cmdIns = New SqlCommand(strIns, cnnBDOpe)
            cmdIns.Parameters.AddWithValue("@Cve", ParametroStr(strClaveIns))
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand.Parameters.AddWithValue("@Cve", ParametroStr(strClaveIns))
            darIns = cmdIns.ExecuteReader
            If darIns.HasRows Then
                If darIns.Read Then
                    Try
                        lblIns.Text = darIns.GetString(1).Trim
                    Catch ex As Exception
                        lblIns.Text = ""
                    End Try
                    strNomIns = lblIns.Text
                    Try
                        lblUni.Text = darIns.GetString(2).Trim
                    Catch ex As Exception
                        lblUni.Text = ""
                    End Try

                    txtUni.Enabled = True
                    Try
                        decUni = darIns.GetDecimal(4)
                        ' A price of 200 with an exchange rate of 20.0000 is shown as 10.0000 when
                        ' dollars are selected.
                        If radD.Checked Then decUni = decUni / decTca
                        txtUni.Text = Format(decUni, "#,##0.0000").ToString
                    Catch ex As Exception
                        decUni = 0
                        txtUni.Text = Format(0, "#,##0.0000").ToString
                    End Try
                    Autoriza_Unitario()
                    Try
                        strTiv = darIns.GetString(14).Trim()
                    Catch ex As Exception
                        ' A null or non-string VAT table column falls back to table "1".
                        strTiv = "1"
                    End Try
                    ' Position 24 of modVecCom turns the stock display on; Exhibe_Existencia works
                    ' from strClaveIns, set above.
                    If Mid(modVecCom, 24, 1) = "1" Then
                        Exhibe_Existencia()
                    End If
                    bolExisteIns = True
                Else
                    lblIns.Text = ""
                    txtCan.Text = ""
                    lblExi.Text = ""
                    lblUni.Text = ""
                    txtUni.Text = ""
                End If
            Else
                lblIns.Text = ""
                txtCan.Text = ""
                lblExi.Text = ""
                lblUni.Text = ""
                txtUni.Text = ""
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdIns IsNot Nothing Then cmdIns.Dispose()
            dapIns.Dispose()
            If darIns IsNot Nothing Then darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Text that does not convert gives 1, and values below 1 are raised to 1, so "0.5" and "" both
    ''' end as 1.
    ''' </summary>
    Private Sub Tipo_de_Cambio()
        Try
            decTca = CDec(txtTca.Text)
        Catch ex As Exception
            decTca = 1
        End Try
        If decTca < 1 Then decTca = 1
    End Sub

    ''' <summary>
    ''' Gets one item's own VAT rate for Calcula_total, keyed by the strClaveIns that the caller
    ''' sets just before. It is reset to 0 first, so an item or table that isn't found adds no VAT.
    ''' It also stores the item price in decCto.
    ''' </summary>
    Private Sub Leer_Costo_PorIva()
        decPorIva = 0
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = @Cve"
            cmdIns = New SqlCommand(strIns, cnnBDOpe)
            cmdIns.Parameters.AddWithValue("@Cve", ParametroStr(strClaveIns))
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand.Parameters.AddWithValue("@Cve", ParametroStr(strClaveIns))
            darIns = cmdIns.ExecuteReader
            If darIns.HasRows Then
                If darIns.Read Then
                    Try
                        decCto = darIns.GetDecimal(4)
                    Catch ex As Exception
                        decCto = 0
                    End Try
                    Try
                        strTabIva = darIns.GetString(14)
                        ' Leer_PorIva opens its own connection, cnnBDOpePorIva, because cnnBDOpe
                        ' still has this reader open.
                        Leer_PorIva()
                    Catch ex As Exception
                        decPorIva = 0
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdIns IsNot Nothing Then cmdIns.Dispose()
            dapIns.Dispose()
            If darIns IsNot Nothing Then darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up txtTabIva in OpeIva and takes column 1 as the percentage for decPiv and lblIva.
    ''' bolExisteIva becomes True only when a row is read; otherwise decPiv keeps the value it had
    ''' before.
    ''' </summary>
    Private Sub Leer_Iva()
        Try
            bolExisteIva = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIva = "SELECT * FROM OpeIva WHERE OpeIva_Clave = @Clave"
            cmdIva = New SqlCommand(strIva, cnnBDOpe)
            cmdIva.Parameters.AddWithValue("@Clave", ParametroStr(txtTabIva.Text))
            dapIva.SelectCommand = New SqlCommand(strIva, cnnBDOpe)
            dapIva.SelectCommand.Parameters.AddWithValue("@Clave", ParametroStr(txtTabIva.Text))
            darIva = cmdIva.ExecuteReader
            If darIva.HasRows Then
                If darIva.Read Then
                    Try
                        decPiv = darIva.GetDecimal(1)
                    Catch ex As Exception
                        decPiv = 0
                    End Try
                    lblIva.Text = Format(decPiv, "###0.0000")
                    bolExisteIva = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdIva IsNot Nothing Then cmdIva.Dispose()
            dapIva.Dispose()
            If darIva IsNot Nothing Then darIva.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Same query keyed by strTabIva, writing only decPorIva. If no row is found, decPorIva is left
    ''' as it was, and Leer_Costo_PorIva has already set it to 0.
    ''' </summary>
    Private Sub Leer_PorIva()
        Try
            cnnBDOpePorIva.ConnectionString = modstrcnnBDOpe
            cnnBDOpePorIva.Open()
            strPorIva = "SELECT * FROM OpeIva WHERE OpeIva_Clave = @Clave"
            cmdPorIva = New SqlCommand(strPorIva, cnnBDOpePorIva)
            cmdPorIva.Parameters.AddWithValue("@Clave", ParametroStr(strTabIva))
            dapPorIva.SelectCommand = New SqlCommand(strPorIva, cnnBDOpePorIva)
            dapPorIva.SelectCommand.Parameters.AddWithValue("@Clave", ParametroStr(strTabIva))
            darPorIva = cmdPorIva.ExecuteReader
            If darPorIva.HasRows Then
                If darPorIva.Read Then
                    Try
                        decPorIva = darPorIva.GetDecimal(1)
                    Catch ex As Exception
                        decPorIva = 0
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdPorIva IsNot Nothing Then cmdPorIva.Dispose()
            dapPorIva.Dispose()
            If darPorIva IsNot Nothing Then darPorIva.Close()
            cnnBDOpePorIva.Close()
            cnnBDOpePorIva.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Walks the grid by moving CurrentRowIndex from 0 upward, reading the row at the current index
    ''' each pass. The subtotal is the sum of aCan × aUni; VAT is that amount times decPiv, or times
    ''' the item's own rate when chkIva is checked, divided by 100. For example, rows 2×50 and 1×30
    ''' at 16 give subtotal 130.00, VAT 20.80 and total 150.80.
    ''' </summary>
    Private Sub Calcula_total()
        ' intReg takes the view's row count, going through a string conversion.
        intReg = davCdx.Count.ToString
        If intReg > 0 Then grdCdx.CurrentRowIndex = 0 ' en Mono, con la lista vacía, lanza IndexOutOfRange
        decTotSub = 0
        decTotIva = 0
        For intI = 1 To intReg
            strClaveIns = davCdx(grdCdx.CurrentRowIndex).Item("aIns")
            decTem = CDec(davCdx(grdCdx.CurrentRowIndex).Item("aCan")) * CDec(davCdx(grdCdx.CurrentRowIndex).Item("aUni"))
            decTotSub = decTotSub + decTem
            If chkIva.Checked = False Then
                decTotIva = decTotIva + ((decTem * decPiv) / 100)
            Else
                ' The per-item path makes two database lookups for each grid row.
                Leer_Costo_PorIva()
                decTotIva = decTotIva + ((decTem * decPorIva) / 100)
            End If
            grdCdx.CurrentRowIndex = intI
        Next
        lblReg.Text = davCdx.Count.ToString
        ' With no rows the labels keep their previous text and fraTot is left as it was.
        If davCdx.Count > 0 Then
            fraTot.Enabled = True
            lblSub.Text = Format(decTotSub, "#,##0.00").ToString
            txtIva.Text = Format(decTotIva, "#,##0.00").ToString
            decTotTot = decTotSub + decTotIva
            ' Only the total is rounded. The subtotal and VAT are rounded separately when
            ' formatted, so the shown parts can differ from the shown total by a cent.
            decTotTot = Math.Round(decTotTot, 2)
            lblTot.Text = Format(decTotTot, "#,##0.00").ToString
            grdCdx.CurrentRowIndex = intReg - 1
        End If
    End Sub

    ''' <summary>
    ''' Turns decTotTot into words through claImpTxt, so it has to run after Calcula_total. The
    ''' currency letter follows the radio buttons, while the closing suffix follows strMon.
    ''' </summary>
    Private Sub Calcula_TotalExt()
        claImpTxt.Clase_DblImporte = CDbl(decTotTot)
        claImpTxt.Clase_StrImporte = ""
        If radP.Checked Then claImpTxt.Clase_StrMoneda = "P" Else claImpTxt.Clase_StrMoneda = "D"
        claImpTxt.Clase_ConvierteImporteAtexto()
        modImptxt = claImpTxt.Clase_StrImporte
        If strMon = "0" Then
            modImptxt = modImptxt + " M.N.)"
        Else
            modImptxt = modImptxt + " DLLS)"
        End If
        lblImporteTexto.Text = modImptxt
    End Sub

    Private Sub Autoriza_Unitario()
        txtUni.Enabled = True
    End Sub

    Private Sub Rango_Fecha()
    End Sub

    ''' <summary>
    ''' Clears and locks the capture controls. Save, provider and print stay enabled only while the
    ''' grid still has rows; this call to ActivarInactivar_Grabar comes after
    ''' ActivarInactivar_Insumo, so it also decides txtIva's final state.
    ''' </summary>
    Private Sub Inicializar_Campos()
        Inicializar_camposTxt()
        ActivarInactivar_controles(False)
        ActivarInactivar_Insumo(False)
        ActivarInactivar_BotonesInsumo(False)
        If davCdx.Count > 0 Then
            ActivarInactivar_Grabar(True)
        Else
            ActivarInactivar_Grabar(False)
        End If
        txtTabIva.Text = ""
        lblExi.Text = ""
        lblIva.Text = ""
        txtTca.Text = Format(modTca, "##0.0000")
        Rango_Fecha()
    End Sub

    Private Sub Inicializar_camposTxt()
        txtConc.Text = ""
        ' CDbl throws if modAno is not numeric.
        If CDbl(modAno) = Today.Year Then
            dtpFec.Value = Today.Date
        Else
            ' Builds the date from the working year and month with today's day, capped at the
            ' month's last day, so day 31 in month 4 becomes day 30 of month 4.
            dtpFec.Value = DateSerial(CInt(modAno), CInt(StrDup((2 - Len(modMesOpe)), "0") + modMesOpe), Math.Min(Today.Day, Date.DaysInMonth(CInt(modAno), CInt(modMesOpe))))
        End If
        Inicializar_parametros()
        Inicializar_proveedor()
        Inicia_insumo()
        Inicializar_Totales()
        strCtaAlm = ""
        strCtaIva = ""
        strCtaPrv = ""
        strNomAlm = ""
        strNomIva = ""
        strNomPrv = ""
        strCtaPrv2 = ""
        strNomPrv2 = ""
        strCta = ""
        strNom = ""
        strRef = ""
        strCon = ""
        decDeb = 0
        decHab = 0
        ' Inicializar_parametros has just checked radP, so this takes the pesos styling.
        If radP.Checked Then Exhibe_Pesos() Else Exhibe_Dolares()
        ErrorProv.SetError(txtConc, "")
        ErrorProv.SetError(txtPrv, "")
        ErrorProv.SetError(txtIva, "")
        ErrorProv.SetError(txtTca, "")
        ' Marks the next capture as a new document.
        bolNuevoCdx = True
    End Sub

    Private Sub Inicializar_parametros()
        radP.Checked = True
        chkIva.Checked = False
        txtTabIva.Text = ""
        lblIva.Text = ""
        txtTca.Text = ""
    End Sub

    Private Sub Inicializar_proveedor()
        txtPrv.Text = ""
        lblPrv.Text = ""
        ' dtpFec is set before this call, so both dates start on the document date.
        dtpFecCot.Value = dtpFec.Value
        dtpFecEnt.Value = dtpFec.Value
        txtCot.Text = ""
        txtDias.Text = ""
        chkConf.Checked = False
    End Sub

    Private Sub Inicia_insumo()
        txtTipIns.Text = ""
        txtIns.Text = ""
        lblIns.Text = ""
        lblExi.Text = ""
        txtCan.Text = ""
        lblUni.Text = ""
        txtUni.Text = ""
    End Sub

    Private Sub Inicializar_Totales()
        lblSub.Text = ""
        lblPorIva.Text = ""
        txtIva.Text = ""
        lblTot.Text = ""
        lblReg.Text = ""
        lblImporteTexto.Text = ""
    End Sub

    ''' <summary>
    ''' Prepares for another item entry. Type and code stay enabled and receive focus, while
    ''' quantity and unit price end up disabled even though txtUni is enabled in between.
    ''' </summary>
    Private Sub Limpiar_Insumo()
        txtTipIns.Enabled = True
        txtIns.Enabled = True
        txtTipIns.Text = ""
        txtIns.Text = ""
        lblIns.Text = ""
        lblExi.Text = ""
        txtCan.Text = ""
        lblUni.Text = ""
        txtUni.Enabled = True
        txtUni.Text = ""
        Autoriza_Unitario()
        txtCan.Enabled = False
        txtUni.Enabled = False
        btnLimpiar.Visible = False
        Inhabilita_botones()
        txtTipIns.Focus()
    End Sub

    ''' <summary>
    ''' Same reset as Limpiar_Insumo, but it leaves type and code disabled and moves no focus.
    ''' </summary>
    Private Sub Inicializar_Insumo()
        txtTipIns.Enabled = False
        txtIns.Enabled = False
        txtUni.Enabled = True
        Inicia_insumo()
        Autoriza_Unitario()
        txtCan.Enabled = False
        txtUni.Enabled = False
        btnLimpiar.Visible = False
    End Sub

    ''' <summary>
    ''' Also toggles txtIva, as ActivarInactivar_Insumo does, so whichever of the two runs last
    ''' decides that box.
    ''' </summary>
    Private Sub ActivarInactivar_Grabar(ByVal bolValor As Boolean)
        GuardarToolStripButton.Enabled = bolValor
        ProveedorToolStripButton.Enabled = bolValor
        ImprimirToolStripButton.Enabled = bolValor
        txtIva.Enabled = bolValor
    End Sub

    Private Sub ActivarInactivar_controles(ByVal bolValor As Boolean)
        txtTabIva.Enabled = bolValor
        txtTca.Enabled = bolValor
        chkIva.Enabled = bolValor
        fraMon.Enabled = bolValor
    End Sub

    Private Sub ActivarInactivar_Insumo(ByVal bolValor As Boolean)
        txtTipIns.Enabled = bolValor
        txtIns.Enabled = bolValor
        txtCan.Enabled = bolValor
        txtUni.Enabled = bolValor
        txtIva.Enabled = bolValor
    End Sub

    Private Sub ActivarInactivar_BotonesInsumo(ByVal bolValor As Boolean)
        btnBorrar.Visible = bolValor
        btnGrabar.Visible = bolValor
    End Sub

    Private Sub Msg_Error()
        ' Indexes 0 to 7 are filled; index 7 is the same text that ValidaCampos writes directly.
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub

    Private Sub Exhibe_Dolares()
        lblMon.Text = "Dólares"
        lblMon.ForeColor = Color.Green
        lblImporteTexto.ForeColor = Color.Green
        grdCdx.CaptionText = "Concurso  en  Dólares"
        grdCdx.CaptionBackColor = Color.Green
    End Sub

    Private Sub Exhibe_Pesos()
        lblMon.Text = "Pesos"
        lblMon.ForeColor = Color.Blue
        lblImporteTexto.ForeColor = Color.Blue
        grdCdx.CaptionText = "Concurso  en  Pesos"
        grdCdx.CaptionBackColor = Color.Blue
    End Sub

    ''' <summary>
    ''' Builds a quoted literal for SQL text and for DataTable filter expressions, both of which
    ''' escape a quote by doubling it. Blank input gives the unquoted word NULL; "a'b " becomes
    ''' 'a''b', trimmed after the replacement.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" + strValor.Trim + "'"
        End If
    End Function

    Private Function ParametroStr(ByVal strValor As String) As Object
        If strValor Is Nothing OrElse strValor.Trim = "" Then
            Return DBNull.Value
        Else
            Return strValor.Trim
        End If
    End Function

    ''' <summary>
    ''' Case 1 stores the Yes/No choice in Respuesta for the caller; case 2 only informs; any other
    ''' value shows nothing.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub

    Private Sub Carga_controles()
        ctrlMenu(1) = mnuAltConc
        ctrlMenu(2) = mnuAltPrvConc
        ctrlMenu(3) = mnuAltIva
    End Sub

    Private Sub Autoriza_Opciones()
        ' Menu slots 1, 2 and 3 map to positions 2, 3 and 9 of modOpciones; values of intJ above 3
        ' match no case. Autoriza_opcion reads the shared intJ and intAut, so both are set before
        ' each call.
        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1
                    intAut = 2
                    Autoriza_opcion()
                Case 2
                    intAut = 3
                    Autoriza_opcion()
                Case 3
                    intAut = 9
                    Autoriza_opcion()
            End Select
        Next
    End Sub

    Private Sub Autoriza_opcion()
        ' For example, modOpciones "110000001" enables slot 1, disables slot 2 and enables slot 3.
        If Mid(modOpciones, intAut, 1) = "1" Then ctrlMenu(intJ).Enabled = True Else ctrlMenu(intJ).Enabled = False
    End Sub

    ''' <summary>
    ''' Stock is initial physical inventory plus entries minus exits; for example 10 + 5 − 3 shows
    ''' 12.0000. Leer_Mov has to load datMov before the sums are taken. strClave is overwritten with
    ''' the item key because the initial-inventory query and both filters read it.
    ''' </summary>
    Private Sub Exhibe_Existencia()
        strMov = "SELECT * FROM vwMov  ORDER BY aFec, aNum, aFac"
        Leer_Mov()
        strClave = strClaveIns
        Calcular_InvFisicoInicial()
        Calcular_EntradasSalidas()
        decIni = decCanInvFisicoInicial
        decExi = decIni + decEnt - decSal
        lblExi.Text = Format(decExi, "##0.0000")
    End Sub

    ''' <summary>
    ''' Loads every movement in vwMov into datMov; filtering and summing happen afterwards in memory
    ''' through Compute.
    ''' </summary>
    Private Sub Leer_Mov()
        Try
            cnnBDOpeMov.ConnectionString = modstrcnnBDOpe
            cnnBDOpeMov.Open()
            dapMov.SelectCommand = New SqlCommand(strMov, cnnBDOpeMov)
            dasMov = New DataSet()
            dapMov.Fill(dasMov, "tblMov")
            datMov = dasMov.Tables("tblMov")
            If Not dasMov Is Nothing Then
                davMov = New DataView()
                davMov = dasMov.Tables("tblMov").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapMov.Dispose()
            dasMov.Dispose()
            cnnBDOpeMov.Close()
            cnnBDOpeMov.Dispose()
        End Try
    End Sub

    Private Sub Calcular_InvFisicoInicial()
        Try
            cnnBDOpeIni.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIni.Open()
            strIni = "SELECT * FROM vwIfi2 WHERE aCve = @Cve"
            dapIni.SelectCommand = New SqlCommand(strIni, cnnBDOpeIni)
            ' The key is the warehouse code followed by the item key.
            dapIni.SelectCommand.Parameters.AddWithValue("@Cve", ParametroStr(strAlmacen & strClave))
            dasIni = New DataSet()
            dapIni.Fill(dasIni, "tblIni")
            datIni = dasIni.Tables("tblIni")
            If Not dasIni Is Nothing Then
                davIni = New DataView()
                davIni = dasIni.Tables("tblIni").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIni.Dispose()
            dasIni.Dispose()
            cnnBDOpeIni.Close()
            cnnBDOpeIni.Dispose()
        End Try
        Try
            ' An empty result, or a failed fill, makes this throw, and the catch treats the
            ' initial inventory as 0.
            dr2 = dasIni.Tables("tblIni").Rows(0)
            decCanInvFisicoInicial = dr2("Ini")
        Catch ex As Exception
            decCanInvFisicoInicial = 0
        End Try
    End Sub

    Private Sub Calcular_EntradasSalidas()
        'Entradas
        Filtro_Entrada()
        Try
            ' Sums aCan over the rows matching strFiltro. With no matching rows Compute returns
            ' DBNull, which cannot convert to Decimal, so the catch yields 0.
            decEnt = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            decEnt = 0
        End Try
        'Salidas
        Filtro_Salida()
        Try
            ' Filtro_Salida has replaced strFiltro by now, which is why the entries are summed
            ' before it is called.
            decSal = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            decSal = 0
        End Try
    End Sub

    Private Sub Filtro_Entrada()
        strFilTip = "(aTip = " + PreparaStr("C") + " OR aTip = " + PreparaStr("E") + " OR aTip = " + PreparaStr("N") + " OR aTip = " + PreparaStr("R") + " OR aTip = " + PreparaStr("I") + " OR aTip = " + PreparaStr("G") + ")"
        strFilAlm = "(aAlo = " + PreparaStr(strAlmacen) + ")"
        strFilIns = "(aIns = " + PreparaStr(strClave) + ")"
        Prepara_Filtro()
    End Sub

End Class
End Namespace
