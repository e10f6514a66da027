' Handles the toolbar and menu actions of the purchase-order form, plus the helpers that load
' budget data, order lines and client settings. Most behaviour depends on single-character flags
' read by position from the settings string modVecCom, such as "1" at position 102 to save on the
' corporate server. The save-and-print handler runs a fixed sequence: validate, save, build the
' order key and its rows, adjust the rows for display, show the report, send email or WhatsApp,
' save on the corporate server, then reset the form. Data moves between these steps through shared
' form and module fields such as strClave, davCdxIns, modDataView, bolInter and strMensaje, so
' their order matters.
Imports System.Data.SqlClient
Imports System.IO
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Runtime.InteropServices
Namespace SelraRix
Partial Public Class frmOrd_OrdenesDeCompra
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the budget row for strClave and copies its date, VAT, currency, VAT table and sheet
    ''' into the form. Columns are read by ordinal (3, 5, 7, 8, 10), and each read has its own Try,
    ''' so a null or missing value only resets that one field to its default.
    ''' </summary>
    Private Sub Leer_Presupuesto()
        Try
            cnnBDOpe2.ConnectionString = modstrcnnBDOpe
            cnnBDOpe2.Open()
            strDoc2 = "SELECT * FROM OpePre WHERE OpePre_Cve = " & PreparaStr(strClave)
            cmdDoc2 = New SqlCommand(strDoc2, cnnBDOpe2)
            dapDoc2.SelectCommand = New SqlClient.SqlCommand(strDoc2, cnnBDOpe2)
            darDoc2 = cmdDoc2.ExecuteReader
            If darDoc2.HasRows Then
                If darDoc2.Read Then
                    Try
                        datFecPre = darDoc2.GetDateTime(3)
                    Catch exc As Exception
                        datFecPre = Today.Date
                    End Try
                    ' strAnoPre always gets a year, because a failed date read falls back to
                    ' today.
                    strAnoPre = Year(datFecPre).ToString
                    Try
                        lblIva.Text = darDoc2.GetDecimal(5).ToString
                    Catch exc As Exception
                        lblIva.Text = "0"
                    End Try
                    ' Puts the VAT into a fixed four-decimal format, for example 0.16 becomes
                    ' "0.1600", and a failed read gives "0.0000".
                    lblIva.Text = Format(CDec(lblIva.Text), "###0.0000").ToString
                    ' fraMon is enabled only while the currency option is set from the record and
                    ' is disabled afterwards, so the user can't change the currency of a loaded
                    ' budget. A stored "0" selects pesos, any other value selects dollars, and a
                    ' read failure also selects pesos.
                    fraMon.Enabled = True
                    Try
                        strMon = darDoc2.GetString(7)
                        If strMon = "0" Then
                            radP.Checked = True
                        Else
                            radD.Checked = True
                        End If
                    Catch exc As Exception
                        radP.Checked = True
                    End Try
                    fraMon.Enabled = False
                    Try
                        txtTabIva.Text = darDoc2.GetString(8)
                    Catch exc As Exception
                        txtTabIva.Text = "0"
                    End Try
                    Try
                        txtHoj.Text = darDoc2.GetString(10).Trim
                    Catch exc As Exception
                        txtHoj.Text = ""
                    End Try
                    fraMon.Enabled = False
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdDoc2.Dispose()
            dapDoc2.Dispose()
            If darDoc2 IsNot Nothing Then darDoc2.Close()
            cnnBDOpe2.Close()
            cnnBDOpe2.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Fills davCdxIns with the vwMpr lines whose aCve matches strClave. Registra_Cdx runs after
    ''' the Finally block, so it is called even when the query failed.
    ''' </summary>
    Private Sub Leer_CdxPre()
        Try
            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()

            strCdxIns = "SELECT * FROM vwMpr WHERE aCve = " & PreparaStr(strClave)
            dapCdxIns.SelectCommand = New SqlClient.SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            dasCdxIns = New DataSet
            dapCdxIns.SelectCommand.CommandTimeout = mTimeOut
            ' The table is filled as "tblcdxIns" and then read as "tblCdxIns". DataSet table
            ' lookup ignores case when only one table matches, so both names reach the same table.
            dapCdxIns.Fill(dasCdxIns, "tblcdxIns")
            If Not (dasCdxIns Is Nothing) Then
                davCdxIns = New DataView
                davCdxIns = dasCdxIns.Tables("tblCdxIns").DefaultView
                ' Moves to the first row only when the grid has a current row and rows (on Mono, selecting
                ' in an empty grid throws).
                If grdCdx.CurrentRowIndex <> -1 And davCdx.Count > 0 Then
                    grdCdx.Select(0)
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()
        End Try
        Registra_Cdx()
    End Sub

    ''' <summary>
    ''' Opens the client lookup modally and takes the chosen key from modClaveCli. An empty key
    ''' leaves the client field focused. A chosen key is copied into txtIdeCli and mCveIdeCli, and
    ''' focus moves on to the item-type field.
    ''' </summary>
    Private Sub ConsultarClientesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarClientesToolStripMenuItem.Click
        Dim frmCC As New frmOrd_ConsultaClientes
        frmCC.ShowDialog()
        If modClaveCli = "" Then
            txtIdeCli.Focus()
        Else
            txtIdeCli.Text = modClaveCli
            mCveIdeCli = txtIdeCli.Text
            txtTipIns.Focus()
        End If
    End Sub

    Private Sub Grabar_ErrLog()
        Dim objEscritura2 As StreamWriter
        ' Mid(CurDir, 1, 2) takes the drive prefix of the current directory, for example "C:". The
        ' log file is opened in append mode, so each call adds one line.
        objEscritura2 = My.Computer.FileSystem.OpenTextFileWriter(Mid(CurDir, 1, 2) & "\SierraDocs\Bitacora_Ord.log", True)
        ' Each line starts with a timestamp whose month abbreviation is uppercased, followed by
        ' strMsgLog.
        objEscritura2.WriteLine(Format(Now, "dd-MMM-yyyy  HH:mm:ss  ").ToUpper & strMsgLog)
        objEscritura2.Close()
    End Sub
    ''' <summary>
    ''' Loads the OpeOct row for the client in txtIdeCli into davOct. The query is the same in both
    ''' branches; only the connection string changes, depending on whether position 102 of modVecCom
    ''' selects the corporate server.
    ''' </summary>
    Private Sub Cargar_TablaOct()
        mCveIdeCli = txtIdeCli.Text

        If Mid(modVecCom, 102, 1) = "1" Then

            Try
                ' The DataSet is cleared before Fill, so rows from an earlier client don't pile up
                ' in tblOct.
                dasOct.Clear()

                cnnBDOct.ConnectionString = strcnnBDOpeSvrCorp
                cnnBDOct.Open()
                strOct = "SELECT OpeOct_Id AS aId, OpeOct_Prv AS aPrv, OpeOct_Alm AS aAlm, OpeOct_Met AS aMet, OpeOct_Agr AS aAgr FROM   OpeOct WHERE OpeOct_Id = @Id"
                dapOct.SelectCommand = New SqlClient.SqlCommand(strOct, cnnBDOct)
                ' The client key is passed as the @Id parameter, not concatenated into the SQL.
                dapOct.SelectCommand.Parameters.AddWithValue("@Id", mCveIdeCli)
                dapOct.Fill(dasOct, "tblOct")
                davOct = New DataView
                davOct = dasOct.Tables("tblOct").DefaultView
            Catch exc As Exception
                MessageBox.Show(exc.Message.ToString)
            Finally
                dapCdx.Dispose()
                cnnBDOct.Close()
                cnnBDOct.Dispose()
            End Try
            ' Exit Sub keeps the local-database branch below from running after the corporate
            ' query.
            Exit Sub
        End If

        Try
            dasOct.Clear()
            cnnBDOct.ConnectionString = modstrcnnBDOpe
            cnnBDOct.Open()
            strOct = "SELECT OpeOct_Id AS aId, OpeOct_Prv AS aPrv, OpeOct_Alm AS aAlm, OpeOct_Met AS aMet, OpeOct_Agr AS aAgr FROM   OpeOct WHERE OpeOct_Id = @Id"
            dapOct.SelectCommand = New SqlClient.SqlCommand(strOct, cnnBDOct)
            dapOct.SelectCommand.Parameters.AddWithValue("@Id", mCveIdeCli)
            dapOct.Fill(dasOct, "tblOct")
            davOct = New DataView
            davOct = dasOct.Tables("tblOct").DefaultView
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            dapCdx.Dispose()
            cnnBDOct.Close()
            cnnBDOct.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' When position 135 of modVecCom is "1", hides the unit-cost and extended-cost grid columns by
    ''' setting their width to 0 and clearing their headers. It also hides the unit field, the
    ''' totals and the amount-in-words label.
    ''' </summary>
    Private Sub Verifica_ExhibirCosto()

        If Mid(modVecCom, 135, 1) = "1" Then     '135-Exibir  costo:                         0-No   1-Si

            UnitO.Width = 0
            ExtO.Width = 0

            UnitO.HeaderText = ""
            ExtO.HeaderText = ""

            txtUni.Visible = False
            lblImporteTexto.Visible = False
            lblTot.Visible = False
            lblSub.Visible = False
            txtIva.Visible = False
            lblTot.Visible = False
            lblImporteTexto.Text = ""

        End If

    End Sub
    ''' <summary>
    ''' Under the same flag at position 135, zeroes the VAT and the aUni and aExt values of every
    ''' row in modDataView and clears modImptxt. Both print handlers call it just before showing the
    ''' report. An exception stops the loop silently and leaves the rows already processed zeroed.
    ''' </summary>
    Private Sub Verifica_NoCosto()

        If Mid(modVecCom, 135, 1) = "1" Then      '135-Exibir  costo:                         0-No   1-Si
            modDecIva = 0
            Try
                For intI = 0 To modDataView.Count - 1
                    modDataView.Item(intI)("aUni") = 0
                    modDataView.Item(intI)("aExt") = 0
                Next
                modImptxt = ""
            Catch exc As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Resets modTip and mReq before opening the order lookup dialog.
    ''' </summary>
    Private Sub ConsultarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        modTip = 0
        mReq = 0
        Dim frmCO As New frmOrd_ConsultarOrdCom
        frmCO.ShowDialog()
        Cursor.Current = Cursors.Default
        txtPrv.Focus()
    End Sub

    Private Sub ParametrosToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ParametrosToolStripButton.Click
        Dim frmCO As New frmOrd_ManParametros
        frmCO.ShowDialog()
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Grabar_Oc()
    End Sub

    ''' <summary>
    ''' Cancels the current order, then re-initialises items, totals and the order header. It then
    ''' reloads pending orders and requisitions and disables item entry.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Proceso_cancelar()
        Inicializar_Insumo()
        Inicializar_Totales()
        Inicializar_Orden()
        Inicia_Pendientes()
        Verificar_PedidosPendientes()
        Exhibir_Requisiciones()
        txtTipIns.Enabled = False
        txtIns.Enabled = False
        txtIva.Text = ""
    End Sub

    ''' <summary>
    ''' Saves the order, prints it and distributes it. Each early Exit Sub happens before
    ''' Proceso_Grabar, so a failed corporate-connection test, a zero total or invalid fields leave
    ''' nothing saved.
    ''' </summary>
    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click

        mCveIdeCli = txtIdeCli.Text

        If Mid(modVecCom, 102, 1) = "1" Then
            ' Any non-empty result from the connection test aborts the whole operation.
            If PruebaConexion_BDOpeSvrCorp("", "", "") <> "" Then
                Exit Sub
            End If
        End If

        If Mid(modVecCom, 114, 1) = "1" Then      '114-Eliminar cve ins = 0.
            Eliminar_InsumosCero()
        End If

        Cursor.Current = Cursors.WaitCursor
        ' A zero total is rejected only when position 15 of modVecCom is "0".
        If Mid(modVecCom, 15, 1) = "0" Then
            If decTotTot = 0 Then
                ErrorProv.SetError(lblTot, "No se permite registrar órdenes de compra en cero.")
                Exit Sub
            End If
        End If
        If ValidaCampos() <> True Then
            Exit Sub
        End If
        Proceso_Grabar()
        If radP.Checked = True Then
            modMoneda = "PESOS"
        Else
            modMoneda = "DOLARES"
        End If
        modDecIva = decTotIva
        modStaRei = ""
        modCiu = ""
        Try
            mCli = lblPrv.Text.Trim
        Catch exc As Exception
            mCli = ""
        End Try
        mFac = txtFac.Text
        mFec = Format(dtpFec.Value.Date, "dd-MM-yyyy").ToString
        If modSistema = 14 Then
            mTipRep = 2
        End If
        modRep = 37
        strCveAge = txtAge.Text
        Leer_Agente()
        mAgente = "ORDENADO POR:  " & strCveAge & "  " & strNomAge
        If Mid(modVecCom, 102, 1) = "1" Then      '102-Grabar ordenes en svr corporativo:     0-No   1-Si
            Leer_Cli()
            mAgente = mAgente & "  -  " & mCveIdeCli & "  " & strNomCli
        End If
        strCveAlm = txtAlm.Text
        Leer_Alm()
        mAlm = " " & strCveAlm & "  " & strNomAlm
        modClavePol = ""
        ' Builds the key from modAno followed by the folio padded with zeros to six digits; for
        ' example, folio 42 becomes "000042".
        strClave = modAno & StrDup(6 - Len(intFolio.ToString), "0") & intFolio.ToString
        Carga_RegsFactura()

        ' Dollar orders are converted after Carga_RegsFactura has loaded the rows, and before the
        ' packaging adjustment and the report.
        If radD.Checked = True Then
            Convierte_a_Dolares()
        End If

        Verifica_ExhibirEmpaque()

        ' modDataView points at the same view as davCdxIns, so Verifica_NoCosto further down
        ' zeroes the costs in those same rows.
        modDataView = davCdxIns
        modMsgTra = ""
        modClavePol = ""
        modMsgTra = ""

        ' Compares strings, not numbers: "99500" gives mReq = 1 and "12000" gives 0.
        If txtPrv.Text >= "99000" Then
            mReq = 1
        Else
            mReq = 0
        End If

        ' The corporate-server flag (102) takes precedence over automatic email (103) when
        ' building mMail and strMensaje.
        mMail = ""
        If Mid(modVecCom, 102, 1) = "1" Then      '102-Grabar ordenes en svr corporativo:     0-No   1-Si
            mMail = "Grabado en Svr Corp " & mUrlSvrCorp
            strMensaje = "Grabado en Svr Corp " & mUrlSvrCorp & " - Ord."
        ElseIf Mid(modVecCom, 103, 1) = "1" Then  '103-Envío automático de correo electrónico: 0-No   1-Si
            mMail = "Documento PDF enviado a: " & strEmail1.Trim
            strMensaje = "Documento PDF enviado a: " & strEmail1.Trim & " - Ord."
        Else
            mMail = ""
        End If

        Verifica_NoCosto()
        Dim pd1 As New frmOrd_ImpReportes
        pd1.ShowDialog()
        Dim pd As frmOrd_ManEnviando
        ' Email is sent only when there is an address and position 103 is on. bolInter, set by
        ' Enviar_Email3, decides which status text Grabar_Mail records.
        If Len(strEmail1) > 0 Then
            If Mid(modVecCom, 103, 1) = "1" Then  '103-Envío automático de correo electrónico: 0-No   1-Si
                pd = New frmOrd_ManEnviando
                pd.Show("Enviando Email...")
                Enviar_Email3()
                If bolInter = False Then
                    strMensaje = "No se envió correo.  Error en internet - Ord."
                Else
                    strMensaje = "Documento PDF enviado - Ord."
                End If
                Grabar_Mail()
                pd.Hide()
                pd.Dispose()
            End If
        End If

        'Envío de whatsapp
        If Mid(modVecCom, 171, 1) = "1" Then     '171-Envío automático de Whatsapp de PDF directo como lo es los PDV's: 0-No   1-Si
            ' The PDF path is a year subfolder of mPathOrdCom holding "<mFac> <mFec> <mCli>.pdf",
            ' built from the same values set above for the report.
            strPath1 = mPathOrdCom & Today.Year.ToString & "\" & mFac & " " & mFec & " " & mCli & ".pdf"
            If Len(strTel) > 0 Then
                If strTel <> "" Then
                    ' A "+" is prefixed to the stored phone number before sending. Sending also
                    ' needs position 40 of mVecAutPdv to be "1".
                    mTel = "+" & strTel
                    If Mid(mVecAutPdv, 40, 1) = "1" Then  ' 40-Envío automático de pedidos por WhatsApp.   0-No   1-Si
                        Enviar_WhatsApp()
                        Select Case bolInter
                            Case False
                                strMensaje = strMensaje & " WhatsApp PDF no enviado. "
                                ' A failed WhatsApp send sets bolErrInt, which is what makes the
                                ' accumulated strMensaje appear in the message box below.
                                bolErrInt = True
                            Case True
                                strMensaje = strMensaje & " WhatsApp PDF enviado. "
                        End Select
                    End If
                End If
            End If
        End If

        Try
            If bolErrInt = True Then
                MessageBox.Show(strMensaje)
            End If
        Catch exc As Exception
        End Try

        If Mid(modVecCom, 102, 1) = "1" Then
            ' bolErrCnx is cleared first, so a True value afterwards comes only from this
            ' Grabar_PresupEnSvrCorp call. Only a successful corporate save records the mail
            ' entry.
            bolErrCnx = False
            Grabar_PresupEnSvrCorp()
            If bolErrCnx = True Then
                Beep()
                MessageBox.Show("No se grabó orden de compra " & txtFac.Text.Trim & " en Servidor Corporativo " & mUrlSvrCorp & Chr(13) & _
                                "Falla de internet, o no hay conexión a la Base de Datos." & Chr(13) & Chr(13) & _
                                "Verifique y registre la orden de compra.", "Error al registrar en Servidor Corporativo....", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                Grabar_Mail()
            End If
        End If
        ' Resets the form and reloads pending orders and requisitions, ready for the next order.
        Finalizar_grabar()
        Inicializar_Totales()
        Inicializar_Orden()
        Inicia_Pendientes()
        Verificar_PedidosPendientes()
        Exhibir_Requisiciones()
        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' When position 173 is "1", shows each row in packages instead of units. Quantity is divided
    ''' by the package factor aFem, and for example aCan 24 with aFem 12 becomes 2. When aFem is
    ''' above 1, aUco takes the package unit aUem. aUni is then recomputed as aExt / aCan, so 480 /
    ''' 2 gives 240 per package. This must run after the quantity division. A division that fails,
    ''' such as by zero or by a null, leaves that row's previous value.
    ''' </summary>
    Private Sub Verifica_ExhibirEmpaque()

        If Mid(modVecCom, 173, 1) = "1" Then      '173-Exhibir empaque/presentación en pantalla 0-No 1-Si
            For intI = 0 To davCdxIns.Count - 1
                Try
                    davCdxIns.Item(intI)("aCan") = davCdxIns.Item(intI)("aCan") / davCdxIns.Item(intI)("aFem")
                Catch exc As Exception
                End Try
                If davCdxIns.Item(intI)("aFem") > 1 Then
                    Try
                        davCdxIns.Item(intI)("aUco") = davCdxIns.Item(intI)("aUem")
                    Catch exc As Exception
                    End Try
                Else
                    Try
                        davCdxIns.Item(intI)("aUco") = davCdxIns.Item(intI)("aUco")
                    Catch exc As Exception
                    End Try
                End If
                Try
                    davCdxIns.Item(intI)("aUni") = davCdxIns.Item(intI)("aExt") / davCdxIns.Item(intI)("aCan")
                Catch exc As Exception
                End Try
            Next
        End If

    End Sub
    ''' <summary>
    ''' Prints the order as not registered. It saves with bolImp set, shows the report marked "NO
    ''' REGISTRADO", logs the activity, then deletes the saved movement.
    ''' </summary>
    Private Sub Imprimir2ToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Imprimir2ToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        If Mid(modVecCom, 15, 1) = "0" Then
            If decTotTot = 0 Then
                ErrorProv.SetError(lblTot, "No se permite registrar órdenes de compra en cero.")
                Exit Sub
            Else
                ErrorProv.SetError(lblTot, "")
            End If
        End If
        If ValidaCampos() <> True Then
            Exit Sub
        End If
        bolImp = True
        Proceso_Grabar()
        If radP.Checked = True Then
            modMoneda = "PESOS"
        Else
            modMoneda = "DOLARES"
        End If
        modDecIva = decTotIva
        modStaRei = ""
        modRep = 20
        modClavePol = ""
        ' Unlike the main print, the key here is modAno followed by the trimmed folio text as
        ' typed.
        strClave = modAno & txtFac.Text.Trim
        Carga_RegsFactura()
        modDataView = davCdxIns
        ' The key is kept in strClaveMov so that Borrar_Movimiento gets this order's key even if
        ' the reset steps below change strClave.
        strClaveMov = strClave

        modClavePol = ""
        modMsgTra = "NO REGISTRADO"

        If txtPrv.Text >= "99000" Then
            mReq = 1
        Else
            mReq = 0
        End If

        mMail = ""

        Verifica_NoCosto()
        Dim pd1 As New frmOrd_ImpReportes
        pd1.ShowDialog()
        Cursor.Current = Cursors.Default
        If bolImp = True Then
            ' Mid(strClave, 5, 6) takes the six characters after a four-character modAno prefix.
            strActividad = "Alta No registrada: Orden de Compra " & Mid(strClave, 5, 6) & ", " & dtpFec.Value.ToShortDateString & ", " & txtPrv.Text & "  " & lblPrv.Text.Trim
        Else
            strActividad = "Alta: Orden de Compra " & Mid(strClave, 5, 6) & ", " & dtpFec.Value.ToShortDateString & ", " & txtPrv.Text & "  " & lblPrv.Text.Trim
        End If
        strTipo = "A"
        Registra_seguridad()

        Finalizar_grabar()
        Inicializar_Totales()
        Inicializar_Orden()
        Inicia_Pendientes()
        Verificar_PedidosPendientes()
        Exhibir_Requisiciones()

        If bolImp = True Then
            strClave = strClaveMov
            Borrar_Movimiento()
        End If
        ' bolImp is cleared so the print-only mode doesn't stay set after this handler.
        bolImp = False

    End Sub

    Private Sub CorreosToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CorreosToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Dim pd As New frmOrd_ConEnv
        pd.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Lets the user choose a PDF under mPathOrdCom and opens it with a new process. The stream
    ''' from OpenFile is used only to check that a file was chosen, and it is closed before the
    ''' process starts.
    ''' </summary>
    Private Sub PdfStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PdfStripButton1.Click
        Cursor.Current = Cursors.WaitCursor
        opfExplorador.Reset() 'Establece todas las propiedades a sus valores predeterminados 
        opfExplorador.InitialDirectory = mPathOrdCom
        opfExplorador.Filter = "key files (*.pdf)|*.pdf"  'Establece el filtro opciones de archivo 
        opfExplorador.FilterIndex = 2 'Establece el índice usando el filtro inicial 
        opfExplorador.RestoreDirectory = True

        If opfExplorador.ShowDialog() = Windows.Forms.DialogResult.OK Then
            stmRuta = opfExplorador.OpenFile
            If Not (stmRuta Is Nothing) Then
                strPdf = opfExplorador.FileName.Trim
                stmRuta.Close()
                Try
                    proProc = New Process
                    proProc.StartInfo.FileName = strPdf
                    proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                    proProc.Start()
                    proProc.Close()
                Catch exc As Exception
                    MessageBox.Show(exc.Message.ToString)
                End Try
            End If
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub AuditarToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AuditarToolStripButton1.Click
        Beep()
        ' The confirmation defaults to the second button (No), so the audit of the selected day's
        ' orders runs only on an explicit Yes.
        Respuesta = MessageBox.Show("Este proceso verifica que las órdenes de compra del día seleccionado " & dtpFec.Value.ToShortDateString & Chr(13) & _
                         "se encuentren registradas en el servidor corporativo " & mUrlSvrCorp & Chr(13) & Chr(13) & _
                         "Confirmar...", _
                         "Auditoria...", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
        If Respuesta = MsgBoxResult.Yes Then
            Cursor.Current = Cursors.WaitCursor
            Auditar_Pedidos()
            Cursor.Current = Cursors.Default
        End If
    End Sub

    Private Sub ReenviarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Cursor.Current = Cursors.WaitCursor
        Dim pd As New frmOrd_ManEmail2
        pd.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub EliminarToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EliminarToolStripButton1.Click
        Eliminar_InsumosCero()
    End Sub

    ''' <summary>
    ''' Opens the email resend dialog modally, with a wait cursor while it loads.
    ''' </summary>
    Private Sub ReenviarToolStripButton_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReenviarToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Dim pd As New frmOrd_ManEmail2
        pd.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens the WhatsApp resend dialog modally.
    ''' </summary>
    Private Sub ReenviarWhatsAppToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReenviarWhatsAppToolStripButton1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim pd As New frmOrd_ManEmailWA
        pd.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reloads the requisitions shown on the form on demand.
    ''' </summary>
    Private Sub RequisiciónToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RequisiciónToolStripButton1.Click
        Exhibir_Requisiciones()
    End Sub

End Class
End Namespace
