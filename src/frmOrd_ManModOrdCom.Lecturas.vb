' Loads a purchase-order document and its detail lines into this form, works out on-hand stock for
' one item, and looks up agents and warehouses. Form-level fields carry the state between methods:
' strClave holds the key being read, strMov and strFiltro hold query and filter text, and decFem
' holds a pack factor. Exhibe_Existencia builds strMov and resets strClave before it calls
' Leer_Mov, Calcular_InvFisicoInicial and Calcular_EntradasSalidas, because those three read the
' fields. Most readers open their own connection, show any exception in a message box and close
' the connection in Finally. Menu items are switched on or off from flags in modOpciones through
' the ctrlMenu array.
Imports ClassMensajeria
Imports ClassOperDB
Imports ClassCompras
Imports ClassSolicitudes
Imports ClaseFacturas
Imports ClassInventarios
Imports ClassSeries
Namespace SelraRix
Partial Public Class frmOrd_ManModOrdCom
    Inherits System.Windows.Forms.Form

#Region " Leer Documentos"

    ''' <summary>
    ''' Fills the header controls from the OpeOco row whose key equals strClave, reading columns by
    ''' position. Each field has its own Try, so a null or wrongly typed column falls back to a
    ''' default without stopping the other fields. bolExisteCiu is set only when a row was actually
    ''' read.
    ''' </summary>
    Private Sub Leer_Factura()
        Try
            'Conectate a la tabla OpeOco
            cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeDoc.Open()
            strDoc = "SELECT * FROM OpeOco WHERE OpeOco_Cve = " & PreparaStr(strClave)
            cmdDoc = New SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
            darDoc = cmdDoc.ExecuteReader
            If darDoc.HasRows Then
                If darDoc.Read Then
                    Try
                        ' Leer_Prv runs only when the provider column was read; if that read
                        ' fails, the box is cleared and no lookup is done.
                        txtPrv.Text = darDoc.GetString(2).Trim
                        Leer_Prv()
                    Catch ex As Exception
                        txtPrv.Text = ""
                    End Try
                    Try
                        ' Column 1 holds a combined code: characters 5 to 10 go to the invoice box
                        ' and characters 1 to 4 go to the year label. For example, "0001000045"
                        ' gives txtFac "000045" and lblAno "0001".
                        txtFac.Text = Mid(darDoc.GetString(1).Trim, 5, 6)
                    Catch ex As Exception
                        txtFac.Text = ""
                    End Try
                    Try
                        lblAno.Text = Mid(darDoc.GetString(1).Trim, 1, 4)
                    Catch ex As Exception
                        lblAno.Text = ""
                    End Try
                    Try
                        dtpFec.Value = darDoc.GetDateTime(3)
                    Catch ex As Exception
                        dtpFec.Value = Today
                    End Try
                    Try
                        txtTca.Text = darDoc.GetDecimal(4)
                    Catch ex As Exception
                        txtTca.Text = "1"
                    End Try
                    ' The rate goes through the text box and back. Any value below 1 is raised to
                    ' 1, so later divisions by decTca never use 0. For example, 0.5 is shown as
                    ' 1.0000.
                    decTca = txtTca.Text
                    If decTca < 1 Then decTca = 1
                    txtTca.Text = Format(decTca, "###0.0000")
                    Try
                        lblIva.Text = darDoc.GetDecimal(5)
                    Catch ex As Exception
                        lblIva.Text = "0"
                    End Try
                    lblIva.Text = Format(CDec(lblIva.Text), "###0.0000")
                    Try
                        ' A currency column of "0" selects radP. Any other value selects radD, and
                        ' a failed read also selects radP.
                        strMon = darDoc.GetString(7)
                        If strMon = "0" Then
                            radP.Checked = True
                        Else
                            radD.Checked = True
                        End If
                    Catch ex As Exception
                        radP.Checked = True
                    End Try
                    Try
                        txtIva.Text = darDoc.GetDecimal(6)
                    Catch ex As Exception
                        txtIva.Text = "0"
                    End Try
                    ' This step must come after the radio selection and the rate clamp above. In
                    ' dollar mode the stored tax total is divided by the rate, so 170.00 at a rate
                    ' of 17.0000 shows 10.00.
                    decTotIva = txtIva.Text
                    If radD.Checked Then decTotIva = decTotIva / decTca
                    txtIva.Text = Format(decTotIva, "#,##0.00")
                    Try
                        txtTabIva.Text = darDoc.GetString(8)
                    Catch ex As Exception
                        txtTabIva.Text = ""
                    End Try

                    Try
                        ' A status of "0", or an unreadable column, leaves chkFac unchecked. Any
                        ' other value checks it.
                        strSta = darDoc.GetString(12)
                    Catch ex As Exception
                        strSta = "0"
                    End Try
                    If strSta = "0" Then
                        chkFac.Checked = False
                    Else
                        chkFac.Checked = True
                    End If
                    Try
                        txtAlm.Text = darDoc.GetString(13)
                    Catch ex As Exception
                        txtAlm.Text = ""
                    End Try
                    Try
                        txtAge.Text = darDoc.GetString(14)
                    Catch ex As Exception
                        txtAge.Text = ""
                    End Try
                    bolExisteCiu = True
                End If
            End If
        Catch ex As Exception
            ' The error is shown, not rethrown, and any controls already filled keep their values.
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' The If guards cover a failure that happens before the command or the reader has been
            ' created.
            If cmdDoc IsNot Nothing Then cmdDoc.Dispose()
            dapDoc.Dispose()
            If darDoc IsNot Nothing Then darDoc.Close()
            cnnBDOpeDoc.Close()
            cnnBDOpeDoc.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the detail lines of document strClave from vwMoc and rebinds davCdx to the new
    ''' table. The grid then shows that view through Vista_Captura.
    ''' </summary>
    Private Sub Leer_Cdx()
        Try
            'Conectate a la tabla vwMoc
            cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()
            strCdx = "SELECT * FROM vwMoc WHERE aCve = " & PreparaStr(strClave)
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDOpeCdx)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tblCdx")
            If dasCdx IsNot Nothing Then
                ' Desmarcar_Renglones gets the old view, so it must run before davCdx is replaced.
                Desmarcar_Renglones(grdCdx, davCdx)
                davCdx = New DataView
                davCdx = dasCdx.Tables("tblCdx").DefaultView
                ' Runs before the grid is rebound. It changes the rows of davCdxIns, not davCdx.
                Verifica_Empaque()
                grdCdx.DataSource = Vista_Captura(davCdx)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Works only when position 173 of modVecCom is "1". For each row of davCdxIns it turns
    ''' quantities into packs by dividing aCan and aSur by the factor aFem. When the factor is above
    ''' 1, aUco takes aUem, and aUni is then recomputed as aExt / aCan.
    ''' </summary>
    Private Sub Verifica_Empaque()
        If Mid(modVecCom, 173, 1) = "1" Then
            For intI = 0 To davCdxIns.Count - 1
                ' decFem starts at 1 for every row, so a null aFem leaves the row unchanged. A
                ' value that cannot be converted gives 0, and any division that throws is
                ' swallowed by its empty Catch, which leaves that column as it was. decFem keeps
                ' the last row's factor after the loop, and Exhibe_Existencia reads it later.
                decFem = 1
                Try
                    If Not IsDBNull(davCdxIns(intI)("aFem")) Then
                        Try
                            decFem = davCdxIns(intI)("aFem")
                        Catch ex As Exception
                            decFem = 0
                        End Try
                    End If
                Catch ex As Exception
                    decFem = 1
                End Try
                Try
                    ' For example, with aCan 24, aExt 480 and aFem 12, aCan becomes 2 and aUni
                    ' becomes 480 / 2 = 240 per pack. aUni is recomputed only after aCan has been
                    ' divided.
                    davCdxIns(intI)("aCan") = davCdxIns(intI)("aCan") / decFem
                Catch ex As Exception

                End Try
                Try
                    davCdxIns(intI)("aSur") = davCdxIns(intI)("aSur") / decFem
                Catch ex As Exception

                End Try

                If decFem > 1 Then
                    Try
                        davCdxIns(intI)("aUco") = davCdxIns(intI)("aUem")
                    Catch ex As Exception

                    End Try
                Else
                    Try
                        davCdxIns(intI)("aUco") = davCdxIns(intI)("aUco")
                    Catch ex As Exception

                    End Try
                End If
                Try
                    davCdxIns(intI)("aUni") = davCdxIns(intI)("aExt") / davCdxIns(intI)("aCan")
                Catch ex As Exception

                End Try

            Next
        End If
    End Sub

    ''' <summary>
    ''' Walks the rows of tblCdx by position, up to the number of rows in davCdx. For each row it
    ''' divides aUni by that row's rate aTca, raised to at least 1, and rebuilds aExt. For example,
    ''' aUni 200, aTca 20 and aCan 3 give aUni 10 and aExt 30.
    ''' </summary>
    Private Sub Convierte_a_Dolares()
        If davCdx.Count > 0 Then
            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = dasCdx.Tables("tblCdx").Rows(intI)
                    ' strClave is overwritten with each row's item key. After the loop it no
                    ' longer holds the document key that Leer_Factura and Leer_Cdx use.
                    strClave = dr1("aIns")
                    decTca = dr1("aTca")
                    If decTca < 1 Then decTca = 1

                    dr1("aUni") = dr1("aUni") / decTca
                    dr1("aExt") = dr1("aUni") * dr1("aCan")
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next
        End If
    End Sub

    Private Sub Carga_controles()
        ' These slots must be filled before Autoriza_Opciones runs, because that method indexes
        ' ctrlMenu by intJ.
        ctrlMenu(1) = mnuAltIva
        ctrlMenu(2) = mnuAltPrv
        ctrlMenu(3) = mnuAltIns

    End Sub

    ''' <summary>
    ''' Maps each menu slot to a fixed flag position in modOpciones: slot 1 to position 9, slot 2 to
    ''' 6 and slot 3 to 5. Values of intJ above 3 match no Case and are skipped.
    ''' </summary>
    Private Sub Autoriza_Opciones()
        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1
                    intAut = 9
                    Autoriza_opcion()
                Case 2
                    intAut = 6
                    Autoriza_opcion()
                Case 3
                    intAut = 5
                    Autoriza_opcion()
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Uses intAut and intJ as set by the caller. A "1" at that position enables the menu. Any
    ''' other character disables it, and so does a string too short to reach the position, because
    ''' Mid then returns an empty string.
    ''' </summary>
    Private Sub Autoriza_opcion()
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub

#End Region

#Region " Clases "

#Region " Movimientos y Cでlculos "

    ''' <summary>
    ''' Stock is the initial balance plus entries minus exits for one item. It is divided by the
    ''' pack factor when packs apply.
    ''' </summary>
    Private Sub Exhibe_Existencia()
        'Busca cursores que ajusten al criterio del explorador y actualiza el contenido de la forma.

        strClaveIns = txtTipIns.Text + txtIns.Text
        ' The item key is the type box followed by the item box, and it drives both the movement
        ' query and the filters.
        strFilIns = "(aIns = " & PreparaStr(strClaveIns) & ")"
        strMov = "SELECT * FROM vwMov WHERE " & strFilIns & "ORDER BY aFec, aNum, aFac"

        Leer_Mov()

        'Calcula el inventario inicial (al menso que no se haya iniciado el año)
        strClave = strClaveIns
        Calcular_InvFisicoInicial()

        'Revisa las entradas y salidas del perよodo
        Calcular_EntradasSalidas()

        'Asigna los valores a las cajas de texto.
        decIni = decCanInvFisicoInicial

        ' For example, an initial balance of 100 with 40 in and 20 out gives 120. With the flag on
        ' and decFem 12, that shows as 10.0000.
        decExi = decIni + decEnt - decSal

        ' decFem is whatever value the pack step left. A division that throws makes the shown
        ' stock 0.
        If Mid(modVecCom, 173, 1) = "1" Or decFem > 1 Then
            Try
                decExi = decExi / decFem
            Catch ex As Exception
                decExi = 0
            End Try
        End If

        lblExi.Text = Format(decExi, "##0.0000")

    End Sub

    ''' <summary>
    ''' Runs the query text the caller left in strMov, with mTimeOut as the command timeout. It
    ''' keeps datMov and davMov for Calcular_EntradasSalidas.
    ''' </summary>
    Private Sub Leer_Mov()
        'Este procedimiento da de alta los movimientos del inventario en los cursores correspondientes

        Try
            'Conectate a la tabla
            cnnBDOpeMov.ConnectionString = modstrcnnBDOpe
            cnnBDOpeMov.Open()

            dapMov.SelectCommand = New SqlClient.SqlCommand(strMov, cnnBDOpeMov)
            dapMov.SelectCommand.CommandTimeout = mTimeOut
            dasMov = New DataSet
            'Llena el Dataset con la informaciど
            dapMov.Fill(dasMov, "tblMov")
            ' datMov is assigned only after Fill succeeds. If the query throws, datMov keeps the
            ' table from the previous call.
            datMov = dasMov.Tables("tblMov")
            If dasMov IsNot Nothing Then
                davMov = New DataView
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
        'Este procedimiento realiza los cらlculos para obtener el saldo inicial.

        'Llena la variable con el invtario inicial del aらo en curso
        Try
            'Conectate a la tabla
            cnnBDOpeIni.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIni.Open()

            ' The key joins the warehouse and the item. For example, warehouse "01" and item
            ' "A100" give "01A100".
            strIni = "SELECT * FROM vwIfi2 WHERE aCve = " + PreparaStr(modAlmCom + strClave)
            dapIni.SelectCommand = New SqlClient.SqlCommand(strIni, cnnBDOpeIni)
            dasIni = New DataSet
            'Llena el Dataset con la informaciど
            dapIni.Fill(dasIni, "tblIni")
            datIni = dasIni.Tables("tblIni")
            If dasIni IsNot Nothing Then
                davIni = New DataView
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

        'LLena las variables con las cantidades del archivo de inicial

        Try
            ' Reads column Ini from the first row. No row, a null value or a failed query each
            ' give 0, so an item with no starting record starts from zero.
            dr2 = dasIni.Tables("tblIni").Rows(0)
            decCanInvFisicoInicial = dr2("Ini")
        Catch ex As Exception
            decCanInvFisicoInicial = 0
        End Try
    End Sub

    ''' <summary>
    ''' Both sums reuse strFiltro, so each filter must be built just before its own Compute.
    ''' </summary>
    Private Sub Calcular_EntradasSalidas()
        'Determina las entradas en la tabla de movimientos para el perよodo seleccionado
        Filtro_Entrada()

        Try
            ' Compute returns DBNull when no movement matches. The conversion then throws, and the
            ' Catch turns it into 0.
            decEnt = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            decEnt = 0
        End Try

        'Determina las salidas en la tabla de movimientos para el perよodo seleccionado
        Filtro_Salida()

        Try
            decSal = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            decSal = 0
        End Try
    End Sub

    Private Sub Filtro_Entrada()
        'Prepara el filtro para las cantidades de entrada del inventario con criterios establecidos en la forma general
        strFilTip = "(aTip = " & PreparaStr("C") & _
            " OR aTip = " & PreparaStr("E") & _
            " OR aTip = " & PreparaStr("N") & _
            " OR aTip = " & PreparaStr("R") & _
            " OR aTip = " & PreparaStr("I") & _
            " OR aTip = " & PreparaStr("G") & ")"

        strFilAlm = "(aAlo = " & PreparaStr(modAlmCom) & ")"
        strFilIns = "(aIns = " & PreparaStr(strClave) & ")"

        'Llena los artibutos del filtro
        Prepara_Filtro()
    End Sub

    Private Sub Filtro_Salida()
        'Prepara el filtro para las cantidades de salida del inventario con criterios establecidos en la forma general
        strFilTip = "(aTip = " & PreparaStr("F") & _
            " OR aTip = " & PreparaStr("S") & _
            " OR aTip = " & PreparaStr("D") & _
            " OR aTip = " & PreparaStr("T") & _
            " OR aTip = " & PreparaStr("V") & _
            " OR aTip = " & PreparaStr("M") & _
            " OR aTip = " & PreparaStr("K") & _
            " OR aTip = " & PreparaStr("P") & ")"

        strFilAlm = "(aAlo = " & PreparaStr(modAlmCom) & ")"
        strFilIns = "(aIns = " & PreparaStr(strClave) & ")"

        Prepara_Filtro()
    End Sub

    ''' <summary>
    ''' Joins the item, type and warehouse clauses with AND and skips empty parts. The result looks
    ''' like "(aIns = ...) AND (aTip = ... OR ...) AND (aAlo = ...)".
    ''' </summary>
    Private Sub Prepara_Filtro()
        strFiltro = ""
        If strFilIns <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilIns
            Else
                strFiltro = strFiltro & " AND " & strFilIns
            End If
        End If

        If strFilTip <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilTip
            Else
                strFiltro = strFiltro & " AND " & strFilTip
            End If
        End If

        ' This test checks modAlmCom, not strFilAlm, so a blank warehouse drops the warehouse
        ' clause and counts movements from every warehouse.
        If modAlmCom <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilAlm
            Else
                strFiltro = strFiltro & " AND " & strFilAlm
            End If
        End If

    End Sub

    ''' <summary>
    ''' Loads every vwOco row ordered by aFac and shows the row count in lblDoc.
    ''' </summary>
    Private Sub Exhibe_Docs()

        'Exhibe los documentos de consumo que se han capturado

        Try
            'Conectate a la tabla vwOco
            cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeDoc.Open()

            strDoc = "SELECT * FROM vwOco " & " ORDER BY aFac"

            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
            dasDoc = New DataSet
            dapDoc.Fill(dasDoc, "tabDoc")
            datDoc = dasDoc.Tables("tabDoc")
            If dasDoc IsNot Nothing Then
                davDoc = New DataView
                davDoc = dasDoc.Tables("tabDoc").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapDoc.Dispose()
            dasDoc.Dispose()
            cnnBDOpeDoc.Close()
            cnnBDOpeDoc.Dispose()
        End Try
        lblDoc.Text = davDoc.Count.ToString
    End Sub

#End Region

#Region " Cursores auxiliares "

    ''' <summary>
    ''' Loads a second copy of the same vwMoc lines into davCdx2, separate from the grid's davCdx.
    ''' The connection is not opened here; SqlDataAdapter.Fill opens a closed connection itself and
    ''' closes it again afterwards.
    ''' </summary>
    Private Sub Leer_Cdx2()
        Try
            strCdx2 = "SELECT * FROM vwMoc WHERE aCve = " & PreparaStr(strClave)
            dapCdx2.SelectCommand = New SqlClient.SqlCommand(strCdx2, cnnBDOpeCdx2)
            dasCdx2 = New DataSet
            dapCdx2.Fill(dasCdx2, "tblCdx2")
            If dasCdx2 IsNot Nothing Then
                davCdx2 = New DataView
                davCdx2 = dasCdx2.Tables("tblCdx2").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx2.Dispose()
            dasCdx2.Dispose()
        End Try
    End Sub

#End Region

#End Region

#Region " Parametros "

    ''' <summary>
    ''' Resets the bar to 0 with a range of 0 to intMax in steps of 1, so intMax must be set before
    ''' this call.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        'Este procedimiento actualiza los parametros de las clases.
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

#End Region

    Private Sub ConsultarOrdenesDeCompraToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Shows the warehouse lookup as a modal dialog and takes the chosen key from modClaveAlm.
        ' An empty key leaves txtAlm unchanged and returns focus to it.
        Dim frmAlm As New frmord_ConsultaAlmacen
        frmAlm.ShowDialog()
        If modClaveAlm = "" Then
            txtAlm.Focus()
            Exit Sub
        End If
        txtAlm.Text = modClaveAlm

    End Sub

    Private Sub txtAge_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAge.KeyDown


        If e.KeyCode = Keys.Enter Then
            ' Left-pads the agent key to four digits, so "7" becomes "0007". Reaching four
            ' characters also fires txtAge_TextChanged, which looks up the agent.
            txtAge.Text = StrDup(4 - Len(txtAge.Text), "0") & txtAge.Text
            txtTca.Focus()
        End If
    End Sub

    Private Sub txtAge_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAge.KeyPress
        ' Enter, Tab and Escape are swallowed here because Enter is acted on in KeyDown. Any other
        ' character that is neither a digit nor a control character is rejected.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtAge_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAge.TextChanged
        ' The lookup is skipped while bLoad is set and until the key has exactly four characters.
        If bLoad Then Exit Sub
        If Len(txtAge.Text) <> 4 Then Exit Sub

        strCveAge = txtAge.Text

        Leer_Agente()
        If bolExisteAge Then
            ErrorProv.SetError(txtAge, "")

            txtTca.Focus()
        Else

            Beep()
            ErrorProv.SetError(txtAge, "No existe el agente")
            txtAge.Focus()
        End If


    End Sub

    Private Sub Leer_Agente()
        Try
            ' Both results are cleared first, so a missing row or a failed query reports the agent
            ' as absent with an empty name.
            strNomAge = ""
            bolExisteAge = False
            'Conectate a la tabla OpeAge
            cnnBDOpeAge.ConnectionString = modstrcnnBDOpe
            cnnBDOpeAge.Open()

            strAge = "SELECT * FROM OpeAge WHERE OpeAge_Cve = " & PreparaStr(strCveAge)

            cmdAge = New SqlClient.SqlCommand(strAge, cnnBDOpeAge)
            dapAge.SelectCommand = New SqlClient.SqlCommand(strAge, cnnBDOpeAge)

            darAge = cmdAge.ExecuteReader

            If darAge.HasRows Then
                If darAge.Read Then
                    Try
                        strNomAge = darAge.GetString(1).Trim

                    Catch ex As Exception
                        strNomAge = ""
                    End Try
                    bolExisteAge = True
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdAge IsNot Nothing Then cmdAge.Dispose()
            dapAge.Dispose()
            If darAge IsNot Nothing Then darAge.Close()
            cnnBDOpeAge.Close()
            cnnBDOpeAge.Dispose()
        End Try
    End Sub

    Private Sub mnuConAge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConAge.Click
        Dim frmAge As New frmOrd_ConsultarAgentes
        frmAge.ShowDialog()
        If modClaveAge = "" Then
            txtAge.Focus()
            Exit Sub
        End If
        txtAge.Text = modClaveAge
        ' Pads the key the same way Enter does. Setting Text already fires the TextChanged lookup,
        ' and Leer_Agente then runs once more directly.
        txtAge.Text = StrDup(4 - Len(txtAge.Text), "0") & txtAge.Text
        strCveAge = txtAge.Text
        Leer_Agente()
        txtTca.Focus()

    End Sub

    Private Sub ConsultarAlmacenesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarAlmacenesToolStripMenuItem.Click
        ' Same flow as the handler above: a modal lookup, and an empty modClaveAlm returns focus
        ' to txtAlm without changing it.
        Dim frmAlm As New frmord_ConsultaAlmacen
        frmAlm.ShowDialog()
        If modClaveAlm = "" Then
            txtAlm.Focus()
            Exit Sub
        End If
        txtAlm.Text = modClaveAlm

    End Sub

End Class
End Namespace
