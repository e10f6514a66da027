' Helpers for an order-entry form cover several jobs: resetting fields and enabling controls,
' limiting the date picker to the operating month, reading and advancing a folio number, working
' out stock on hand for one item, loading a whole group of items into the grid, and posting
' accounting rows. The methods share form-level fields rather than passing arguments: strClave,
' strAlmacen, strFiltro, datMov, decEnt, decSal, intJ and intAut each carry a value from one
' helper to the next. Exhibe_Existencia must run Leer_Mov before the filters are computed, because
' the sums are taken in memory over datMov. Each database helper follows the same pattern: it sets
' the connection string, opens the connection, reads, and then closes and disposes everything in
' Finally.
Imports System.Data.SqlClient

Namespace SelraRix
Partial Public Class frmOrd_AltaConcursoIns
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Limits dtpFec to the operating year modAno and month modMesOpe. The upper bound is today
    ''' when that month is the current one, and day modDia otherwise.
    ''' </summary>
    Private Sub Rango_Fecha()

        ' Widening to the whole year first keeps a narrower range left from an earlier call from
        ' rejecting the new month bounds, since MinDate may never exceed MaxDate.
        dtpFec.MinDate = New Date(modAno, 1, 1)
        dtpFec.MaxDate = New Date(modAno, 12, 31)
        If Val(modAno) = Val(Today.Year.ToString) Then
            ' In the current month the upper bound becomes today, so no future date can be picked.
            If Val(Today.Month.ToString) = Val(modMesOpe) Then
                dtpFec.MinDate = New Date(modAno, modMesOpe, 1)
                dtpFec.MaxDate = Today.Date
                dtpFec.Value = Today
            Else
                dtpFec.MinDate = New Date(modAno, modMesOpe, 1)
                dtpFec.MaxDate = New Date(modAno, modMesOpe, modDia)
                ' The day number comes from today, capped at the MaxDate day. Value must lie between
                ' MinDate and MaxDate, or the assignment raises an exception.
                dtpFec.Value = New Date(modAno, modMesOpe, Math.Min(Today.Day, dtpFec.MaxDate.Day))
            End If
        Else
            ' For a year other than the current one the rule is the same as for a past month. For
            ' example, with modMesOpe 3 and modDia 31, a today of day 15 gives day 15 of month 3.
            dtpFec.MinDate = New Date(modAno, modMesOpe, 1)
            dtpFec.MaxDate = New Date(modAno, modMesOpe, modDia)
            dtpFec.Value = New Date(modAno, modMesOpe, Math.Min(Today.Day, dtpFec.MaxDate.Day))
        End If

    End Sub

    ''' <summary>
    ''' Puts the form back to its idle state: header and item controls are disabled, the exchange
    ''' rate is shown from modTca with four decimals, and the date range is reapplied.
    ''' </summary>
    Private Sub Inicializar_Campos()

        Inicializar_camposTxt()
        ActivarInactivar_controles(False)
        ActivarInactivar_Insumo(False)
        ActivarInactivar_BotonesInsumo(False)

        ' Save stays available whenever the grid view davCdx already holds rows, so captured lines
        ' are not lost by a reset.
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

    ''' <summary>
    ''' Clears the header labels and the pending account fields (the account and name strings,
    ''' strRef, strCon, decDeb, decHab). It then repaints the currency colors from the radio buttons
    ''' and removes any error marks. bolNuevoCdx is set to True afterwards.
    ''' </summary>
    Private Sub Inicializar_camposTxt()

        txtFac.Text = ""
        lblPorIva.Text = ""
        lblSub.Text = ""
        txtIva.Text = ""
        lblTot.Text = ""
        lblReg.Text = ""
        lblImporteTexto.Text = ""

        ' inicializa campos en la forma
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

        ' Any state of the radio buttons other than radP checked is treated as dollars.
        If radP.Checked = True Then
            Exhibe_Pesos()
        Else
            Exhibe_Dolares()
        End If

        ErrorProv.SetError(txtFac, "")
        ErrorProv.SetError(txtIva, "")
        ErrorProv.SetError(txtTca, "")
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
        chkIva.Enabled = bolValor
        fraMon.Enabled = bolValor
        txtFac.Enabled = bolValor
        dtpFec.Enabled = bolValor

    End Sub

    ''' <summary>
    ''' Only txtTipIns and txtIns follow bolValor. The description, quantity, unit and IVA boxes are
    ''' disabled here whatever value is passed.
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
    ''' Each index holds one fixed message, so reordering these lines changes which text a given
    ''' index of MsgErr shows.
    ''' </summary>
    Private Sub Msg_Error()

        MsgErr(0) = "Este campo requiere información"     ' obligatorio a teclear
        MsgErr(1) = "No se permite la comilla"            ' invalida comilla sencilla
        MsgErr(2) = "Sólo números"                        ' invalida numérico
        MsgErr(3) = "Sólo letras"                         ' invalida alfabético
        MsgErr(4) = "Seleccione una fecha"                ' invalida fecha
        MsgErr(5) = "Opción inválida"                     ' opción inválida
        MsgErr(6) = "No existe la clave de ciudad"        ' clave de ciudad deben existir
        MsgErr(7) = "No existe la tabla de iva"           ' tabla de iva deben existir

    End Sub

    ''' <summary>
    ''' Green marks dollars on the currency label, the amount-in-words label and the grid caption.
    ''' Exhibe_Pesos uses blue for the same three controls.
    ''' </summary>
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

    ' para preparar los campos de tipo string
    Private Function PreparaStr(ByVal strValor As String) As String

        ' Blank or whitespace-only input yields the unquoted SQL word NULL. Otherwise single
        ' quotes are doubled before trimming and wrapping, so ab'c becomes 'ab''c'.
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function


    Private Sub Exhibe_mensaje()

        ' A value of 1 asks yes or no and stores the answer in Respuesta, while 2 only informs.
        ' Any other value shows nothing and leaves Respuesta unchanged.
        Select Case intMensaje
            Case 1 'mensaje de borrado
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select

    End Sub

    Private Sub Genera_folio()

        Try
            ' The connection string is assigned on every call because Finally disposes this shared
            ' connection object, and it is reopened later.
            cnnBDOpefolio.ConnectionString = modstrcnnBDOpe
            cnnBDOpefolio.Open()
            cmdFolio = New SqlCommand(strIncFolio, cnnBDOpefolio)
            ' On failure the error is shown and intFolio is 0, so Grabar_Doc saves nothing.
            intFolio = cmdFolio.ExecuteScalar
            Exit Try
        Catch excErr As Exception
            MessageBox.Show(excErr.Message.ToString)
            intFolio = 0
        Finally
            If cmdFolio IsNot Nothing Then cmdFolio.Dispose()
            cnnBDOpefolio.Close()
            cnnBDOpefolio.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Sends every row of tblCdx2 in dasCdx2 to the CntCdx table through dapCdx2.Update. The
    ''' adapter runs the insert command once for each row whose state is Added.
    ''' </summary>
    Private Sub Grabar_CdxCnt()

        Try
            'abre conexión hacia la BD de contabilidad
            cnnBDCntCdx.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdx.Open()

            Dim strFec As String
            Dim cmdAgr As SqlCommand

            strFec = Format(Today, "yyyyMMdd").ToString

            cmdAgr = New SqlCommand("Insert CntCdx (CntCdx_Clave,CntCdx_Cta,CntCdx_Nom,CntCdx_Des,CntCdx_Ref,CntCdx_Deb,CntCdx_Hab)" & _
                                    " values (@aClave,@aCta,@aNom,@aDes,@aRef,@aDeb,@aHab)")

            ' Every inserted row gets the same key, strClavePol, and an empty string is used when
            ' strClavePol is Nothing.
            cmdAgr.Parameters.AddWithValue("@aClave", If(strClavePol, ""))
            ' The last argument names the tblCdx2 column whose value fills this parameter for each
            ' row. The aNom, aDes, aRef, aDeb and aHab parameters are filled the same way.
            cmdAgr.Parameters.Add("@aCta", SqlDbType.Char, 19, "aCta")
            cmdAgr.Parameters.Add("@aNom", SqlDbType.Char, 100, "aNom")
            cmdAgr.Parameters.Add("@aDes", SqlDbType.Char, 150, "aDes")
            cmdAgr.Parameters.Add("@aRef", SqlDbType.Char, 8, "aRef")
            cmdAgr.Parameters.Add("@aDeb", SqlDbType.Decimal, 9, "aDeb")
            cmdAgr.Parameters.Add("@aHab", SqlDbType.Decimal, 9, "aHab")

            cmdAgr.Connection = cnnBDCntCdx
            dapCdx2.InsertCommand = cmdAgr
            dapCdx2.Update(dasCdx2, "tblCdx2")

            Exit Try

        Catch excErr As Exception
            MessageBox.Show(excErr.Message.ToString)
        Finally
            dapCdx2.Dispose()
            cnnBDCntCdx.Close()
            cnnBDCntCdx.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Reads folio record "0001" from OpeFol and prepares the next number in intFolio and strFolio.
    ''' It writes nothing back. bolExisteRegistro becomes True only when the row is found and read.
    ''' </summary>
    Private Sub Leer_FolioConcurso()

        strClave = "0001"

        Try

            bolExisteRegistro = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strPrm = "SELECT * FROM OpeFol WHERE OpeFol_Cve = " & PreparaStr(strClave)
            cmdOpe = New SqlCommand(strPrm, cnnBDOpe)

            dapOpe.SelectCommand = New SqlCommand(strPrm, cnnBDOpe)

            darOpe = cmdOpe.ExecuteReader
            If darOpe.HasRows Then
                If darOpe.Read Then
                    Try
                        ' Column 15 holds the last folio used. If reading it fails, intFolio restarts
                        ' from zero and strFolio is rebuilt from that below.
                        intFolio = darOpe.GetInt32(15)
                    Catch excErr As Exception
                        intFolio = 0
                    End Try
                    intFolio = intFolio + 1
                    strFolio = intFolio.ToString
                    ' Left-pads to six digits, so a stored 41 gives intFolio 42 and strFolio
                    ' "000042".
                    strFolio = StrDup(6 - Len(strFolio), "0") & strFolio
                    bolExisteRegistro = True
                End If
            End If

            Exit Try

        Catch excErr As Exception
            MessageBox.Show(excErr.Message.ToString, "Status",
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cmdOpe IsNot Nothing Then cmdOpe.Dispose()
            dapOpe.Dispose()
            If darOpe IsNot Nothing Then darOpe.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

    Private Sub Carga_controles()

        ctrlMenu(1) = mnuAltIns
        ctrlMenu(2) = mnuAltIva

    End Sub

    ''' <summary>
    ''' Loops over intMaxOpc menu slots. Slot 1 (mnuAltIns) is governed by position 5 of modOpciones
    ''' and slot 2 (mnuAltIva) by position 9. Other slot numbers are left untouched.
    ''' </summary>
    Private Sub Autoriza_Opciones()

        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1
                    intAut = 5
                    Autoriza_opcion()
                Case 2
                    intAut = 9
                    Autoriza_opcion()
            End Select
        Next

    End Sub

    ''' <summary>
    ''' Reads the shared intJ and intAut fields, so these must be set before the call. Only the
    ''' character "1" enables the menu. Any other character, or a position past the end of
    ''' modOpciones (where Mid returns ""), disables it.
    ''' </summary>
    Private Sub Autoriza_opcion()

        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Stock on hand equals initial physical inventory plus entries minus exits. For example, 10 +
    ''' 5 - 3 shows 12.0000 in lblExi.
    ''' </summary>
    Private Sub Exhibe_Existencia()

        strMov = "SELECT * FROM vwMov " & _
                 " ORDER BY aFec, aNum, aFac"
        Leer_Mov()

        ' strClave is shared with Leer_FolioConcurso, which sets it to "0001". It must be switched
        ' to the item key here, before the inventory and movement filters are built.
        strClave = strClaveIns

        Calcular_InvFisicoInicial()
        Calcular_EntradasSalidas()

        decIni = decCanInvFisicoInicial
        decExi = decIni + decEnt - decSal

        lblExi.Text = Format(decExi, "##0.0000")

    End Sub

    ' para leer la BD
    Private Sub Leer_Mov()

        Try
            cnnBDOpeMov.ConnectionString = modstrcnnBDOpe
            cnnBDOpeMov.Open()

            dapMov.SelectCommand = New SqlCommand(strMov, cnnBDOpeMov)
            dasMov = New DataSet
            dapMov.Fill(dasMov, "tblMov")
            datMov = dasMov.Tables("tblMov")
            If dasMov IsNot Nothing Then
                davMov = New DataView
                davMov = dasMov.Tables("tblMov").DefaultView
            End If

            Exit Try

        Catch excErr As Exception
            MessageBox.Show(excErr.Message.ToString, "Error",
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapMov.Dispose()
            dasMov.Dispose()
            cnnBDOpeMov.Close()
            cnnBDOpeMov.Dispose()
        End Try

    End Sub

    ' para leer inventario físico inicial
    Private Sub Calcular_InvFisicoInicial()

        Try
            cnnBDOpeIni.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIni.Open()

            ' The lookup key is the warehouse code followed directly by the item key, with no
            ' separator.
            strIni = "SELECT * FROM vwIfi2 WHERE aCve = " & PreparaStr(strAlmacen & strClave)
            dapIni.SelectCommand = New SqlCommand(strIni, cnnBDOpeIni)

            dasIni = New DataSet
            dapIni.Fill(dasIni, "tblIni")
            datIni = dasIni.Tables("tblIni")

            If dasIni IsNot Nothing Then
                davIni = New DataView
                davIni = dasIni.Tables("tblIni").DefaultView
            End If

        Catch excErr As Exception
            MessageBox.Show(excErr.Message.ToString, "Error",
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIni.Dispose()
            dasIni.Dispose()
            cnnBDOpeIni.Close()
            cnnBDOpeIni.Dispose()
        End Try

        ' Rows(0) throws when no inventory row exists, and a null Ini fails the conversion. Either
        ' case leaves the initial quantity at 0.
        Try
            dr2 = dasIni.Tables("tblIni").Rows(0)
            decCanInvFisicoInicial = dr2("Ini")
        Catch excErr As Exception
            decCanInvFisicoInicial = 0
        End Try

    End Sub

    Private Sub Calcular_EntradasSalidas()

        ' ENTRADAS
        Filtro_Entrada()
        Try
            ' Compute returns DBNull when no row matches the filter. Assigning that to a decimal
            ' throws, so the Catch turns "no movements" into 0.
            decEnt = datMov.Compute("SUM(aCan)", strFiltro)
        Catch excErr As Exception
            decEnt = 0
        End Try

        'SALIDAS
        Filtro_Salida()
        Try
            decSal = datMov.Compute("SUM(aCan)", strFiltro)
        Catch excErr As Exception
            decSal = 0
        End Try

    End Sub

    Private Sub Filtro_Entrada()

        ' filtro de entradas
        strFilTip = "(aTip = " & PreparaStr("C") & " OR aTip = " & PreparaStr("E") & " OR aTip = " & PreparaStr("N") & _
                 " OR aTip = " & PreparaStr("R") & " OR aTip = " & PreparaStr("I") & " OR aTip = " & PreparaStr("G") & ")"
        strFilAlm = "(aAlo = " & PreparaStr(strAlmacen) & ")"
        strFilIns = "(aIns = " & PreparaStr(strClave) & ")"
        ' prepara el string de filtro
        Prepara_Filtro()

    End Sub

    Private Sub Filtro_Salida()

        ' filtro de salidas
        strFilTip = "(aTip = " & PreparaStr("F") & " OR aTip = " & PreparaStr("S") & " OR aTip = " & PreparaStr("D") & _
                " OR aTip = " & PreparaStr("T") & " OR aTip = " & PreparaStr("V") & " OR aTip = " & PreparaStr("M") & _
                " OR aTip = " & PreparaStr("K") & " OR aTip = " & PreparaStr("P") & ")"
        strFilAlm = "(aAlo = " & PreparaStr(strAlmacen) & ")"
        strFilIns = "(aIns = " & PreparaStr(strClave) & ")"
        ' prepara el string de filtro
        Prepara_Filtro()

    End Sub

    ''' <summary>
    ''' Joins the item, type and warehouse conditions with AND. For example, with warehouse 01 and
    ''' item A1 the result is (aIns = 'A1') AND (aTip = ... ) AND (aAlo = '01').
    ''' </summary>
    Private Sub Prepara_Filtro()

        strFiltro = ""
        If Not strFilIns = "" Then
            If strFiltro = "" Then
                strFiltro = strFilIns
            Else
                strFiltro = strFiltro & " AND " & strFilIns
            End If
        End If
        If Not strFilTip = "" Then
            If strFiltro = "" Then
                strFiltro = strFilTip
            Else
                strFiltro = strFiltro & " AND " & strFilTip
            End If
        End If
        ' The test is on strAlmacen, not strFilAlm. PreparaStr turns a blank warehouse into "(aAlo
        ' = NULL)", which is never empty and would match nothing.
        If Not strAlmacen = "" Then
            If strFiltro = "" Then
                strFiltro = strFilAlm
            Else
                strFiltro = strFiltro & " AND " & strFilAlm
            End If
        End If

    End Sub

    Private Sub mnuConAgr_Click(sender As System.Object, e As System.EventArgs) Handles mnuConAgr.Click

        Cursor.Current = Cursors.WaitCursor

        Dim frmConAgr As New frmOrd_ConsultarAgrupaciones
        frmConAgr.ShowDialog()

        ' An empty modClaveGpo after the dialog closes means no group was chosen, and the focus
        ' simply returns to item entry.
        If modClaveGpo = "" Then
            txtTipIns.Focus()
        Else
            Leer_Grupo()
            ' consulta la vista vwStk
            strCdx3 = "SELECT * FROM vwStk WHERE aGpo = " & PreparaStr(modClaveGpo)
            Exhibe_Cdx3()

            If davCdx3.Count > 0 Then
                For intJ = 0 To davCdx3.Count - 1
                    ' extrae la informacion contenida en el dataview
                    dr4 = dasCdx3.Tables("tblCdx3").Rows(intJ)
                    strClaveIns = dr4.Item("aIns")
                    ' decCan is set before Leer_Ins2 because that method resets it to 0 when the
                    ' item is not found.
                    decCan = dr4.Item("aCan")

                    Leer_Ins2()
                    'Leer_precisa la informacion p/ desplegar en la leyenda del insumo
                    If bolExisteIns Then
                        ' Items whose description starts with "*" are skipped and never reach the
                        ' grid.
                        If Not Mid(strDes, 1, 1) = "*" Then
                            Registra_EnGrid3()
                        End If
                    End If
                Next

                Inicializar_Insumo()

                ' After a group load the single-item buttons are hidden and only saving stays
                ' enabled.
                btnBorrar.Visible = False
                btnGrabar.Visible = False
                btnLimpiar.Visible = False
                ActivarInactivar_Grabar(True)

            End If

            txtTipIns.Focus()

        End If

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' bolExisteGpo becomes True only when OpeGpo returns a row for modClaveGpo and the row is
    ''' read.
    ''' </summary>
    Private Sub Leer_Grupo()

        Try
            bolExisteGpo = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strGpo = "SELECT * FROM OpeGpo WHERE OpeGpo_Clave = " & PreparaStr(modClaveGpo)
            cmdGpo = New SqlCommand(strGpo, cnnBDOpe)

            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDOpe)

            darGpo = cmdGpo.ExecuteReader
            If darGpo.HasRows Then
                If darGpo.Read Then
                    bolExisteGpo = True
                End If
            End If

            Exit Try
        Catch excErr As Exception
            MessageBox.Show(excErr.Message.ToString)

        Finally
            If cmdGpo IsNot Nothing Then cmdGpo.Dispose()
            dapGpo.Dispose()
            If darGpo IsNot Nothing Then darGpo.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Fills tblCdx3 in dasCdx3 and sets davCdx3 to its default view, which is the view
    ''' mnuConAgr_Click counts to decide whether to load rows.
    ''' </summary>
    Private Sub Exhibe_Cdx3()

        Try

            cnnBDOpeCdx3.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx3.Open()
            dapCdx3.SelectCommand = New SqlCommand(strCdx3, cnnBDOpeCdx3)
            dasCdx3 = New DataSet
            dapCdx3.Fill(dasCdx3, "tblCdx3")
            datCdx3 = dasCdx3.Tables("tblCdx3")
            If dasCdx3 IsNot Nothing Then
                davCdx3 = New DataView
                davCdx3 = dasCdx3.Tables("tblCdx3").DefaultView
            End If

            Exit Try

        Catch excErr As Exception
            MessageBox.Show(excErr.Message.ToString)
        Finally
            dapCdx3.Dispose()
            dasCdx3.Dispose()
            cnnBDOpeCdx3.Close()
            cnnBDOpeCdx3.Dispose()
        End Try

    End Sub

    Private Sub Leer_Ins2()

        'obtiene tipo de cambio
        Tipo_de_Cambio()

        Try
            bolExisteIns = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " & PreparaStr(strClaveIns)
            cmdIns = New SqlCommand(strIns, cnnBDOpe)

            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpe)

            darIns = cmdIns.ExecuteReader
            If darIns.HasRows Then
                If darIns.Read Then
                    Try
                        ' Columns 1, 2, 4 and 14 supply the description, unit, price and IVA type.
                        ' A failed read falls back to "", "", 0 and "1" respectively.
                        strDes = darIns.GetString(1).Trim
                    Catch excErr As Exception
                        strDes = ""
                    End Try
                    Try
                        strUni = darIns.GetString(2).Trim
                    Catch excErr As Exception
                        strUni = ""
                    End Try
                    Try
                        decUni = darIns.GetDecimal(4)
                        ' In dollar mode the price is converted, so 200 at an exchange rate of 20
                        ' gives 10. A zero rate makes the division throw, and the price becomes 0.
                        If radD.Checked = True Then
                            decUni = decUni / decTca
                        End If
                    Catch excErr As Exception
                        decUni = 0
                    End Try
                    Try
                        strTiv = darIns.GetString(14).Trim
                    Catch excErr As Exception
                        strTiv = "1"
                    End Try
                    bolExisteIns = True
                Else
                    ' When no item row is read, the description, unit and price are cleared,
                    ' decCan is reset, and bolExisteIns stays False.
                    strDes = ""
                    decCan = 0
                    strUni = ""
                    decUni = 0
                End If
            Else
                strDes = ""
                decCan = 0
                strUni = ""
                decUni = 0
            End If
            Exit Try

        Catch excErr As Exception
            MessageBox.Show(excErr.Message.ToString)
        Finally
            If cmdIns IsNot Nothing Then cmdIns.Dispose()
            dapIns.Dispose()
            If darIns IsNot Nothing Then darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub


End Class
End Namespace
