' Supports a purchase order or requisition form: it reads supplier, city and folio rows from SQL
' Server into labels and module variables, totals the item grid, and resets, enables and
' permission-gates the form's controls. Each reader sets its connection string, opens the
' connection, runs a SELECT built with PreparaStr, reads the first row by column position, and
' closes everything in Finally. Leer_Prv calls Leer_Ciudad, and Leer_Zona when a flag is set,
' while its own reader is still open, so each routine uses its own connection object.
' Calcula_total must run before Calcula_TotalExt, which reads decTotTot. Carga_controles must fill
' ctrlMenu before Autoriza_Opciones indexes it.
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Math
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Management
Namespace SelraRix
Partial Public Class frmOrd_OrdenesDeCompra
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Looks up the supplier keyed in txtPrv and reads columns by position, so the column order of
    ''' OpePrv matters. Each column read has its own Try: GetString throws on a NULL or non-string
    ''' value, and the field is left empty instead of the whole read stopping. strNomPrv first takes
    ''' the column 2 name and is replaced by column 17 when that column reads. bolExistePrv becomes
    ''' True only after a row is read.
    ''' </summary>
    Private Sub Leer_Prv()
        Try
            strNomPrv = ""
            strRfc = ""
            bolExistePrv = False
            ' Set on every call because the Finally block disposes the connection at the end of
            ' the previous call.
            cnnBDOpePrv.ConnectionString = modstrcnnBDOpe
            cnnBDOpePrv.Open()
            ' A blank key becomes the unquoted word NULL. Under SQL Server's default ANSI_NULLS
            ' setting, "= NULL" matches nothing, so bolExistePrv stays False.
            strProveedores = "SELECT * FROM OpePrv WHERE OpePrv_Cve = " & PreparaStr(txtPrv.Text.ToString)
            cmdProveedores = New SqlCommand(strProveedores, cnnBDOpePrv)
            dapProveedores.SelectCommand = New SqlCommand(strProveedores, cnnBDOpePrv)
            darProveedores = cmdProveedores.ExecuteReader()
            If darProveedores.HasRows Then
                If darProveedores.Read Then
                    Try
                        strRfc = darProveedores.GetString(1).Trim
                    Catch ex As Exception
                        strRfc = ""
                    End Try
                    Try
                        lblPrv.Text = darProveedores.GetString(2).Trim()
                    Catch ex As Exception
                        lblPrv.Text = ""
                    End Try
                    strNomPrv = lblPrv.Text
                    Try
                        lblDom.Text = darProveedores.GetString(3).Trim()
                    Catch ex As Exception
                        lblDom.Text = ""
                    End Try
                    Try
                        strCiu = darProveedores.GetString(5).Trim()
                    Catch ex As Exception
                        strCiu = ""
                    End Try
                    ' Leer_Ciudad looks up strCiu, so it must run after column 5 is read. It uses
                    ' cnnBDOpe, so the supplier reader stays open on its own connection. A city
                    ' that is not found leaves lblCiu empty.
                    lblCiu.Text = ""
                    Leer_Ciudad()
                    modCiu = lblCiu.Text.Trim
                    Try
                        strTel = darProveedores.GetString(7).Trim()
                    Catch ex As Exception
                        strTel = ""
                    End Try
                    Try
                        strEmail1 = darProveedores.GetString(9).Trim()
                    Catch ex As Exception
                        strEmail1 = ""
                    End Try
                    Try
                        strCtaPrv = darProveedores.GetString(16).Trim()
                    Catch ex As Exception
                        strCtaPrv = ""
                    End Try
                    Try
                        strNomPrv = darProveedores.GetString(17).Trim()
                    Catch ex As Exception
                        strCiu = ""
                    End Try
                    Try
                        strCtaPrv2 = darProveedores.GetString(18).Trim()
                    Catch ex As Exception
                        strCtaPrv2 = ""
                    End Try
                    Try
                        strNomPrv2 = darProveedores.GetString(19).Trim()
                    Catch ex As Exception
                        strNomPrv2 = ""
                    End Try
                    Try
                        strZona = darProveedores.GetString(20).Trim()
                    Catch ex As Exception
                        strZona = ""
                    End Try
                    Try
                        strEmail2 = darProveedores.GetString(28).Trim()
                    Catch ex As Exception
                        strEmail2 = ""
                    End Try
                    ' Position 45 of modVecCom is a one-character switch (Mid is 1-based); only
                    ' "1" triggers the zone lookup.
                    If Mid(modVecCom, 45, 1) = "1" Then
                        Leer_Zona()
                    End If
                    bolExistePrv = True
                End If
            End If
        Catch ex As Exception
            ' If opening or querying fails, the message is shown and the fields cleared at the
            ' start stay empty.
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
    ''' Reads the supplier row with the fixed key "90000" and keeps its column 2 as strCveCliLoc. It
    ''' shares cnnBDOpePrv, the supplier command objects and bolExistePrv with Leer_Prv, so calling
    ''' it overwrites Leer_Prv's found flag.
    ''' </summary>
    Private Sub Leer_strCveCliLoc()
        Try
            strCveCliLoc = ""
            bolExistePrv = False
            cnnBDOpePrv.ConnectionString = modstrcnnBDOpe
            cnnBDOpePrv.Open()
            strProveedores = "SELECT * FROM OpePrv WHERE OpePrv_Cve = " & PreparaStr("90000")
            cmdProveedores = New SqlCommand(strProveedores, cnnBDOpePrv)
            dapProveedores.SelectCommand = New SqlCommand(strProveedores, cnnBDOpePrv)
            darProveedores = cmdProveedores.ExecuteReader()
            If darProveedores.HasRows Then
                If darProveedores.Read Then
                    Try
                        strCveCliLoc = darProveedores.GetString(2).Trim()
                    Catch ex As Exception
                        strCveCliLoc = ""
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
    ''' Input is strCiu and output is lblCiu.Text from column 1. It never clears lblCiu itself, so
    ''' callers clear it first. A blank strCiu becomes NULL and finds no row, leaving bolExisteCiu
    ''' False.
    ''' </summary>
    Private Sub Leer_Ciudad()
        Try
            bolExisteCiu = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strCiudades = "SELECT * FROM OpeCiu WHERE OpeCiu_Cve = " & PreparaStr(strCiu)
            cmdCiudades = New SqlCommand(strCiudades, cnnBDOpe)
            dapCiudades.SelectCommand = New SqlCommand(strCiudades, cnnBDOpe)
            darCiudades = cmdCiudades.ExecuteReader()
            If darCiudades.HasRows Then
                If darCiudades.Read Then
                    Try
                        lblCiu.Text = darCiudades.GetString(1).Trim()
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
    ''' Sums quantity × unit price (aCan × aUni) over every row of davCdx into decTotSub. IVA is
    ''' added per line: with chkIva unchecked it uses the single rate decPiv. With chkIva checked,
    ''' Leer_Costo_PorIva sets decPorIva for the item in strClaveIns. Example: 3 × 12.50 = 37.50,
    ''' and at decPiv 16 that line adds 6.00 of IVA.
    ''' </summary>
    Private Sub Calcula_total()
        ' The count goes through a string and back into intReg by implicit conversion.
        intReg = davCdx.Count.ToString
        If intReg > 0 Then grdCdx.CurrentRowIndex = 0 ' en Mono, con la lista vacía, lanza IndexOutOfRange
        decTotSub = 0
        decTotIva = 0
        ' The loop counter is 1-based and rows are read at intI - 1. The grid cursor follows the
        ' loop and is set back to the last row once the loop ends.
        For intI = 1 To intReg Step 1
            strClaveIns = CType(davCdx.Item(intI - 1).Item("aIns"), String)
            decTem = CType(davCdx.Item(intI - 1).Item("aCan"), Decimal) * CType(davCdx.Item(intI - 1).Item("aUni"), Decimal)
            decTotSub += decTem
            If chkIva.Checked = False Then
                decTotIva += ((decTem * decPiv) / 100)
            Else
                Leer_Costo_PorIva()
                decTotIva += ((decTem * decPorIva) / 100)
            End If
            grdCdx.CurrentRowIndex = intI
        Next
        lblReg.Text = davCdx.Count.ToString
        ' With no rows, the subtotal, IVA and total labels are left untouched and decTotTot keeps
        ' its previous value.
        If davCdx.Count > 0 Then
            lblSub.Text = Format((decTotSub), "#,##0.00").ToString             'total de subtotal
            txtIva.Text = Format((decTotIva), "#,##0.00").ToString              'total de iva
            decTotTot = decTotSub + decTotIva               'total de total
            ' Only the grand total is rounded in value; the subtotal and IVA are rounded only for
            ' display by the format string.
            decTotTot = Math.Round(decTotTot, 2)
            lblTot.Text = Format((decTotTot), "#,##0.00").ToString          'total de verdadero
            grdCdx.CurrentRowIndex = intReg - 1
        End If
    End Sub
    ''' <summary>
    ''' Turns decTotTot, which Calcula_total must have set, into words through claImpTxt. The
    ''' currency code is "P" when radP is checked and "D" otherwise, and a matching suffix is
    ''' appended to the returned text.
    ''' </summary>
    Private Sub Calcula_TotalExt()
        claImpTxt.Clase_DblImporte = decTotTot
        claImpTxt.Clase_StrImporte = ""
        If radP.Checked = True Then
            claImpTxt.Clase_StrMoneda = "P"
        Else
            claImpTxt.Clase_StrMoneda = "D"
        End If
        claImpTxt.Clase_ConvierteImporteAtexto()
        modImptxt = claImpTxt.Clase_StrImporte
        If radP.Checked = True Then
            modImptxt = modImptxt & " M.N.)"
        Else
            modImptxt = modImptxt & " DLLS)"
        End If
        lblImporteTexto.Text = modImptxt
    End Sub
    ''' <summary>
    ''' Same reset as Inicializar_Insumo, plus focus on txtTipIns. The later assignment disables
    ''' txtUni right after Autoriza_Unitario sets it, so the unit price stays locked until another
    ''' routine enables it.
    ''' </summary>
    Private Sub Limpiar_Insumo()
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
        lblIns.Enabled = False
        txtCan.Enabled = False
        txtUni.Enabled = False
        btnLimpiar.Visible = False
        txtTipIns.Focus()
    End Sub
    ''' <summary>
    ''' Clears the item entry fields without moving focus. Only type and item code stay editable;
    ''' quantity and price are disabled again.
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
        lblIns.Enabled = False
        txtCan.Enabled = False
        txtUni.Enabled = False
        btnLimpiar.Visible = False
    End Sub
    ''' <summary>
    ''' The save button, both print buttons and the IVA box are always switched together.
    ''' </summary>
    Private Sub ActivarInactivar_Grabar(ByVal bolValor As Boolean)
        GuardarToolStripButton.Enabled = bolValor
        ImprimirToolStripButton.Enabled = bolValor
        Imprimir2ToolStripButton.Enabled = bolValor
        txtIva.Enabled = bolValor
    End Sub
    ''' <summary>
    ''' The unit price is locked only when position 8 of modVecCom is "0". Any other value enables
    ''' it, including an empty result from a string shorter than 8.
    ''' </summary>
    Private Sub Autoriza_Unitario()
        If Mid(modVecCom, 8, 1) = "0" Then
            txtUni.Enabled = False
        Else
            txtUni.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' First limits the picker to the whole of year modAno, then narrows it to the operating month.
    ''' In the current year and month the range runs from the 1st to today and the value is today.
    ''' Otherwise it runs from the 1st to day modDia and shows the 1st; for example, month 3 with
    ''' modDia 31 gives March 1–31. MinDate is narrowed before MaxDate so each assignment stays
    ''' inside the year range just set. modDia must be a valid day of that month, or the Date
    ''' constructor throws.
    ''' </summary>
    Private Sub Rango_Fecha()
        dtpFec.MinDate = New Date(modAno, 1, 1)
        dtpFec.MaxDate = New Date(CInt(modAno), 12, 31)
        If Val(modAno) = Val(Today.Year.ToString) Then
            If Val(Today.Month.ToString) = Val(modMesOpe) Then
                dtpFec.MinDate = New Date(modAno, modMesOpe, 1)
                dtpFec.MaxDate = Today.Date
                dtpFec.Value = Today
            Else
                dtpFec.MinDate = New Date(modAno, modMesOpe, 1)
                dtpFec.MaxDate = New Date(modAno, modMesOpe, modDia)
                dtpFec.Text = New Date(modAno, modMesOpe, 1).ToShortDateString
            End If
        Else
            dtpFec.MinDate = New Date(modAno, modMesOpe, 1)
            dtpFec.MaxDate = New Date(modAno, modMesOpe, modDia)
            dtpFec.Text = New Date(modAno, modMesOpe, 1).ToShortDateString
        End If
    End Sub
    ''' <summary>
    ''' Returns the form to its idle state. Saving and printing stay enabled only if the grid still
    ''' holds rows.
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
        ' The flag is inverted: "1" at position 96 leaves chkFac unchecked, and any other value
        ' checks it.
        If Mid(modVecCom, 96, 1) = "1" Then
            chkFac.Checked = False
        Else
            chkFac.Checked = True
        End If
        txtTabIva.Text = ""
        txtAlm.Text = modAlmCom
        lblExi.Text = ""
        lblIva.Text = ""
        ' The exchange rate is shown with four decimals; for example, 17.5 becomes "17.5000".
        txtTca.Text = Format(modTca, "##0.0000")
        Rango_Fecha()
    End Sub
    ''' <summary>
    ''' mSuperv values other than 0 or 1 leave chkFac's enabled state unchanged. mStaReq 0 shows
    ''' purchase-order captions and 1 shows requisition captions; the tooltip is set only in the
    ''' requisition case and is not removed in case 0.
    ''' </summary>
    Private Sub Inicializar_camposTxt()
        Select Case mSuperv
            Case 0
                chkFac.Enabled = False
            Case 1
                chkFac.Enabled = True
        End Select
        Select Case mStaReq
            Case 0
                picOrdCom.Visible = True
                picReq.Visible = False
                Label2.Text = "Orden de compra"
                Label4.Text = "Proveedor"
            Case 1
                picOrdCom.Visible = False
                picReq.Visible = True
                Label2.Text = "Requisición"
                Label4.Text = "Depto"
                ToolTip1.SetToolTip(txtPrv, "Clic derecho para consultar departamentos.   99000 - 99999 Requisición.")
        End Select
        If Mid(modVecCom, 96, 1) = "1" Then
            chkFac.Checked = False
        Else
            chkFac.Checked = True
        End If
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
        ' The identity box is restored to strCveIdeCliOri rather than cleared.
        txtIdeCli.Text = strCveIdeCliOri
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
        ' Only recolors the currency captions; it does not change radP.
        If radP.Checked = True Then
            Exhibe_Pesos()
        Else
            Exhibe_Dolares()
        End If
        ErrorProv.SetError(txtFac, "")
        ErrorProv.SetError(txtPrv, "")
        ErrorProv.SetError(txtIva, "")
        ErrorProv.SetError(txtTca, "")
        ' Marks the next save as a new record.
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
        txtTipIns.Enabled = bolValor
        txtIns.Enabled = bolValor
        txtFac.Enabled = bolValor
        txtPrv.Enabled = bolValor
        dtpFec.Enabled = bolValor
    End Sub
    ''' <summary>
    ''' Whatever bolValor is, quantity, unit price, IVA and the item label are always disabled here;
    ''' other routines enable them.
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
    ''' Validation code picks messages by index 0–7, so the order must stay fixed.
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
        grdCdx.CaptionText = "Insumos"
        grdCdx.CaptionBackColor = Color.Green
    End Sub
    Private Sub Exhibe_Pesos()
        lblMon.Text = "Pesos"
        lblMon.ForeColor = Color.Blue
        lblImporteTexto.ForeColor = Color.Blue
        grdCdx.CaptionText = "Insumos"
        grdCdx.CaptionBackColor = Color.Blue
    End Sub
    ''' <summary>
    ''' Blank or all-space input returns the bare word NULL, unquoted. Otherwise single quotes are
    ''' doubled, then the value is trimmed and wrapped in quotes; for example, " ab'c " becomes
    ''' 'ab''c'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
            Exit Function
        End If
        strValor = Replace(strValor, "'", "''")
        PreparaStr = "'" & strValor.Trim & "'"
    End Function
    ''' <summary>
    ''' intMensaje 1 asks yes/no and stores the answer in Respuesta. 2 only informs. Any other value
    ''' shows nothing and leaves Respuesta as it was.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub
    ''' <summary>
    ''' Runs the statement in strIncFolio and stores its single result in intFolio through implicit
    ''' conversion from Object. On failure intFolio keeps its previous value.
    ''' </summary>
    Private Sub Genera_folio()
        Try
            cnnBDOpefolio.ConnectionString = modstrcnnBDOpe
            cnnBDOpefolio.Open()
            cmdFolio = New SqlCommand(strIncFolio, cnnBDOpefolio)
            intFolio = cmdFolio.ExecuteScalar
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdFolio.Dispose()
            cnnBDOpefolio.Close()
            cnnBDOpefolio.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Proposes the next purchase-order number from folio row "0001" without writing it back.
    ''' Column 9 holds the last number used; a NULL or unreadable value starts from 0. Example: 41
    ''' becomes 42 and is left-padded to six digits as "000042". If there is no row, strFolio is
    ''' unchanged and bolExisteRegistro stays False.
    ''' </summary>
    Private Sub Leer_OrdenDeCompra()
        strClave = "0001"
        Try
            bolExisteRegistro = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strPrm = "SELECT * FROM OpeFol WHERE OpeFol_Cve = " + PreparaStr(strClave)
            cmdOpe = New SqlCommand(strPrm, cnnBDOpe)
            dapOpe.SelectCommand = New SqlCommand(strPrm, cnnBDOpe)
            darOpe = cmdOpe.ExecuteReader()
            If darOpe.HasRows Then
                If darOpe.Read Then
                    Try
                        intFolio = darOpe.GetInt32(9) 'Orden de compra
                    Catch ex As Exception
                        intFolio = 0
                    End Try
                    intFolio += 1
                    strFolio = intFolio.ToString
                    strFolio = StrDup(6 - Len(strFolio), "0") + strFolio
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
    ''' <summary>
    ''' Slots 1–6 must line up with the cases in Autoriza_Opciones; slot 0 is not filled here.
    ''' </summary>
    Private Sub Carga_controles()
        ctrlMenu(1) = mnuAltIva
        ctrlMenu(2) = mnuAltAlm  'Almacén
        ctrlMenu(3) = mnuAltPrv  'Proveedor
        ctrlMenu(4) = mnuAltIns  'Insumo
        ctrlMenu(5) = mnuModOrdCom
        ctrlMenu(6) = mnuBorrar
    End Sub
    ''' <summary>
    ''' For each slot, sets the position in modOpciones to check and calls Autoriza_opcion, which
    ''' reads both intAut and intJ. For example, slot 3 (supplier menu) checks position 6. If
    ''' intMaxOpc is above 6, the extra slots match no case and nothing happens.
    ''' </summary>
    Private Sub Autoriza_Opciones()
        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1 'Iva
                    intAut = 9
                    Autoriza_Opcion()
                Case 2 'Almacén
                    intAut = 7
                    Autoriza_Opcion()
                Case 3 'Proveedor
                    intAut = 6
                    Autoriza_Opcion()
                Case 4 ' Insumo
                    intAut = 5
                    Autoriza_Opcion()
                Case 5 ' Modificar orden de compra
                    intAut = 29
                    Autoriza_Opcion()
                Case 6 ' Borrar orden de compra
                    intAut = 30
                    Autoriza_Opcion()
            End Select
        Next intJ
    End Sub
    ''' <summary>
    ''' Position 57 of modOpciones controls the parameters button.
    ''' </summary>
    Private Sub Autoriza_botones()
        'Botones Forma
        If Mid(modOpciones, 57, 1) = "1" Then 'Permiso a la opcion
            ParametrosToolStripButton.Enabled = True
        Else
            ParametrosToolStripButton.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Only "1" enables the menu item. Any other character, or a string too short to reach position
    ''' intAut, disables it.
    ''' </summary>
    Private Sub Autoriza_opcion()
        If Mid(modOpciones, intAut, 1) = "1" Then 'Permiso a la opcion
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub
End Class
End Namespace
