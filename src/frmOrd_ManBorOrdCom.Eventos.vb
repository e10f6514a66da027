' Runs a purchase-order browsing form: on load it sets the supervisor flag and the
' corporate-server connection string, fills the order grid, and shows the selected order's lines
' and totals. Filter changes and clicks on grdDoc rerun Procesa_grid and Exhibe_Factura. A
' supervisor's double-click toggles an order's authorization flag in OpeOco, and the grid row is
' rolled back if the UPDATE fails. Grabar_enPresupuesto takes a folio from sp_FolioPre, then
' writes one OpePre header row and one OpeMpr row per line of davCdxIns on the corporate database.
' The methods pass data through shared form fields rather than parameters: strDatos carries the
' SQL to run, strClave the selected order key, and bolErrCnx and bolDatosActualizados report
' failure back to the caller.
Imports System.Data.SqlClient
Imports System.Windows.Forms.DialogResult
Imports System.Object
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System
Namespace SelraRix
Partial Public Class frmOrd_ManBorOrdCom
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Actualiza_datos sets this False before each statement and True only once ExecuteNonQuery
    ''' returns; the double-click handler reads it to undo a status change already made in the grid.
    ''' </summary>
    Private bolDatosActualizados As Boolean

    Private Sub frmOrd_Compras_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        strSistema = modSistema
        modClaveAlm = "" : modClaveIva = "" : modClavePrv = "" : modClaveIns = ""
        lblNomMes.Text = modNomMes
        ' Its openers set no modTip (the item lookups leave 4, past the 3 items); Cargar_Forma sets 0.
        cmbTipo.SelectedIndex = 0
        Msg_Error()

        ' Establece 1) Supervisor(1)/ 0) Usuario Normal

        If Mid(modOpciones, 37, 1) = "1" Then
            mSuperv = 1
        Else
            mSuperv = 0
        End If

        ' Cargar_Forma runs with bLoad True so the change handlers it triggers skip their refresh;
        ' Procesa_grid then runs once afterwards.
        bLoad = True : Cargar_Forma() : bLoad = False
        Procesa_grid()

        Dim mResize As claseResizeForm
        Dim LogoSierra As claseLogoSierra


        ' The corporate database name joins the license and the year, so a different modAno points
        ' at a different catalog.
        modstrBDOpe = "BDOpe_" & mLicSvrCorp & "_" & modAno

        ' Pooling is off, so each Open in the corporate-server methods makes a fresh physical
        ' connection.
        strcnnBDOpeSvrCorp = "Data Source=" & mUrlSvrCorp & ";User ID=" & "sa" & ";Password=" & modPswSql & ";Initial Catalog=" & modstrBDOpe & ";POOLING=FALSE"

        ' Coloca formularios y objetos siempre en la misma posición
        mResize = New claseResizeForm()
        mResize.ResizeForm(Me, mWidht, mHeight)
        ' ResizeGrid takes no argument; each grid is handed to it through mGrd, so each assignment
        ' must come right before its call.
        mGrd = grdDoc : mResize.ResizeGrid()
        mGrd = grdCdx : mResize.ResizeGrid()

        CenterToScreen()

        LogoSierra = New claseLogoSierra()
        LogoSierra.clase_ExhibeLogo()

        ' If the logo or the icon cannot be assigned, the error is ignored and the form opens
        ' without it.
        Try
            PicLogo.Image = LogoSierra.clase_picLogo1c
        Catch ex As Exception
        End Try

        Try
            Me.Icon = LogoSierra.clase_icon
        Catch ex As Exception
        End Try

        txtNombre.Focus()
    End Sub

    Private Sub frmOrd_Compras_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
    End Sub

    ''' <summary>
    ''' Builds the header from the form's controls, gets a new folio, inserts the header, then
    ''' inserts the lines; any step that sets bolErrCnx stops the steps after it.
    ''' </summary>
    Private Sub Grabar_enPresupuesto()
        strTip = "F"
        Tipo_de_Cambio()

        If radP.Checked = True Then strMon = "0" Else strMon = "1"

        Try
            decPiv = lblIva.Text
        Catch ex As Exception
            decPiv = 0
        End Try

        Try
            decIva = txtIva.Text
        Catch ex As Exception
            decIva = 0
        End Try

        ' In dollar mode the IVA amount is scaled by the rate from Tipo_de_Cambio, for example 16
        ' × 17.5 = 280.
        If radD.Checked Then decIva = decIva * decTca

        ' An empty IVA table field falls back to the second character of modVecFac.
        If Len(txtTabIva.Text.Trim) = 0 Then txtTabIva.Text = Mid(modVecFac, 2, 1)

        Try
            intFolio = txtFac.Text
        Catch ex As Exception
            intFolio = 0
        End Try

        strIncFolio = "EXEC dbo.sp_FolioPre "

        ' The folio read from txtFac is replaced by the value sp_FolioPre returns; txtFac still
        ' goes into the header as strOrdCom. If getting the folio fails, nothing is written.
        Genera_folioOpeSvrCorp() : If bolErrCnx Then Exit Sub

        ' The folio is left-padded to six digits: folio 42 gives "000042", and the key is modAno
        ' followed by "000042". StrDup raises an error for a negative count, so a folio of more
        ' than six digits fails here.
        strClaveP = modAno & StrDup(6 - Len(intFolio.ToString), "0") & intFolio.ToString
        strFolio = StrDup(6 - Len(intFolio.ToString), "0") & intFolio.ToString

        strCC = "1"
        staFac = "1"
        modFacturar = "FACTURAR"

        strFechaG = Strings.Format(CDate(dtpFec.Text), "yyyyMMdd").ToString
        strFechaG2 = Strings.Format(CDate(Today.Date.ToShortDateString), "yyyyMMdd").ToString

        strOrdCom = txtFac.Text
        strOrdPor = "Email"

        strAgeX = modAge : strDesEsp = "" : mDesEsp = strDesEsp
        strDesLey = "" : mDesLey = strDesLey
        strFechaEntG = strFechaG : mFecEnt = dtpFec.Text
        strHorEnt = "08:00 a.m." : mHorEnt = strHorEnt
        decAnt = 0 : mdecAnt = decAnt

        ' VALUES has no column list, so the order of these values must match OpePre's column
        ' order. Every value, numbers included, goes through PreparaStr.
        strCompras = "INSERT INTO OpePre VALUES (" & PreparaStr(strClaveP) & "," & _
                     PreparaStr(mCveIdeCli) & "," & PreparaStr(strFechaG) & "," & _
                     PreparaStr(CStr(decTca)) & "," & PreparaStr(CStr(decPiv)) & "," & _
                     PreparaStr(CStr(decIva)) & "," & PreparaStr(strMon) & "," & _
                     PreparaStr(txtTabIva.Text.Trim) & "," & PreparaStr("0") & "," & _
                     PreparaStr(strOrdCom) & "," & PreparaStr(strOrdPor) & "," & _
                     PreparaStr(strAgeX) & "," & PreparaStr(strCC) & "," & _
                     PreparaStr(staFac) & "," & PreparaStr("0") & "," & _
                     PreparaStr(strFechaG2) & "," & PreparaStr(CStr(0)) & "," & PreparaStr(CStr(0)) & "," & _
                     PreparaStr(strDesEsp) & "," & PreparaStr(strDesLey) & "," & PreparaStr(strFechaEntG) & "," & _
                     PreparaStr(strHorEnt) & "," & PreparaStr(CStr(decAnt)) & ")"

        ' The statement that actually runs is the copy in strDatos, which Actualiza_datosSvrCorp
        ' executes on its own command.
        dapCompras.InsertCommand = New SqlCommand(strCompras, cnnBDOpe)

        strDatos = strCompras : Actualiza_datosSvrCorp() : If bolErrCnx Then Exit Sub

        Grabar_Cdx2()
        ' If a line fails here, the header row written above stays in the database.
        If bolErrCnx Then MessageBox.Show("Error al grabar partidas de la orden " & strFolio, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' Opens its own connection to the corporate catalog, runs strIncFolio, and stores the scalar
    ''' result in intFolio; on any error it only sets bolErrCnx.
    ''' </summary>
    Private Sub Genera_folioOpeSvrCorp()

        Try
            cnnBDCntFolio.ConnectionString = strcnnBDOpeSvrCorp : cnnBDCntFolio.Open()

            cmdFolio = New SqlCommand(strIncFolio, cnnBDCntFolio)

            intFolio = cmdFolio.ExecuteScalar

        Catch ex As Exception
            bolErrCnx = True
        Finally
            cmdFolio.Dispose()
            cnnBDCntFolio.Close() : cnnBDCntFolio.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Opens cnnBDOpe once for all lines and uses Actualiza_datosSvrCorp2, which leaves the
    ''' connection open between inserts.
    ''' </summary>
    Private Sub Grabar_Cdx2()

        ' This Open is outside any Try, so a connection failure here propagates to
        ' Grabar_enPresupuesto instead of setting bolErrCnx.
        cnnBDOpe.ConnectionString = strcnnBDOpeSvrCorp : cnnBDOpe.Open()

        For intI As Integer = 0 To davCdxIns.Count - 1

            ' The fields are read at the grid's current row, which this line moves to intI; a
            ' field that cannot be read becomes an empty string or 0.
            grdCdx.CurrentRowIndex = intI

            Try
                strCveIns = davCdxIns(grdCdx.CurrentRowIndex)("aIns").ToString.Trim
            Catch ex As Exception
                strCveIns = ""
            End Try

            Try
                decCan = davCdxIns(grdCdx.CurrentRowIndex)("aCan")
            Catch ex As Exception
                decCan = 0
            End Try

            Try
                decUni = davCdxIns(grdCdx.CurrentRowIndex)("aUni")
            Catch ex As Exception
                decUni = 0
            End Try

            Try
                decIva = davCdxIns(grdCdx.CurrentRowIndex)("aIva")
            Catch ex As Exception
                decIva = 0
            End Try

            Try
                strTxt = davCdxIns(grdCdx.CurrentRowIndex)("aTxt").ToString.Trim
            Catch ex As Exception
                strTxt = ""
            End Try

            strCompras = "INSERT INTO OpeMpr VALUES (" & PreparaStr(strClaveP) & "," & _
                         PreparaStr(strCveIns) & "," & PreparaStr(CStr(decCan)) & "," & _
                         PreparaStr(CStr(decUni)) & "," & PreparaStr(CStr(0)) & "," & _
                         PreparaStr(CStr(decIva)) & "," & PreparaStr(strTxt) & ")"

            dapCompras.InsertCommand = New SqlCommand(strCompras, cnnBDOpe)

            ' A failed line sets bolErrCnx, but the loop goes on, so the remaining lines are still
            ' attempted.
            strDatos = strCompras : Actualiza_datosSvrCorp2()

        Next

        cnnBDOpe.Close() : cnnBDOpe.Dispose()
    End Sub

    ''' <summary>
    ''' Opens, executes strDatos, then closes and disposes cnnBDOpe in every case; failures only set
    ''' bolErrCnx.
    ''' </summary>
    Private Sub Actualiza_datosSvrCorp()

        Try
            cnnBDOpe.ConnectionString = strcnnBDOpeSvrCorp : cnnBDOpe.Open()

            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)

            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            bolErrCnx = True

        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Expects cnnBDOpe to be open already and does not close it; Grabar_Cdx2 owns that connection.
    ''' </summary>
    Private Sub Actualiza_datosSvrCorp2()

        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)

            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            bolErrCnx = True

        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Text that does not convert gives 1, and anything below 1 is raised to 1: "abc" → 1, "0.5" →
    ''' 1, while "17.25" stays as it is.
    ''' </summary>
    Private Sub Tipo_de_Cambio()

        Try
            decTca = txtTca.Text()
        Catch ex As Exception
            decTca = 1
        End Try

        If decTca < 1 Then decTca = 1
    End Sub

    ''' <summary>
    ''' Sets bolExistePed when OpePre has a row whose OpePre_Hoj is strClave and whose OpePre_Num is
    ''' mCveIdeCli.
    ''' </summary>
    Private Sub Leer_Pedido()

        Try
            cnnBDOpeAud.ConnectionString = strcnnBDOpeSvrCorp : cnnBDOpeAud.Open()

            bolExistePed = False

            strAud = "SELECT * FROM OpePre WHERE OpePre_Hoj = " & PreparaStr(strClave) & " AND OpePre_Num = " & PreparaStr(mCveIdeCli)

            cmdAud = New SqlCommand(strAud, cnnBDOpeAud) : dapAud.SelectCommand = New SqlCommand(strAud, cnnBDOpeAud)

            darAud = cmdAud.ExecuteReader()

            ' Both nested single-line Ifs must hold: the reader has rows and the first Read
            ' succeeds.
            If darAud.HasRows Then If darAud.Read() Then bolExistePed = True
        Catch ex As Exception
            bolErrCnx = True
        Finally
            dapAud.Dispose() : dasAud.Dispose()
            ' The reader is disposed only when no error was flagged.
            If Not bolErrCnx Then darAud.Dispose()
            cnnBDOpeAud.Close() : cnnBDOpeAud.Dispose()
        End Try
    End Sub

#Region " Declaración de variables... "

#End Region

    Private Sub Cargar_Forma()
        ' Procesa_grid is skipped while loading because the Load handler calls it itself after
        ' Cargar_Forma.
        Inicializar_Campos() : Exhibe_Docs() : If Not bLoad Then Procesa_grid()
        Exhibe_Factura()
        If davDoc.Count <= 0 Then ImprimirToolStripButton.Enabled = False
        If davDoc.Count <= 0 Then strClave = "" : Leer_Cdx() ' sin órdenes, la rejilla de renglones queda ligada (vacía): sin ligar, en Mono se cae al dejar el foco

        Select Case modRep
            Case 15 : Me.Text = "Sistema Ordenes de Compra - Consultar Ordenes de compra"
        End Select

        ' When modStaRep is 1, the delete button is disabled.
        If modStaRep = 1 Then BorrarToolStripButton.Enabled = False

        cmbTipo.SelectedIndex = 0 : cmbTipo.Enabled = False


        ' cmbSur is disabled before the switch; case "13" sets its index but does not enable it
        ' again, while cmbOrdReq and cmbAut keep whatever enabled state they had.
        cmbSur.Enabled = False

        ' Any strSistema other than these three values leaves the three combos untouched.
        Select Case strSistema

            Case "12"
                cmbOrdReq.SelectedIndex = 1 : cmbOrdReq.Enabled = False
                cmbAut.SelectedIndex = 1 : cmbAut.Enabled = False
                cmbSur.SelectedIndex = 1 : cmbSur.Enabled = False
            Case "13"
                cmbOrdReq.SelectedIndex = 0
                cmbAut.SelectedIndex = 0
                cmbSur.SelectedIndex = 0
            Case "14"
                cmbOrdReq.SelectedIndex = 2 : cmbOrdReq.Enabled = False
                cmbAut.SelectedIndex = 1 : cmbAut.Enabled = False
                cmbSur.SelectedIndex = 1 : cmbSur.Enabled = False

        End Select
    End Sub

    ' Leer datos generales
    Private Sub Leer_OrdenesDeCompra()

        Try
            ' The caller must set strCoc first. The rows end up in datCoc and davCoc; on an error
            ' the message is shown and davCoc keeps its previous view.
            cnnBDOpeCoc.ConnectionString = modstrcnnBDOpe : cnnBDOpeCoc.Open()

            dapCoc.SelectCommand = New SqlCommand(strCoc, cnnBDOpeCoc)
            dasCoc = New DataSet() : dapCoc.Fill(dasCoc, "tabCoc")
            datCoc = dasCoc.Tables("tabCoc")

            If Not dasCoc Is Nothing Then
                davCoc = New DataView() : davCoc = dasCoc.Tables("tabCoc").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCoc.Dispose() : dasCoc.Dispose()
            cnnBDOpeCoc.Close() : cnnBDOpeCoc.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' In a single-line If, every statement after Then belongs to it, so both refreshes are skipped
    ''' while bLoad is True; the other filter handlers below follow the same rule.
    ''' </summary>
    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If Not bLoad Then Procesa_grid() : Exhibe_Factura()
    End Sub

    Private Sub txtFactura_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFactura.TextChanged
        If Not bLoad Then Procesa_grid() : Exhibe_Factura()
    End Sub

    Private Sub cmbTipo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipo.SelectedIndexChanged
        If Not bLoad Then Procesa_grid() : Exhibe_Factura()
    End Sub

    Private Sub dtpFechaIni_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        If Not bLoad Then Procesa_grid() : Exhibe_Factura()
    End Sub

    Private Sub dtpFechaFin_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        If Not bLoad Then Procesa_grid() : Exhibe_Factura()
    End Sub

    Private Sub grdDoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDoc.Click
        ' Not applies to the comparison, so this reads: a row is current and the view is not
        ' empty.
        If Not grdDoc.CurrentRowIndex = -1 And davDoc.Count > 0 Then Exhibe_Factura() : grdDoc.Select(grdDoc.CurrentRowIndex)
    End Sub

    Private Sub grdDoc_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDoc.DoubleClick
        If Not grdDoc.CurrentRowIndex = -1 And davDoc.Count > 0 Then
            ' Only mSuperv 1 goes on; 0 beeps and refuses, and any other value exits without a
            ' message.
            Select Case mSuperv
                Case 0 : Beep() : MessageBox.Show("No autorizado...", "Sólo supervisores...", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1) : Exit Sub
                Case 1
                Case Else : Exit Sub
            End Select

            Try
                strFol = davDoc(grdDoc.CurrentRowIndex)("aFac").ToString.Trim
            Catch ex As Exception
                strFol = ""
            End Try

            ' Unlike the other fields, a failed read leaves strNum with whatever value it held
            ' before.
            Try
                strNum = davDoc(grdDoc.CurrentRowIndex)("aNum").ToString.Trim
            Catch ex As Exception
            End Try

            Try
                strNom = davDoc(grdDoc.CurrentRowIndex)("aNom").ToString.Trim
            Catch ex As Exception
                strNom = ""
            End Try

            Try
                strSfa = davDoc(grdDoc.CurrentRowIndex)("aSfa").ToString.Trim
            Catch ex As Exception
                strSfa = ""
            End Try

            Try
                ' A missing or non-date aFec falls back to today for the confirmation text.
                datFecha = davDoc(grdDoc.CurrentRowIndex)("aFec")
                strAno = CDate(davDoc(grdDoc.CurrentRowIndex)("aFec")).Year.ToString
            Catch ex As Exception
                datFecha = Today.Date
            End Try

            ' The key is the row's own aCve (its year followed by the folio).
            strAno = datFecha.Year.ToString : strClave = davDoc(grdDoc.CurrentRowIndex)("aCve").ToString.Trim : Beep()
            ' The row itself: changing its flag can take it out of the filtered view.
            Dim drDoc As DataRow = davDoc(grdDoc.CurrentRowIndex).Row

            ' Only the statuses "0" and "1" are handled; any other aSfa value does nothing.
            Select Case strSfa

                Case "0"

                    Respuesta = MessageBox.Show("Autorizar Folio " & strFol & "  " & datFecha.ToShortDateString & _
                                                vbCr & "        " & strNum & "  " & strNom, "Confirmar autorizar...", _
                                                MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)

                    If Respuesta = MsgBoxResult.Yes Then
                        ' The grid's view takes the new status before the UPDATE runs. If
                        ' Actualiza_datos fails, the row gets its status back.
                        davDoc(grdDoc.CurrentRowIndex)("aSfa") = "1"
                        strSta = "1"
                        Actualizar_Sfa()
                        ' The rollback goes through drDoc because after the change the current
                        ' index may point to a different row, or to none.
                        If Not bolDatosActualizados Then drDoc("aSfa") = "0" : Exit Sub
                        ' The lists are refreshed only after a successful UPDATE, so the rollback
                        ' above never triggers a refresh.
                        Procesa_grid()
                        Exhibe_Factura()
                    End If
                Case "1"


                    Respuesta = MessageBox.Show("No autorizar Folio " & strFol & "  " & datFecha.ToShortDateString & _
                                                vbCr & "        " & strNum & "  " & strNom, "Confirmar no autorizar...", _
                                                MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)

                    If Respuesta = MsgBoxResult.Yes Then
                        davDoc(grdDoc.CurrentRowIndex)("aSfa") = "0"
                        strSta = "0"
                        Actualizar_Sfa()
                        ' The same rollback as in the "0" case, restoring "1".
                        If Not bolDatosActualizados Then drDoc("aSfa") = "1" : Exit Sub
                        Procesa_grid()
                        Exhibe_Factura()
                    End If
            End Select
        End If
    End Sub

    Private Sub Actualizar_Sfa()
        ' The UPDATE runs through Actualiza_datos on modstrcnnBDOpe, not the corporate server, and
        ' depends on strClave having been set by the double-click.
        strDatos = "UPDATE OpeOco SET OpeOco_Sfa = " & PreparaStr(strSta) & " WHERE OpeOco_Cve = " & PreparaStr(strClave)
        dapDatos.UpdateCommand = New SqlCommand(strDatos, cnnBDOpe) : Actualiza_datos() : dapDatos.Dispose()
    End Sub

    ''' <summary>
    ''' On a click or double-click on the lines grid, the whole current row is highlighted.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click, grdCdx.DoubleClick
        If Not grdCdx.CurrentRowIndex = -1 And davCdxIns.Count > 0 Then
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
    End Sub

    Private Sub Asigna_campos()
        ' There is no guard here: if no row is current, the lookup raises.
        modClave = davDoc(grdDoc.CurrentRowIndex)("aCve").ToString.Trim : mPrv = txtPrv.Text
    End Sub

    ''' <summary>
    ''' On any error the lines and totals are cleared, and a read error on a selected order is shown.
    ''' </summary>
    Private Sub Exhibe_Factura()

        Try
            ' With no current row the lookup raises at once, and control jumps to the Catch below.
            strClave = davDoc(grdDoc.CurrentRowIndex)("aCve").ToString.Trim() : Leer_OrdenCompra()

            ' This is a string comparison: "99500" is at least "99000", but "100000" is not,
            ' because "1" sorts before "9".
            If txtPrv.Text >= "99000" Then
                picOrdCom.Visible = False : picReq.Visible = True
            Else
                picOrdCom.Visible = True : picReq.Visible = False
            End If

            ' The dollar conversion runs only on freshly read lines, so each line is converted
            ' once per display.
            Leer_Cdx() : If radD.Checked Then Convierte_a_Dolares()

            Calcula_total()

        Catch ex As Exception
            ' Sin orden elegida (lista vacía) no hay mensaje; en ambos casos la rejilla de renglones queda
            ' ligada y vacía, como en Cargar_Forma, y los totales en cero.
            If grdDoc.CurrentRowIndex >= 0 And grdDoc.CurrentRowIndex < davDoc.Count Then MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Formatting a zero total gives "0.00".
            strClave = "" : decTotIva = 0 : txtIva.Text = Strings.Format(decTotIva, "#,##0.00")
            ' Leer_Cdx runs with an empty key, so the lines grid stays bound even after an error.
            Leer_Cdx() : Calcula_total()
        End Try
    End Sub

    ''' <summary>
    ''' Multiplies aUni of each tblCdx row by decTca, for example 10 × 17.5 = 175. Calling it twice
    ''' scales the prices twice.
    ''' </summary>
    Private Sub Convierte_a_Pesos()
        If Not davCdx.Count <= 0 Then
            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = dasCdx.Tables("tblCdx").Rows(intI)

                    Try
                        ' If aIns or aUni cannot be read, the exception skips the multiply, and
                        ' that row is left unchanged.
                        strClaveIns = dr1("aIns")
                        dr1("aUni") = dr1("aUni") * decTca
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString())
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Runs strDatos on modstrcnnBDOpe, shows any error to the user, and always closes and disposes
    ''' cnnBDOpe.
    ''' </summary>
    Private Sub Actualiza_datos()

        bolDatosActualizados = False
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe : cnnBDOpe.Open()

            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)

            cmdDatos.ExecuteNonQuery()
            bolDatosActualizados = True

        Catch ex As Exception
            ' Err.Number and Err.Description come from the VB Err object, which holds the
            ' exception caught here.
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close() : cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads vwMoc rows for the ten-zero key and binds them to grdCdx; strClave keeps that key
    ''' after the call.
    ''' </summary>
    Private Sub Exhibe_Doc()

        strClave = StrDup(10, "0")

        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe : cnnBDOpe.Open()

            strCdx = "SELECT * FROM vwMoc WHERE aCve = " & PreparaStr(strClave)
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpe)

            dasCdx = New DataSet() : dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")

            If Not dasCdx Is Nothing Then
                davCdx = New DataView() : davCdx = dasCdx.Tables("tblCdx").DefaultView
                ' grdCdx is rebound only when the DataSet exists, so the grid keeps its old source
                ' otherwise.
                grdCdx.DataSource = davCdx
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            dapCdx.Dispose() : dasCdx.Dispose()
            cnnBDOpe.Close() : cnnBDOpe.Dispose()
        End Try
    End Sub

End Class
End Namespace
