Imports System.Data.SqlClient

Namespace SelraRix
Partial Public Class frmOrd_ConsultarOrdCom
    Inherits System.Windows.Forms.Form

#Region " Declaraciones "

    ''' <summary>
    ''' Item key of the row being written in Grabar_Cdx2. It is set to "" when that row's aIns
    ''' cannot be read.
    ''' </summary>
    Dim strCveIns As String

#End Region

#Region " Métodos y funciones "

    ''' <summary>
    ''' The order matters here. Shared keys are reset and permissions are read first. bLoad then
    ''' silences the change handlers while Cargar_Forma fills the form, and Procesa_grid filters
    ''' once at the end. Finally the server connection string used by the folio and insert routines
    ''' is built.
    ''' </summary>
    Private Sub frmCom_Compras_Load(ByVal sender As System.Object,
                           ByVal e As System.EventArgs) Handles MyBase.Load
        strSistema = modSistema
        modClaveAlm = "" : modClaveIva = "" : modClavePrv = "" : modClaveIns = ""
        lblNomMes.Text = modNomMes
        cmbTipo.SelectedIndex = modTip
        Msg_Error()
        ' Character 37 of modOpciones being "1" turns on supervisor mode (mSuperv = 1) and lets
        ' the user tick chkSur.
        If Mid(modOpciones, 37, 1) = "1" Then
            mSuperv = 1 : chkSur.Enabled = True
        Else
            mSuperv = 0 : chkSur.Enabled = False
        End If
        ' While bLoad is True, the filter-control handlers skip Procesa_grid. Without this, every
        ' combo and picker that Cargar_Forma sets would refilter the grid.
        bLoad = True
        Cargar_Forma()
        bLoad = False
        ' This runs after bLoad is cleared, so the filter is applied once with the combo values
        ' Cargar_Forma chose.
        Procesa_grid()
        If Mid(modVecCom, 102, 1) = "1" Then GuardarToolStripButton.Enabled = True _
        Else GuardarToolStripButton.Enabled = False

        ' The catalog name pairs mLicSvrCorp with modAno. POOLING=FALSE makes every Close end the
        ' physical connection, so each routine below gets a fresh one.
        modstrBDOpe = "BDOpe_" & mLicSvrCorp & "_" & modAno
        strcnnBDOpeSvrCorp = "Data Source=" & mUrlSvrCorp & ";User ID=sa;Password=" & _
            modPswSql & ";Initial Catalog=" & modstrBDOpe & ";POOLING=FALSE"

        ' With mReq = 1, the combos Cargar_Forma set are overridden with the same preset it uses
        ' for system "14".
        If mReq = 1 Then
            cmbOrdReq.SelectedIndex = 2 : cmbOrdReq.Enabled = False
            cmbAut.SelectedIndex = 1 : cmbAut.Enabled = False
            cmbSur.SelectedIndex = 1 : cmbSur.Enabled = False
            CalcularToolStripButton.Enabled = True : PendientesToolStripButton.Enabled = False
        End If
        Dim clsRsz As New claseResizeForm
        clsRsz.ResizeForm(Me, mWidht, mHeight)
        ' ResizeGrid takes no argument, so the grid it handles is chosen by assigning mGrd before
        ' each call.
        mGrd = grdDoc : clsRsz.ResizeGrid() : mGrd = grdCdx : clsRsz.ResizeGrid()
        Me.CenterToScreen()
        Dim clsLgo As New claseLogoSierra
        clsLgo.clase_ExhibeLogo()
        ' The logo and the icon each have their own Try, so failing to load one does not stop the
        ' other.
        Try
            Me.PicLogo.Image = clsLgo.clase_picLogo1c
        Catch exc As Exception
        End Try
        Try
            Me.Icon = clsLgo.clase_icon
        Catch exc As Exception
        End Try
    End Sub

    Private Sub frmCom_Compras_Closed(ByVal sender As Object,
                                      ByVal e As System.EventArgs) Handles Me.Closed
    End Sub

    ''' <summary>
    ''' Exhibe_Docs rebuilds davDoc before Carga_StatusDoc writes aSta into its rows. For "12" and
    ''' "14" the RowFilter is set directly, so only the aSfa and aNum clauses apply and the date and
    ''' text filters are dropped. "13" goes through Procesa_grid and uses the full filter.
    ''' </summary>
    Private Sub Calcular_Surtido()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Select Case strSistema
            Case "12"
                Exhibe_Docs() : Carga_StatusDoc() : strFilSta = "(aSfa = " & _
                    PreparaStr("1") & ")" : strFilNum = "(aNum < " & PreparaStr("99000") & _
                    ")" : davDoc.RowFilter = strFilSta & " AND " & strFilNum : Exhibe_Factura()
            Case "13"
                Exhibe_Docs() : Carga_StatusDoc() : Procesa_grid() : Exhibe_Factura()
            Case "14"
                Exhibe_Docs() : Carga_StatusDoc() : strFilSta = "(aSfa = " & _
                    PreparaStr("1") & ")" : strFilNum = "(aNum >= " & PreparaStr("99000") & ")" : _
                    davDoc.RowFilter = strFilSta & " AND " & strFilNum : Exhibe_Factura()
        End Select
        cmbSur.Enabled = True : CalcularToolStripButton.Enabled = False
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' Writes one OpePre header on the server database, then its item rows through Grabar_Cdx2.
    ''' Tipo_de_Cambio must run first because decTca is used to convert decIva. The method stops if
    ''' fetching the folio or inserting the header flags bolErrCnx.
    ''' </summary>
    Private Sub Grabar_enPresupuesto()
        strTip = "F" : Tipo_de_Cambio() : If radP.Checked = True Then strMon = "0" _
       Else strMon = "1"
        Try
            decPiv = lblIva.Text
        Catch ex As Exception
            decPiv = Nothing
        End Try
        Try
            decIva = txtIva.Text
        Catch ex As Exception
            decIva = Nothing
        End Try
        ' In dollars, the tax amount is stored in pesos, for example 16 × 18 = 288.
        If radD.Checked = True Then decIva = decIva * decTca
        ' An empty tax-table box falls back to character 2 of modVecFac.
        If Len(txtTabIva.Text.Trim) = 0 Then txtTabIva.Text = Mid(modVecFac, 2, 1)

        Try : intFolio = txtFac.Text : Catch exc As Exception : intFolio = 0 : End Try
        strIncFolio = "EXEC dbo.sp_FolioPre "
        Genera_folioOpeSvrCorp()
        If bolErrCnx = True Then Exit Sub

        ' The key is modAno followed by the folio zero-padded to six digits, so folio 42 becomes
        ' "000042". A folio longer than six digits gives StrDup a negative count, which throws.
        strClaveP = modAno & _
            StrDup(6 - Len(intFolio.ToString), "0") & _
            intFolio.ToString
        strFolio = StrDup(6 - Len(intFolio.ToString), "0") & _
            intFolio.ToString

        strCC = "1" : staFac = "1" : modFacturar = "FACTURAR"
        ' Both dates are stored as yyyyMMdd text: strFechaG from dtpFec and strFechaG2 from today.
        strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString
        strFechaG2 = Format(CDate(Today.Date.ToShortDateString), "yyyyMMdd").ToString
        strOrdCom = txtFac.Text : strOrdPor = "Email" : strAgeX = modAge
        strDesEsp = "" : mDesEsp = strDesEsp : strDesLey = "" : mDesLey = strDesLey
        strFechaEntG = strFechaG : mFecEnt = dtpFec.Text : strHorEnt = "08:00 a.m."
        mHorEnt = strHorEnt : decAnt = 0 : mdecAnt = decAnt

        ' VALUES has no column list, so these 23 values must match OpePre's column order exactly.
        strCompras = "INSERT INTO OpePre VALUES (" & _
        PreparaStr(strClaveP) & "," & PreparaStr(mCveIdeCli) & "," & PreparaStr(strFechaG) & "," & PreparaStr(decTca) & "," & PreparaStr(decPiv) & "," & PreparaStr(decIva) & "," & PreparaStr(strMon) & "," & PreparaStr(txtTabIva.Text.Trim) & "," & PreparaStr("0") & "," & PreparaStr(strOrdCom) & "," & PreparaStr(strOrdPor) & "," & PreparaStr(strAgeX) & "," & PreparaStr(strCC) & "," & PreparaStr(staFac) & "," & PreparaStr("0") & "," & PreparaStr(strFechaG2) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(strDesEsp) & "," & PreparaStr(strDesLey) & "," & PreparaStr(strFechaEntG) & "," & PreparaStr(strHorEnt) & "," & PreparaStr(decAnt) & ")"


        ' The statement is run through strDatos by Actualiza_datosSvrCorp. If the header insert
        ' fails, the method returns, so no items are written without a header.
        dapCompras.InsertCommand = New SqlCommand(strCompras, cnnBDOpe) : strDatos = _
            strCompras : Actualiza_datosSvrCorp() : If bolErrCnx = True Then Exit Sub

        ' Grabar_Cdx2 links each item to the header through strClaveP.
        Grabar_Cdx2()
    End Sub

    ''' <summary>
    ''' Runs strIncFolio (sp_FolioPre) on its own connection and puts the scalar result in intFolio.
    ''' Any failure only sets bolErrCnx, and the caller checks that flag.
    ''' </summary>
    Private Sub Genera_folioOpeSvrCorp()
        Try
            cnnBDCntFolio.ConnectionString = strcnnBDOpeSvrCorp
            cnnBDCntFolio.Open()
            cmdFolio = New SqlCommand(strIncFolio, cnnBDCntFolio)
            intFolio = cmdFolio.ExecuteScalar
        Catch exc As Exception
            bolErrCnx = True
        Finally
            cmdFolio.Dispose()
            cnnBDCntFolio.Close()
            cnnBDCntFolio.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Opens cnnBDOpe once for all items and leaves it open for Actualiza_datosSvrCorp2. An item
    ''' that fails only sets bolErrCnx, and the loop goes on with the next one.
    ''' </summary>
    Private Sub Grabar_Cdx2()
        cnnBDOpe.ConnectionString = strcnnBDOpeSvrCorp : cnnBDOpe.Open()

        Dim intCve As Integer = 0
        For intCve = 0 To davCdxIns.Count - 1

            ' Each row is read through grdCdx.CurrentRowIndex after setting it to intCve. This
            ' relies on grdCdx showing davCdxIns in the same order.
            grdCdx.CurrentRowIndex = intCve
            Try : strCveIns = davCdxIns(grdCdx.CurrentRowIndex)("aIns").ToString.Trim : _
                Catch exc As Exception : strCveIns = ""
            End Try
            Try : decCan = davCdxIns(grdCdx.CurrentRowIndex)("aCan") : Catch exc As Exception : _
                decCan = Nothing : End Try
            Try : decUni = davCdxIns(grdCdx.CurrentRowIndex)("aUni") : Catch exc As Exception : _
                decUni = Nothing : End Try
            Try : decIva = davCdxIns(grdCdx.CurrentRowIndex)("aIva") : Catch exc As Exception : _
                decIva = Nothing : End Try
            Try : strTxt = davCdxIns(grdCdx.CurrentRowIndex)("aTxt").ToString.Trim : _
                Catch exc As Exception : strTxt = ""
            End Try

            ' Each item row is positional with seven values, and the fifth is always "0".
            strCompras = "INSERT INTO OpeMpr VALUES (" & _
         PreparaStr(strClaveP) & "," & PreparaStr(strCveIns) & "," & PreparaStr(decCan) & "," & PreparaStr(decUni) & "," & PreparaStr("0") & "," & PreparaStr(decIva) & "," & PreparaStr(strTxt) & ")"

            dapCompras.InsertCommand = New SqlCommand(strCompras, cnnBDOpe) : strDatos = _
                strCompras : Actualiza_datosSvrCorp2()

        Next

        cnnBDOpe.Close() : cnnBDOpe.Dispose()
    End Sub

    ''' <summary>
    ''' Opens, uses and closes its own connection for one statement in strDatos. A failure only sets
    ''' bolErrCnx.
    ''' </summary>
    Private Sub Actualiza_datosSvrCorp()
        Try
            cnnBDOpe.ConnectionString = strcnnBDOpeSvrCorp : cnnBDOpe.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            bolErrCnx = True
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Needs cnnBDOpe already open, as Grabar_Cdx2 leaves it. The connection is not closed here, so
    ''' the caller can run the next item on it.
    ''' </summary>
    Private Sub Actualiza_datosSvrCorp2()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            bolErrCnx = True
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Text that cannot be read, or any rate below 1, becomes 1. For example "abc" or 0.5 both give
    ''' 1.
    ''' </summary>
    Private Sub Tipo_de_Cambio()
        Try : decTca = txtTca.Text : Catch exc As Exception : decTca = 1 : End Try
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
            strAud = "SELECT * FROM OpePre" & _
                " WHERE OpePre_Hoj = " & _
                    PreparaStr(strClave) & " AND OpePre_Num = " & _
                    PreparaStr(mCveIdeCli)
            cmdAud = New SqlCommand(strAud, cnnBDOpeAud)
            dapAud.SelectCommand = New SqlCommand(strAud, cnnBDOpeAud)
            darAud = cmdAud.ExecuteReader
            If darAud.HasRows Then If darAud.Read Then bolExistePed = True
        Catch exc As Exception
            bolErrCnx = True
        Finally
            ' The reader is disposed only when no error was flagged, since a failure can happen
            ' before it exists.
            dapAud.Dispose() : dasAud.Dispose() : If bolErrCnx = False Then darAud.Dispose()
            cnnBDOpeAud.Close() : cnnBDOpeAud.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Called from Load with bLoad True, so Procesa_grid is skipped here and Load runs it
    ''' afterwards.
    ''' </summary>
    Private Sub Cargar_Forma()
        Inicializar_Campos() : Exhibe_Docs() : If Not bLoad Then Procesa_grid()
        Exhibe_Factura()
        If davDoc.Count <= 0 Then InsertarToolStripButton.Enabled = False
        If davDoc.Count <= 0 Then strClave = "" : Leer_Cdx() ' sin órdenes, la rejilla de renglones queda ligada (vacía): sin ligar, en Mono se cae al dejar el foco
        Select Case modRep
            Case 15 : Me.Text = "Sistema Ordenes de Compra - Consultar Ordenes de compra"
        End Select
        If modStaRep = 1 Then NuevoToolStripButton.Enabled = False
        ' This overrides the modTip index Load set just before, so cmbTipo always ends at 0 and
        ' locked.
        cmbTipo.SelectedIndex = 0 : cmbTipo.Enabled = False : cmbSur.Enabled = False
        ' These are the Ejecuta_Filtro indexes. cmbOrdReq 1 means aNum < 99000 and 2 means aNum >=
        ' 99000. cmbAut 1 means aSfa = 1, and cmbSur 1 means aSta <> 1. "13" starts with no
        ' filters and with Pendientes available.
        Select Case strSistema
            Case "12"
                cmbOrdReq.SelectedIndex = 1 : cmbOrdReq.Enabled = False
                cmbAut.SelectedIndex = 1 : cmbAut.Enabled = False
                cmbSur.SelectedIndex = 1 : cmbSur.Enabled = False
                CalcularToolStripButton.Enabled = True : PendientesToolStripButton.Enabled = False
            Case "13"
                cmbOrdReq.SelectedIndex = 0 : cmbAut.SelectedIndex = 0 : cmbSur.SelectedIndex = 0
                CalcularToolStripButton.Enabled = True : PendientesToolStripButton.Enabled = True
            Case "14"
                cmbOrdReq.SelectedIndex = 2 : cmbOrdReq.Enabled = False
                cmbAut.SelectedIndex = 1 : cmbAut.Enabled = False
                cmbSur.SelectedIndex = 1 : cmbSur.Enabled = False
                CalcularToolStripButton.Enabled = True : PendientesToolStripButton.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' strCoc must be set before this is called. It reads from modstrcnnBDOpe, not the server
    ''' connection, and shows errors instead of flagging bolErrCnx.
    ''' </summary>
    Private Sub Leer_OrdenesDeCompra()
        Try
            cnnBDOpeCoc.ConnectionString = modstrcnnBDOpe : cnnBDOpeCoc.Open()
            dapCoc.SelectCommand = New SqlCommand(strCoc, cnnBDOpeCoc) : dasCoc = New _
                DataSet : dapCoc.Fill(dasCoc, "tabCoc") : datCoc = dasCoc.Tables("tabCoc") : _
                If Not dasCoc Is Nothing Then davCoc = New DataView : davCoc = _
                dasCoc.Tables("tabCoc").DefaultView
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, _
           MessageBoxIcon.Error)
        Finally
            dapCoc.Dispose() : dasCoc.Dispose() : cnnBDOpeCoc.Close() : cnnBDOpeCoc.Dispose()
        End Try
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        ' In a single-line If, both calls after Then depend on the condition, so neither runs
        ' during load.
        If Not bLoad Then Procesa_grid() : Exhibe_Factura()
    End Sub

    Private Sub txtFactura_TextChanged(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles txtFactura.TextChanged
        If Not bLoad Then Procesa_grid() : Exhibe_Factura()
    End Sub

    Private Sub cmbTipo_SelectedIndexChanged(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles cmbTipo.SelectedIndexChanged
        If Not bLoad Then Procesa_grid() : Exhibe_Factura()
    End Sub

    Private Sub dtpFechaIni_ValueChanged(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        If Not bLoad Then Procesa_grid() : Exhibe_Factura()
    End Sub

    Private Sub dtpFechaFin_ValueChanged(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        If Not bLoad Then Procesa_grid() : Exhibe_Factura()
    End Sub

    Private Sub grdDoc_Click(ByVal sender As System.Object, _
 ByVal e As System.EventArgs) Handles grdDoc.Click
        ' The order's items are shown only when a row is current and the view is not empty. The
        ' row is then selected again so it stays highlighted.
        If grdDoc.CurrentRowIndex <> -1 And davDoc.Count > 0 Then Exhibe_Factura() : _
            grdDoc.Select(grdDoc.CurrentRowIndex)
    End Sub

#End Region


End Class
End Namespace
