' Looks up items, providers, cities and IVA tables for a purchase order form, fills its labels and
' price fields from the rows found, totals the grid, and resets or enables the form's controls.
' Each lookup uses one pattern. It sets the connection string, opens, runs a parameterized SELECT
' whose key comes from ValorParam, reads one row with a per-column Try that falls back to a
' default, and disposes everything in Finally. Results travel through form fields such as
' strClaveIns, decTca, decPiv and decPorIva, so call order matters. Nested lookups use their own
' connection because the outer reader is still open.
Imports System.Data.SqlClient
Namespace SelraRix
Partial Public Class frmOrd_ManModOrdCom
    Inherits System.Windows.Forms.Form

    Private Sub Leer_Ins()
        ' The item key is the type code followed by the item code; Leer_Costo_PorIva later reuses
        ' this same field.
        strClaveIns = txtTipIns.Text + txtIns.Text
        ' The exchange rate must be fresh before the dollar conversion below divides by decTca.
        Tipo_de_Cambio()

        Try
            bolExisteIns = False
            ' ConnectionString is assigned before every Open because the Finally block disposes
            ' this same connection object.
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = @Cve"
            cmdIns = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            cmdIns.Parameters.AddWithValue("@Cve", ValorParam(strClaveIns))
            ' The adapter gets its own command and parameter, but only cmdIns is executed here.
            dapIns.SelectCommand = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand.Parameters.AddWithValue("@Cve", ValorParam(strClaveIns))
            darIns = cmdIns.ExecuteReader


            If darIns.HasRows Then

                ' Only the first matching row is used.
                If darIns.Read Then

                    '>> Descripcion // Clave del Insumo
                    Try
                        lblIns.Text = darIns.GetString(1).Trim
                    Catch ex As Exception
                        lblIns.Text = ""
                    End Try

                    '>> Unidad comercial // Unidad de Compra 
                    Try
                        lblUni.Text = darIns.GetString(2).Trim
                    Catch ex As Exception
                        lblUni.Text = ""
                    End Try
                    ' This enables the field only for now; Autoriza_Unitario below decides its
                    ' final state.
                    txtUni.Enabled = True

                    '>> Factor de Conversion
                    Try
                        decEmp = darIns.GetDecimal(37)
                    Catch ex As Exception
                        decEmp = 1
                    End Try
                    ' A zero factor is forced to 1, so the multiplication below never wipes out
                    ' the price.
                    If decEmp = 0 Then
                        decEmp = 1
                    End If
                    decFem = decEmp

                    Try
                        strUco = darIns.GetString(2).Trim
                    Catch ex As Exception
                        strUco = ""
                    End Try
                    Try
                        ' If column 38 cannot be read as a string, the unit falls back to the
                        ' label already set from column 2.
                        strUem = darIns.GetString(38).Trim
                    Catch ex As Exception
                        strUem = lblUni.Text.Trim
                    End Try


                    Try
                        decUni = darIns.GetDecimal(4)
                        If radD.Checked Then
                            ' Stored prices are divided into dollars when radD is checked, e.g.
                            ' 100 with decTca 20 gives 5.0000.
                            decUni = decUni / decTca
                        End If
                        txtUni.Text = Format(decUni, "#,##0.0000").ToString
                    Catch ex As Exception
                        decUni = 0
                        txtUni.Text = Format(0, "#,##0.0000").ToString
                    End Try
                    Autoriza_Unitario()

                    ' With a factor other than 1, the price is scaled to the packaging unit, e.g.
                    ' 5 × 12 shows 60.0000 with the strUem label.
                    If decEmp <> 1 Then
                        lblUni.Text = strUem
                        decUni = decUni * decEmp
                    Else
                        lblUni.Text = strUco
                    End If

                    txtUni.Text = Format(decUni, "#,##0.0000").ToString

                    'Leer tabla de iva
                    Try
                        strTiv = darIns.GetString(14).Trim
                    Catch ex As Exception
                        ' An unreadable IVA table column falls back to the key "1".
                        strTiv = "1"
                    End Try


                    ' Mid is 1-based, so this tests the 23rd character of the modVecCom flag
                    ' string.
                    If Mid(modVecCom, 23, 1) = "1" Then
                        Exhibe_Existencia()
                    End If

                    ' bolExisteIns is only set True after the whole row has been copied; any
                    ' exception before this leaves it False.
                    bolExisteIns = True
                Else
                    ' When no row matches, the item fields are cleared so no data from an earlier
                    ' item remains.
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
            ' Disposal runs whether or not the query succeeded; the reader is closed only if it
            ' was ever assigned.
            cmdIns.Dispose()
            dapIns.Dispose()
            If darIns IsNot Nothing Then darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Reads the exchange rate from txtTca by implicit conversion; non-numeric text becomes 1, and
    ''' so does anything below 1, e.g. "0.5" → 1.
    ''' </summary>
    Private Sub Tipo_de_Cambio()
        Try
            decTca = txtTca.Text
        Catch ex As Exception
            decTca = 1
        End Try
        If decTca < 1 Then
            decTca = 1
        End If
    End Sub

    ''' <summary>
    ''' Reads the cost and IVA table of the item in strClaveIns, then resolves that table's
    ''' percentage into decPorIva through Leer_PorIva. Callers must set strClaveIns first.
    ''' </summary>
    Private Sub Leer_Costo_PorIva()

        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = @Cve"
            cmdIns = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            cmdIns.Parameters.AddWithValue("@Cve", ValorParam(strClaveIns))
            dapIns.SelectCommand = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand.Parameters.AddWithValue("@Cve", ValorParam(strClaveIns))
            darIns = cmdIns.ExecuteReader()

            If darIns.HasRows = True Then
                If darIns.Read = True Then
                    'Existe el insumo

                    '>> Costo
                    Try
                        decCto = darIns.GetDecimal(4)
                    Catch ex As Exception
                        decCto = 0
                    End Try

                    '>> Tabla de Iva del Insumo
                    Try
                        strTabIva = darIns.GetString(14)
                        ' Leer_PorIva opens cnnBDOpePorIva, because cnnBDOpe still has darIns open
                        ' at this point.
                        Leer_PorIva()
                    Catch ex As Exception
                        ' A missing or non-string table column sets the rate to 0.
                        decPorIva = 0
                    End Try

                End If


            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            If darIns IsNot Nothing Then darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Looks up the IVA table typed in txtTabIva, stores its rate in decPiv, shows it in lblIva,
    ''' and sets bolExisteIva.
    ''' </summary>
    Private Sub Leer_Iva()
        Try
            bolExisteIva = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIva = "SELECT * FROM OpeIva WHERE OpeIva_Clave = @Cve"
            cmdIva = New SqlClient.SqlCommand(strIva, cnnBDOpe)
            cmdIva.Parameters.AddWithValue("@Cve", ValorParam(txtTabIva.Text))
            dapIva.SelectCommand = New SqlClient.SqlCommand(strIva, cnnBDOpe)
            dapIva.SelectCommand.Parameters.AddWithValue("@Cve", ValorParam(txtTabIva.Text))
            darIva = cmdIva.ExecuteReader

            If darIva.HasRows = True Then
                If darIva.Read = True Then
                    'Existe el Iva
                    Try
                        decPiv = darIva.GetDecimal(1)
                        ' If column 1 is not a decimal, the catch leaves decPiv and lblIva
                        ' unchanged.
                        lblIva.Text = Format(decPiv, "###0.0000")
                    Catch ex As Exception

                    End Try
                    bolExisteIva = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIva.Dispose()
            dapIva.Dispose()
            If darIva IsNot Nothing Then darIva.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Resolves the rate for strTabIva into decPorIva; only Leer_Costo_PorIva calls it in this
    ''' code.
    ''' </summary>
    Private Sub Leer_PorIva()
        Try
            cnnBDOpePorIva.ConnectionString = modstrcnnBDOpe
            cnnBDOpePorIva.Open()
            strPorIva = "SELECT * FROM OpeIva WHERE OpeIva_Clave = @Cve"
            cmdPorIva = New SqlClient.SqlCommand(strPorIva, cnnBDOpePorIva)
            cmdPorIva.Parameters.AddWithValue("@Cve", ValorParam(strTabIva))
            dapPorIva.SelectCommand = New SqlClient.SqlCommand(strPorIva, cnnBDOpePorIva)
            dapPorIva.SelectCommand.Parameters.AddWithValue("@Cve", ValorParam(strTabIva))
            darPorIva = cmdPorIva.ExecuteReader

            If darPorIva.HasRows = True Then
                If darPorIva.Read = True Then
                    'Existe el Iva
                    Try
                        ' Column 1 holds the rate here, as in Leer_Iva; a read failure gives 0.
                        decPorIva = darPorIva.GetDecimal(1)
                    Catch ex As Exception
                        decPorIva = 0
                    End Try

                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPorIva.Dispose()
            dapPorIva.Dispose()
            If darPorIva IsNot Nothing Then darPorIva.Close()
            cnnBDOpePorIva.Close()
            cnnBDOpePorIva.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Loads the provider keyed by txtPrv: name, address, city via Leer_Ciudad, and the main and
    ''' alternate account and name strings.
    ''' </summary>
    Private Sub Leer_Prv()

        Try

            bolExistePrv = False
            ' The provider query uses cnnBDOpePrv, which frees cnnBDOpe for Leer_Ciudad while
            ' darProveedores is still open.
            cnnBDOpePrv.ConnectionString = modstrcnnBDOpe
            cnnBDOpePrv.Open()
            strProveedores = "SELECT * FROM OpePrv WHERE OpePrv_Cve = @Cve"
            cmdProveedores = New SqlClient.SqlCommand(strProveedores, cnnBDOpePrv)
            cmdProveedores.Parameters.AddWithValue("@Cve", ValorParam(txtPrv.Text.ToString))
            dapProveedores.SelectCommand = New SqlClient.SqlCommand(strProveedores, cnnBDOpePrv)
            dapProveedores.SelectCommand.Parameters.AddWithValue("@Cve", ValorParam(txtPrv.Text.ToString))
            darProveedores = cmdProveedores.ExecuteReader()
            If darProveedores.HasRows = True Then
                If darProveedores.Read = True Then
                    'Existe el proveedor
                    Try
                        lblPrv.Text = darProveedores.GetString(2).Trim
                    Catch ex As Exception
                        lblPrv.Text = ""
                    End Try

                    Try
                        lblDom.Text = darProveedores.GetString(3).Trim
                    Catch ex As Exception
                        lblDom.Text = ""
                    End Try


                    Try
                        strCiu = darProveedores.GetString(5).Trim
                    Catch ex As Exception
                        strCiu = ""
                    End Try
                    ' Leer_Ciudad writes lblCiu only when it finds a row, so clearing here keeps a
                    ' previous provider's city from showing.
                    lblCiu.Text = "" ' queda vacía si la ciudad no existe
                    Leer_Ciudad()

                    'guarda la ciudad del proveedor para su uso posterior
                    modCiu = lblCiu.Text.Trim

                    Try
                        strCtaPrv = darProveedores.GetString(16).Trim

                    Catch ex As Exception
                        strCtaPrv = ""
                    End Try

                    Try
                        strNomPrv = darProveedores.GetString(17).Trim
                    Catch ex As Exception
                        strNomPrv = ""
                    End Try

                    'leer cuenta y nombre del proveedor alterno 
                    Try
                        strCtaPrv2 = darProveedores.GetString(18).Trim
                    Catch ex As Exception
                        strCtaPrv2 = ""
                    End Try

                    Try
                        strNomPrv2 = darProveedores.GetString(19).Trim
                    Catch ex As Exception
                        strNomPrv2 = ""
                    End Try

                    bolExistePrv = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdProveedores.Dispose()
            dapProveedores.Dispose()
            If darProveedores IsNot Nothing Then darProveedores.Close()
            cnnBDOpePrv.Close()
            cnnBDOpePrv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up strCiu, writes the city name into lblCiu, and sets bolExisteCiu; it relies on
    ''' Leer_Prv having set strCiu.
    ''' </summary>
    Private Sub Leer_Ciudad()
        Try
            bolExisteCiu = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe

            cnnBDOpe.Open()

            strCiudades = "SELECT * FROM OpeCiu WHERE OpeCiu_Cve = @Cve"
            cmdCiudades = New SqlClient.SqlCommand(strCiudades, cnnBDOpe)
            cmdCiudades.Parameters.AddWithValue("@Cve", ValorParam(strCiu))
            dapCiudades.SelectCommand = New SqlClient.SqlCommand(strCiudades, cnnBDOpe)
            dapCiudades.SelectCommand.Parameters.AddWithValue("@Cve", ValorParam(strCiu))
            darCiudades = cmdCiudades.ExecuteReader()
            If darCiudades.HasRows = True Then
                If darCiudades.Read = True Then
                    Try
                        lblCiu.Text = darCiudades.GetString(1).Trim
                    Catch ex As Exception
                        lblCiu.Text = ""
                    End Try
                    bolExisteCiu = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCiudades.Dispose()
            dapCiudades.Dispose()
            If darCiudades IsNot Nothing Then darCiudades.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Totals the grid rows by moving grdCdx.CurrentRowIndex from row 0 onward and reading each row
    ''' of davCdx. The subtotal is the sum of quantity × unit price. IVA uses either the header rate
    ''' or each item's own rate.
    ''' </summary>
    Private Sub Calcula_total()
        ' The count is assigned through a string and converted back to the integer intReg.
        intReg = davCdx.Count.ToString


        ' Positioning is skipped for an empty list, which also skips the loop.
        If intReg > 0 Then grdCdx.CurrentRowIndex = 0 ' en Mono, con la lista vacía, lanza IndexOutOfRange

        decTotSub = 0
        decTotIva = 0

        For intI = 1 To intReg
            ' strClaveIns must hold this row's item before Leer_Costo_PorIva runs, because that
            ' lookup reads this field.
            strClaveIns = davCdx(grdCdx.CurrentRowIndex)("aIns") 'Esta línea es importante
            decTem = davCdx(grdCdx.CurrentRowIndex)("aCan") * davCdx(grdCdx.CurrentRowIndex)("aUni") 'Esta línea es importante

            'Acumular subtotal
            decTotSub += decTem

            'Acumular Iva
            If chkIva.Checked = False Then
                ' With chkIva unchecked, every row uses the header rate decPiv, e.g. 2 × 50 = 100
                ' at 16 adds 16.
                decTotIva += ((decTem * decPiv) / 100)
            Else
                ' With chkIva checked, each row's rate comes from the database for its own item.
                Leer_Costo_PorIva()
                decTotIva += ((decTem * decPorIva) / 100)
            End If

            grdCdx.CurrentRowIndex = intI

        Next


        'Exhibir total de registros
        lblReg.Text = davCdx.Count.ToString
        ' Totals are only displayed when rows exist; with none, the labels keep their previous
        ' text.
        If davCdx.Count > 0 Then
            lblSub.Text = Format(decTotSub, "#,##0.00").ToString
            txtIva.Text = Format(decTotIva, "#,##0.00").ToString
            decTotTot = decTotSub + decTotIva
            ' Only the grand total is rounded to two decimals; the subtotal and IVA are just
            ' formatted.
            decTotTot = Math.Round(decTotTot, 2)
            lblTot.Text = Format(decTotTot, "#,##0.00").ToString
            ' The last row is left selected after the totals are shown.
            grdCdx.CurrentRowIndex = intReg - 1
        End If
    End Sub

    ''' <summary>
    ''' Spells decTotTot out in words through claImpTxt and shows the text in lblImporteTexto. It
    ''' needs Calcula_total to have run first.
    ''' </summary>
    Private Sub Calcula_TotalExt()
        claImpTxt.Clase_DblImporte = decTotTot
        ' The output is cleared before conversion, so a failed conversion cannot leave the text of
        ' a previous amount.
        claImpTxt.Clase_StrImporte = ""

        If radP.Checked Then
            claImpTxt.Clase_StrMoneda = "P"
        Else
            claImpTxt.Clase_StrMoneda = "D"
        End If

        claImpTxt.Clase_ConvierteImporteAtexto()
        modImptxt = claImpTxt.Clase_StrImporte

        ' A currency suffix with a closing parenthesis is appended after the converted text.
        If radP.Checked Then
            modImptxt = modImptxt & " M.N.)"
        Else
            modImptxt = modImptxt & " DLLS)"
        End If

        lblImporteTexto.Text = modImptxt
    End Sub
    ''' <summary>
    ''' Clears the item entry fields and puts focus on the item type so the next item can be typed.
    ''' </summary>
    Private Sub Limpiar_Insumo()
        txtTipIns.Enabled = True
        txtIns.Enabled = True
        txtTipIns.Text = ""
        txtIns.Text = ""
        lblIns.Text = ""
        txtCan.Text = ""
        txtUni.Enabled = True
        lblExi.Text = ""
        lblUni.Text = ""
        txtUni.Text = ""

        ' Called while txtUni is enabled, but the two lines below then disable it again in any
        ' case.
        Autoriza_Unitario()

        lblIns.Enabled = True
        txtCan.Enabled = False
        txtUni.Enabled = False
        btnLimpiar.Visible = False
        txtTipIns.Focus()
    End Sub

    ''' <summary>
    ''' Does the same as Limpiar_Insumo except that it leaves lblIns enabled state and focus alone.
    ''' </summary>
    Private Sub Inicializar_Insumo()
        txtTipIns.Enabled = True
        txtIns.Enabled = True
        txtTipIns.Text = ""
        txtIns.Text = ""
        lblIns.Text = ""
        txtCan.Text = ""
        lblExi.Text = ""
        lblUni.Text = ""
        txtUni.Enabled = True
        txtUni.Text = ""

        Autoriza_Unitario()

        txtCan.Enabled = False
        txtUni.Enabled = False
        btnLimpiar.Visible = False
    End Sub

    ''' <summary>
    ''' Save, New and Print buttons and the IVA total box are enabled or disabled together.
    ''' </summary>
    Private Sub ActivarInactivar_Grabar(ByVal bolValor As Boolean)
        GuardarToolStripButton.Enabled = bolValor
        NuevoToolStripButton.Enabled = bolValor
        ImprimirToolStripButton.Enabled = bolValor
        txtIva.Enabled = bolValor
    End Sub
    Private Sub Autoriza_Unitario()
        ' The 8th flag character of modVecCom set to "0" blocks editing of the unit price.
        If Mid(modVecCom, 8, 1) = "0" Then
            txtUni.Enabled = False
        Else
            txtUni.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Restricts the date picker to January 1 through December 31 of the year held in modAno.
    ''' </summary>
    Private Sub Rango_Fecha()
        dtpFec.MinDate = New Date(CInt(modAno), 1, 1)
        dtpFec.MaxDate = New Date(CInt(modAno), 12, 31)
    End Sub
    ''' <summary>
    ''' Resets the whole form, disables header and item entry, and enables saving only when the grid
    ''' already has rows.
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

        ' The default for chkFac comes from the 96th flag character: "1" leaves it unchecked,
        ' anything else checks it.
        If Mid(modVecCom, 96, 1) = "1" Then
            chkFac.Checked = False
        Else
            chkFac.Checked = True
        End If

        txtTabIva.Text = ""
        lblIva.Text = ""
        lblExi.Text = ""
        lblUni.Text = ""
        ' The exchange rate box starts from modTca.
        txtTca.Text = Format(modTca, "##0.0000")

        Try
            ' The date string is converted back to a Date; if the assignment fails, for example
            ' when today lies outside MinDate/MaxDate, December 31 of modAno is used.
            dtpFec.Value = Today.ToShortDateString
        Catch ex As Exception
            dtpFec.Value = DateSerial(CInt(modAno), 12, 31)
        End Try
    End Sub

    Private Sub Inicializar_camposTxt()

        '---------------------------------------------------
        ' Válida si el usuario puede emitir facturas
        '---------------------------------------------------
        Select Case mSuperv
            Case 0
                chkFac.Enabled = False
            Case 1
                chkFac.Enabled = True
        End Select

        If Mid(modVecCom, 96, 1) = "1" Then
            chkFac.Checked = False
        Else
            chkFac.Checked = True
        End If

        lblAno.Text = ""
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
        lblImporteTexto.Text = ""

        ' Account, name, reference and debit/credit fields are cleared so that no values from the
        ' last order remain.
        strCtaAlm = ""
        strCtaIva = ""
        strCtaPrv = ""
        strNomAlm = ""
        strNomIva = ""
        strNomPrv = ""

        'leer cuenta y nombre del proveedor alterno 
        strCtaPrv2 = ""
        strNomPrv2 = ""
        strCta = ""
        strNom = ""
        strRef = ""
        strCon = ""
        decDeb = 0
        decHab = 0

        ' The currency display follows whichever currency option is currently selected.
        If radP.Checked Then
            Exhibe_Pesos()
        Else
            Exhibe_Dolares()
        End If

        ErrorProv.SetError(txtFac, "")
        ErrorProv.SetError(txtPrv, "")
        ErrorProv.SetError(txtIva, "")
        ErrorProv.SetError(txtTca, "")
        ' Marks the form as holding a new order.
        bolNuevoCdx = True

    End Sub

    Private Sub Inicializar_Totales()
        lblSub.Text = ""
        txtIva.Text = ""
        lblTot.Text = ""
        lblImporteTexto.Text = ""
    End Sub
    Private Sub ActivarInactivar_controles(ByVal bolValor As Boolean)
        txtTabIva.Enabled = bolValor
        txtTca.Enabled = bolValor
        txtAge.Enabled = bolValor
        chkIva.Enabled = bolValor
        fraMon.Enabled = bolValor
        txtFac.Enabled = bolValor
        txtPrv.Enabled = bolValor
        dtpFec.Enabled = bolValor
    End Sub
    ''' <summary>
    ''' Item type and code follow bolValor; the quantity, price, description and IVA fields are
    ''' always disabled here.
    ''' </summary>
    Private Sub ActivarInactivar_Insumo(ByVal bolValor As Boolean)
        txtTipIns.Enabled = bolValor
        txtIns.Enabled = bolValor
        lblIns.Enabled = False
        txtCan.Enabled = False
        txtUni.Enabled = False
        txtIva.Enabled = False
    End Sub
    Private Sub ActivarInactivar_BotonesInsumo(ByVal bolValor As Boolean)
        btnBorrar.Visible = bolValor
        btnGrabar.Visible = bolValor
    End Sub
    ''' <summary>
    ''' Fills MsgErr indexes 0 to 7 with the validation messages.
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
    Private Sub Exhibe_Dolares()
        lblMon.Text = "Dólares"
        lblMon.ForeColor = Color.Green
        lblImporteTexto.ForeColor = Color.Green
        grdCdx.CaptionText = "Factura  en  Dólares"
        grdCdx.CaptionBackColor = Color.Green
    End Sub
    Private Sub Exhibe_Pesos()
        lblMon.Text = "Pesos"
        lblMon.ForeColor = Color.Blue
        lblImporteTexto.ForeColor = Color.Blue
        grdCdx.CaptionText = "Orden de Compra  en  Pesos"
        grdCdx.CaptionBackColor = Color.Blue
    End Sub
    ''' <summary>
    ''' Builds an SQL literal: blank input gives the unquoted word NULL; otherwise single quotes are
    ''' doubled and the trimmed text is wrapped in quotes, e.g. O'Neil → 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        'Cambiar la comilla de seguridad
        If strValor.Trim = "" Then
            Return "NULL"
        End If

        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function
    ''' <summary>
    ''' Gives the value for a command parameter: blank or whitespace-only text becomes DBNull.Value,
    ''' anything else is passed trimmed.
    ''' </summary>
    Private Function ValorParam(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            Return DBNull.Value
        End If
        Return strValor.Trim
    End Function
    Private Sub Exhibe_mensaje()
        ' Case 1 stores the Yes/No answer in Respuesta for the caller; other values of intMensaje
        ' show nothing.
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)

            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub

    ''' <summary>
    ''' Runs the SQL text held in strIncFolio and stores its scalar result in intFolio.
    ''' </summary>
    Private Sub Genera_folio()
        Try
            cnnBDOpefolio.ConnectionString = modstrcnnBDOpe
            cnnBDOpefolio.Open()

            cmdFolio = New SqlClient.SqlCommand(strIncFolio, cnnBDOpefolio)
            intFolio = cmdFolio.ExecuteScalar()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdFolio.Dispose()
            cnnBDOpefolio.Close()
            cnnBDOpefolio.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads folio record "0001" from OpeFol, takes the next folio number and pads it to six digits
    ''' in strFolio.
    ''' </summary>
    Private Sub Leer_OrdenDeCompra()

        strClave = "0001"
        Try

            bolExisteRegistro = False

            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            ' This query builds its literal with PreparaStr instead of a parameter.
            strPrm = "SELECT * FROM OpeFol WHERE OpeFol_Cve = " & PreparaStr(strClave)
            cmdOpe = New SqlClient.SqlCommand(strPrm, cnnBDOpe)
            dapOpe.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDOpe)
            darOpe = cmdOpe.ExecuteReader

            If darOpe.HasRows = True Then
                If darOpe.Read = True Then

                    Try
                        intFolio = darOpe.GetInt32(9)
                    Catch ex As Exception
                        intFolio = 0
                    End Try
                    ' The stored folio is incremented here only in memory, e.g. 41 becomes 42, and
                    ' padding gives "000042".
                    intFolio = intFolio + 1
                    strFolio = intFolio.ToString

                    strFolio = StrDup(6 - Len(strFolio), "0") & strFolio

                    Try
                        strSfa = darDoc.GetString(12)
                        If strSfa = "0" Then
                            chkFac.Checked = False
                        Else
                            chkFac.Checked = True
                        End If
                    Catch ex As Exception
                        strSfa = ""
                    End Try
                    bolExisteRegistro = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdOpe.Dispose()
            dapOpe.Dispose()
            If darOpe IsNot Nothing Then darOpe.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub


End Class
End Namespace
