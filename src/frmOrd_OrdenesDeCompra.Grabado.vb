Imports System.Data.SqlClient

Namespace SelraRix
Partial Public Class frmOrd_OrdenesDeCompra
    Inherits System.Windows.Forms.Form

    Private bolFalloDoc As Boolean = False

    ''' <summary>
    ''' Clears the shared selection values, then lets the modal query dialog fill them. An empty
    ''' modClave means nothing was chosen. Otherwise every line of the chosen order is put in the
    ''' entry fields and added through Proceso_Registrar, as if it had been typed.
    ''' </summary>
    Private Sub mnuConOrdCom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConOrdCom.Click

        Cursor.Current = Cursors.WaitCursor

        modTip = 0
        modClave = ""
        mPrv = ""
        mReq = 0

        Dim frmOrd_ConsultarOrdCom As New frmOrd_ConsultarOrdCom()
        frmOrd_ConsultarOrdCom.ShowDialog()

        Cursor.Current = Cursors.Default

        If modClave = "" Then
            txtPrv.Focus()
        Else
            txtPrv.Text = mPrv

            ' Leer_Cdx3 fills davCdx3 with the lines of order modClave. If it fails, the view is
            ' empty and the loop below does not run.
            Leer_Cdx3()

            For intJ = 0 To davCdx3.Count - 1

                dr3 = dasCdx3.Tables("tabCdx3").Rows(intJ)

                Try : strClaveIns = dr3("aIns") : Catch ex As Exception : strClaveIns = "" : End Try
                Try : lblIns.Text = dr3("aTxt") : Catch ex As Exception : lblIns.Text = "" : End Try
                ' A missing or zero packing factor becomes 1. That keeps the division below from
                ' dividing by zero, and a factor of 1 leaves quantity and price unchanged.
                Try : decEmp = dr3("aFem") : Catch ex As Exception : decEmp = 1 : End Try
                If decEmp = 0 Then
                    decEmp = 1
                End If
                decFem = decEmp
                Try : strUco = dr3("aUco") : Catch ex As Exception : strUco = "" : End Try
                ' When aUem cannot be read, the unit label currently on screen is used instead.
                Try : strUem = dr3("aUem") : Catch ex As Exception : strUem = lblUni.Text.Trim : End Try
                Try : decCan = dr3("aCan") : Catch ex As Exception : decCan = 0 : End Try
                ' Con la posición 173 en "1", Verifica_Empaque2 ya dejó cantidad y precio en empaques
                If Mid(modVecCom, 173, 1) <> "1" And decFem > 1 Then
                    ' Base-unit values are shown per package here. For example, aCan 24, aFem 12
                    ' and aUni 5 give a quantity of 2 and a price of 60. The extended amount stays
                    ' 120 either way.
                    decCan = decCan / decFem
                End If
                txtCan.Text = Format(decCan, "#,##0.0000").ToString
                Try : lblUni.Text = dr3("aUco") : Catch ex As Exception : lblUni.Text = "" : End Try
                Try : decUni = dr3("aUni") : Catch ex As Exception : decUni = 0 : End Try
                If Mid(modVecCom, 173, 1) <> "1" And decFem > 1 Then
                    decUni = decUni * decFem
                End If
                txtUni.Text = Format(decUni, "#,##0.00").ToString
                Try : decExt = dr3("aExt") : Catch ex As Exception : decExt = 0 : End Try
                txtUni.Text = Format(decUni, "#,##0.0000").ToString
                Try : strTiv = dr3("aTiv") : Catch ex As Exception : strTiv = "" : End Try

                Definir_DecIvaIns()
                ' Registra_EnGrid multiplies the quantity back by decFem and divides the price by
                ' it. For example, 2 packages at 60 go back to 24 units at 5, so the row stored in
                ' davCdx is again in base units.
                Proceso_Registrar()

            Next intJ
            txtTipIns.Focus()

        End If

    End Sub

    ''' <summary>
    ''' Reads the lines of order modClave from vwMoc on a dedicated connection, which is closed in
    ''' Finally. Verifica_Empaque2 runs only after a successful fill. On error, davCdx3 is set to an
    ''' empty view so the caller's loop is skipped.
    ''' </summary>
    Private Sub Leer_Cdx3()

        Try
            cnnBDOpeCdx3.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx3.Open()
            strCdx3 = "SELECT * FROM vwMoc WHERE aCve = " + PreparaStr(modClave)
            dapCdx3.SelectCommand = New SqlCommand(strCdx3, cnnBDOpeCdx3)
            dasCdx3 = New DataSet
            dapCdx3.Fill(dasCdx3, "tabCdx3")
            If dasCdx3 IsNot Nothing Then
                davCdx3 = New DataView
                davCdx3 = dasCdx3.Tables("tabCdx3").DefaultView
                Verifica_Empaque2()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
            davCdx3 = New DataView
        Finally
            dapCdx3.Dispose()
            dasCdx3.Dispose()
            cnnBDOpeCdx3.Close()
            cnnBDOpeCdx3.Dispose()
        End Try

    End Sub

    Private Sub mnuModOrdCom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuModOrdCom.Click

        Cursor.Current = Cursors.WaitCursor

        Dim frmOrd_ManModOrdCom As New frmOrd_ManModOrdCom()
        frmOrd_ManModOrdCom.ShowDialog()

        Cursor.Current = Cursors.Default

        txtPrv.Focus()

    End Sub

    Private Sub mnuBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBorrar.Click

        Cursor.Current = Cursors.WaitCursor

        Dim frmOrd_ManBorOrdCom As New frmOrd_ManBorOrdCom()
        frmOrd_ManBorOrdCom.ShowDialog()

        Cursor.Current = Cursors.Default

        txtPrv.Focus()

    End Sub

    ''' <summary>
    ''' Both Click and DoubleClick come here. HitTest gives Row -1 for the header or empty grid
    ''' area, so only a click on a data row loads that line for editing.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick, grdCdx.Click

        Dim hti As DataGrid.HitTestInfo
        hti = grdCdx.HitTest(grdCdx.PointToClient(Cursor.Position))
        If hti.Row <> -1 Then
            GridCdx_Clic()
        End If

    End Sub

    ''' <summary>
    ''' Loads the selected line into the entry fields and switches to edit mode. Setting bolNuevoCdx
    ''' to False makes the next Registra_EnGrid overwrite this row instead of appending one. Saving
    ''' the whole order stays disabled until the line is saved or deleted.
    ''' </summary>
    Private Sub GridCdx_Clic()

        Dim intRenglon As Integer
        ' The current row index is saved before the totals are recalculated and restored after, so
        ' the row read below is the one that was clicked.
        intRenglon = grdCdx.CurrentRowIndex
        Calcula_total()
        Calcula_TotalExt()
        grdCdx.CurrentRowIndex = intRenglon

        If davCdx.Count > 0 Then

            strClaveIns = davCdx(grdCdx.CurrentRowIndex)("aIns").ToString.Trim
            txtTipIns.Text = Mid(strClaveIns, 1, 1)
            txtIns.Text = Mid(strClaveIns, 2)
            lblIns.Text = davCdx(grdCdx.CurrentRowIndex)("aTxt").ToString.Trim

            Try
                If IsDBNull(davCdx(grdCdx.CurrentRowIndex)("aFem")) = False Then
                    decFem = davCdx(grdCdx.CurrentRowIndex)("aFem")
                Else
                    decFem = 1
                End If
            Catch ex As Exception
                decFem = 1
            End Try

            ' This is the reverse of Registra_EnGrid: the quantity is divided by the factor and
            ' the price multiplied by it. For example, aCan 24 and aUni 5 with aFem 12 show as 2
            ' at 60.
            If Mid(modVecCom, 173, 1) = "1" Or decFem > 1 Then
                decCan = CDec(davCdx(grdCdx.CurrentRowIndex)("aCan")) / decFem
                txtCan.Text = Format(decCan, "##0.0000").ToString
                decUni = CDec(davCdx(grdCdx.CurrentRowIndex)("aUni")) * decFem
                txtUni.Text = Format(decUni, "##0.0000").ToString
                lblUni.Text = davCdx(grdCdx.CurrentRowIndex)("aUem")

                ' With flag 173 on but a factor of 1 or less, the purchase unit aUco is shown
                ' instead of aUem.
                If decFem <= 1 Then
                    lblUni.Text = davCdx(grdCdx.CurrentRowIndex)("aUco")
                End If

            Else

                txtCan.Text = Format(CDec(davCdx(grdCdx.CurrentRowIndex)("aCan")), "##0.0000").ToString
                txtCan.Text = Format(CDec(davCdx(grdCdx.CurrentRowIndex)("aCan")), "##0.0000").ToString
                txtUni.Enabled = True
                txtUni.Text = Format(CDec(davCdx(grdCdx.CurrentRowIndex)("aUni")), "##0.0000").ToString
                lblUni.Text = davCdx(grdCdx.CurrentRowIndex)("aUco")

            End If

            If Mid(modVecCom, 23, 1) = "1" Then
                Exhibe_Existencia()
            End If

            Autoriza_Unitario()

            grdCdx.Select(grdCdx.CurrentRowIndex)
            btnBorrar.Visible = True
            btnGrabar.Visible = True
            ActivarInactivar_Grabar(False)
            bolNuevoCdx = False
            txtCan.Focus()

        End If

    End Sub

    ''' <summary>
    ''' Resets the header fields and the capture grid format. Saving stays enabled only when lines
    ''' remain in davCdx.
    ''' </summary>
    Private Sub Proceso_cancelar()

        Inicializar_Campos()
        Exhibe_Parametros()
        Carga_FormatoCdx()
        If davCdx.Count > 0 Then
            ActivarInactivar_Grabar(True)
        Else
            ActivarInactivar_Grabar(False)
        End If
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        btnLimpiar.Visible = False
        txtFac.Focus()

    End Sub

    ''' <summary>
    ''' Used after a line is edited or re-entered. Registra_EnGrid decides between updating and
    ''' appending from bolNuevoCdx.
    ''' </summary>
    Private Sub Proceso_BorraModifica()

        Registra_EnGrid()
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        Inicializar_Insumo()
        txtTipIns.Focus()

    End Sub

    Private Sub Proceso_Registrar()

        Try
            ' A price that cannot be converted becomes 0. It is reformatted to four decimals
            ' because Registra_EnGrid reads txtUni again.
            decUni = txtUni.Text
        Catch ex As Exception
            decUni = 0
        End Try
        txtUni.Text = Format(decUni, "#,##0.0000").ToString
        decExt = decCan * decUni
        Registra_EnGrid()
        Nuevo_Insumo()

    End Sub

    Private Sub Nuevo_Insumo()

        Inicializar_Insumo()
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        btnLimpiar.Visible = False
        ActivarInactivar_Grabar(True)
        txtTipIns.Focus()

    End Sub

    ''' <summary>
    ''' Converts the entered package quantity and price to base units, then appends a row when
    ''' bolNuevoCdx is True or overwrites the current grid row otherwise. Afterwards it recalculates
    ''' totals and sets bolNuevoCdx to True, so the next entry is appended.
    ''' </summary>
    Private Sub Registra_EnGrid()

        Tipo_de_Cambio()

        Try
            lblUni.Text = strUco
        Catch ex As Exception

        End Try
        ' With flag 173 on or a factor above 1, the screen holds packages. For example, 2 at 60
        ' with decFem 12 are stored as 24 at 5. Otherwise the text is stored as typed.
        If Mid(modVecCom, 173, 1) = "1" Or decFem > 1 Then
            decCan = CDec(txtCan.Text) * decFem
            decUni = CDec(txtUni.Text) / decFem
        Else
            decCan = txtCan.Text
            decUni = txtUni.Text
        End If

        ' The conversion does not change the extended amount: 24 × 5 and 2 × 60 both give 120.
        decExt = decUni * decCan

        If bolNuevoCdx Then

            grdCdx.DataSource = Nothing ' en Mono, el primer renglón que aparece en la lista ligada deja la rejilla sin seguir CurrentRowIndex
            Try

                davCdx.AllowNew = True ' Vista_Captura la deja sin renglón nuevo mientras está vacía
                Dim rwvFila As DataRowView = davCdx.AddNew
                rwvFila.BeginEdit()
                rwvFila.Item("aIns") = strClaveIns.Trim
                rwvFila.Item("aTxt") = lblIns.Text.Trim
                rwvFila.Item("aCan") = decCan
                rwvFila.Item("aUco") = lblUni.Text.Trim
                rwvFila.Item("aUni") = decUni
                rwvFila.Item("aExt") = decExt
                rwvFila.Item("aTiv") = strTiv
                ' Line VAT is the extended amount times decIvaIns percent. For example, 120 at 16
                ' gives 19.2. New rows start with aSur at 0.
                rwvFila.Item("aIva") = decExt * decIvaIns / 100
                rwvFila.Item("aSur") = 0
                rwvFila.Item("aUem") = strUem
                rwvFila.Item("aFem") = decFem
                rwvFila.EndEdit()

            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
            grdCdx.DataSource = davCdx

        Else

            ' An edit rewrites only the columns listed here, so the row keeps its existing aTiv
            ' and aSur.
            Try

                davCdx(grdCdx.CurrentRowIndex)("aIns") = strClaveIns.Trim
                davCdx(grdCdx.CurrentRowIndex)("aTxt") = lblIns.Text.Trim
                davCdx(grdCdx.CurrentRowIndex)("aCan") = decCan
                davCdx(grdCdx.CurrentRowIndex)("aUco") = lblUni.Text.Trim
                davCdx(grdCdx.CurrentRowIndex)("aUni") = decUni
                davCdx(grdCdx.CurrentRowIndex)("aExt") = decExt
                davCdx(grdCdx.CurrentRowIndex)("aIva") = decExt * decIvaIns / 100
                davCdx(grdCdx.CurrentRowIndex)("aUem") = strUem
                davCdx(grdCdx.CurrentRowIndex)("aFem") = decFem

            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try

        End If

        Calcula_total()
        Calcula_TotalExt()
        bolNuevoCdx = True

    End Sub

    ''' <summary>
    ''' Steps run in order: convert dollars to pesos, write header and lines through Grabar_Doc,
    ''' optionally create a CSV and email it, then mark the source document. bolFalloDoc is cleared
    ''' first, so a failure in Grabar_Doc stops everything after it.
    ''' </summary>
    Private Sub Proceso_Grabar()

        If radD.Checked Then
            Convierte_a_Pesos()
        End If

        strClavePol = ""

        bolFalloDoc = False
        Grabar_Doc()
        If bolFalloDoc Then
            Exit Sub
        End If

        ' The CSV and email step runs only when flag 91 of modVecFac is on and bolImp is False.
        If Mid(modVecFac, 91, 1) = "1" And bolImp = False Then

            Crear_DocCsv() 'csv

            'Enviar correo unto con el xml y con el pdf
            Try
                strEmail1 = strEmail1.Trim
            Catch ex As Exception
                strEmail1 = ""
            End Try

            ' Mail is sent only when strEmail1 is non-empty. bolInter, left by Enviar_Email2,
            ' selects the strMensaje text that Grabar_Mail records. The "sending" form is shown
            ' during the send and disposed after.
            If Len(strEmail1) > 0 Then

                'Exhibe mensaje de en email
                Dim frmOrd_ManEnviando As New frmOrd_ManEnviando()
                frmOrd_ManEnviando.Show("Enviando Email...")

                Enviar_Email2()

                If bolInter = False Then

                    Beep()
                    MessageBox.Show("Hay problemas con el internet." + Chr(13) +
                                    "No se envió el correo electrónico.", "Correo electrónico no enviado...",
                                     MessageBoxButtons.OK, MessageBoxIcon.Information)

                    strMensaje = "No se envió correo.  Error en internet - Ord."

                Else

                    strMensaje = "Documento PDF enviado - Ord."

                End If

                frmOrd_ManEnviando.Hide()
                frmOrd_ManEnviando.Dispose()

                Grabar_Mail()

            End If

        End If

        ' Runs only when lblOc holds text and bolImp is False. The document whose key is modClave
        ' then gets its Sfa field set to "0".
        If lblOc.Text <> "" And bolImp = False Then
            Actualizar_StatusFac2()
        End If

        Beep()

    End Sub

    Private Sub Actualizar_StatusFac2()

        strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString

        Try

            ' When lblTitOc reads "Pedido", the OpePre row is updated with a parameterized command
            ' on its own open connection. Otherwise the OpeOco row is updated through
            ' Actualiza_datos.
            If lblTitOc.Text = "Pedido" Then
                ' Un presupuesto cargado es un renglón de OpePre (vwPre): se marca ahí, no en OpeOco.
                cnnBDOpe.ConnectionString = modstrcnnBDOpe
                cnnBDOpe.Open()
                cmdDatos = New SqlCommand("UPDATE OpePre SET OpePre_Sfa = @Sfa WHERE OpePre_Cve = @Cve", cnnBDOpe)
                cmdDatos.Parameters.AddWithValue("@Sfa", "0")
                cmdDatos.Parameters.AddWithValue("@Cve", modClave)
                cmdDatos.ExecuteNonQuery()
                ' Leaving here still runs Finally, which disposes dapOc and closes cnnBDOpe.
                Exit Sub
            End If

            strOc = "UPDATE OpeOco SET " +
                    "OpeOco_Sfa = " + PreparaStr("0") +
                    " WHERE OpeOco_Cve = " + PreparaStr(modClave)
            dapOc.UpdateCommand = New SqlCommand(strOc, cnnBDOpe)

            strDatos = strOc
            Actualiza_datos()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error",
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapOc.Dispose()
            cnnBDOpe.Close()
        End Try

    End Sub

    Private Sub Finalizar_grabar()

        Inicializar_Campos()
        Exhibe_Parametros()
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        btnLimpiar.Visible = False
        Carga_FormatoCdx()

        If davCdx.Count > 0 Then
            ActivarInactivar_Grabar(True)
        Else
            ActivarInactivar_Grabar(False)
        End If

        txtFac.Focus()

    End Sub

    ''' <summary>
    ''' Maps the type combo to a letter, gets a new folio from a stored procedure, and builds the
    ''' key from the year plus the folio. It updates OpeOco when bolExisteDoc is set; otherwise it
    ''' inserts the header and logs an activity. Then it writes the lines. Any exception sets
    ''' bolFalloDoc and skips Grabar_Cdx.
    ''' </summary>
    Private Sub Grabar_Doc()

        Select Case cmbTip.SelectedIndex
            Case 0
                strTip = "C"
            Case 1
                strTip = "E"
            Case 2
                strTip = "N"
            Case 3
                strTip = "F"
            Case 4
                strTip = "S"
            Case 5
                strTip = "D"
            Case 6
                strTip = "T"
            Case 7
                strTip = "R"
            Case 8
                strTip = "V"
            Case 9
                strTip = "M"
            Case 10
                strTip = "I"
            Case 11
                strTip = "K"
            Case 12
                strTip = "P"
            Case 13
                strTip = "G"
            ' An index outside 0 to 13, including -1 for no selection, leaves strTip empty.
            Case Else
                strTip = ""
        End Select

        Tipo_de_Cambio()

        If radP.Checked Then
            strMon = "0"
        Else
            strMon = "1"
        End If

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

        ' With dollars selected, the VAT amount is converted with the decTca obtained by
        ' Tipo_de_Cambio.
        If radD.Checked Then
            decIva = decIva * decTca
        End If

        strClave = modAno + txtFac.Text.Trim

        If bolImp = False Then

            strIncFolio = "EXEC dbo.sp_FolioOco "
            Genera_folio()

            ' Regular orders use a six-digit folio with zeros on the left. For example, intFolio
            ' 57 gives "000057", and the key is the four-character modAno followed by it.
            ' Mid(strClave, 5, 6) later takes those six digits back out.
            strClave = modAno + StrDup(6 - Len(intFolio.ToString), "0") + intFolio.ToString
            strFolio = StrDup(6 - Len(intFolio.ToString), "0") + intFolio.ToString

            txtFac.Text = strFolio

        Else

            strIncFolio = "EXEC dbo.sp_FolioImp "
            Genera_folio()
            ' Orders with bolImp set use a separate folio series: "1" plus five digits. For
            ' example, intFolio 57 gives "100057".
            strClave = modAno + "1" + StrDup(5 - Len(intFolio.ToString), "0") + intFolio.ToString
            strFolio = "1" + StrDup(5 - Len(intFolio.ToString), "0") + intFolio.ToString
            txtFac.Text = strFolio

        End If

        If chkFac.Checked Then
            staFac = "1"
        Else
            staFac = "0"
        End If
        strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString

        ' The stored document date is today when the working year is the current year. Otherwise
        ' it uses today's day in month modMesOpe of year modAno, capped at the month length. For
        ' example, day 31 in month 02 of a non-leap year gives day 28.
        If modAno = Today.Year Then
            strFechaG2 = Format(CDate(Today.Date.ToShortDateString), "yyyyMMdd").ToString
        Else
            strFechaG2 = Format(DateSerial(modAno, StrDup(2 - Len(modMesOpe), "0") + modMesOpe, Math.Min(Today.Day, Date.DaysInMonth(CInt(modAno), CInt(modMesOpe)))), "yyyyMMdd").ToString
        End If

        Try


            If bolExisteDoc Then

                ' An update sets OpeOco_Fec from the picker date strFechaG. An insert stores
                ' strFechaG2 there and puts strFechaG in the authorization column.
                strCompras = "UPDATE OpeOco SET " +
                                "OpeOco_Num = " + PreparaStr(txtPrv.Text.Trim) +
                                " ,OpeOco_Fec = " + PreparaStr(strFechaG) +
                                " ,OpeOco_Tca = " + PreparaStr(decTca) +
                                " ,OpeOco_Piv = " + PreparaStr(decPiv) +
                                " ,OpeOco_Iva = " + PreparaStr(decIva) +
                                " ,OpeOco_Mon = " + PreparaStr(strMon) +
                                " ,OpeOco_Tiv = " + PreparaStr(txtTabIva.Text.Trim) +
                                " ,OpeOco_Sta = " + PreparaStr("0") +
                                " ,OpeOco_Sfa = " + PreparaStr(staFac) +
                                " ,OpeOco_Alm = " + PreparaStr(txtAlm.Text) +
                                " ,OpeOco_Age = " + PreparaStr(txtAge.Text) +
                               " WHERE OpeOco_Cve = " + PreparaStr(strClave)

                dapCompras.UpdateCommand = New SqlCommand(strCompras, cnnBDOpe)

                strDatos = strCompras
                Actualiza_datos()

            Else

                strCompras = "INSERT INTO OpeOco VALUES (" +
                                  PreparaStr(strClave) + "," +
                                  PreparaStr(txtPrv.Text.Trim) + "," +
                                  PreparaStr(strFechaG2) + "," +
                                  PreparaStr(decTca) + "," +
                                  PreparaStr(decPiv) + "," +
                                  PreparaStr(decIva) + "," +
                                  PreparaStr(strMon) + "," +
                                  PreparaStr(txtTabIva.Text.Trim) + "," +
                                  PreparaStr("0") + "," +               'Status del registro (0=Activo 1=Cancelada en COI)
                                  PreparaStr("__________") + "," +
                                  PreparaStr(strFechaG) + "," +         'fecha de autorización
                                  PreparaStr(staFac) + "," +            'Sta fac (1=autorizada(2011) 9=rechazada(2011) 0=no)
                                  PreparaStr(txtAlm.Text) + "," +       'Clave de almacén
                                  PreparaStr(txtAge.Text) + ")"         'Clave de agente

                dapCompras.InsertCommand = New SqlCommand(strCompras, cnnBDOpe)

                strDatos = strCompras
                Actualiza_datos()

                'Registra en actividades
                strTipo = "A"
                ' The provider code is compared as text, so the comparison is by character order,
                ' not numeric value.
                If txtPrv.Text >= "99000" Then
                    strActividad = "Alta: Requisición, Aut:" + staFac + "   " + Mid(strClave, 5, 6) + ", " + dtpFec.Value.ToShortDateString + ", " + txtPrv.Text + "  " + lblPrv.Text.Trim
                Else
                    strActividad = "Alta: Orden de Compra, Aut:" + staFac + "   " + Mid(strClave, 5, 6) + ", " + dtpFec.Value.ToShortDateString + ", " + txtPrv.Text + "  " + lblPrv.Text.Trim
                End If
                ' strTipo and strActividad must be set before this call.
                Registra_seguridad()

                Beep()

            End If

        Catch ex As Exception
            ' Setting bolFalloDoc makes Proceso_Grabar stop. Exit Sub skips Grabar_Cdx, so no
            ' lines are written, while Finally still disposes dapCompras.
            MessageBox.Show("Error al grabar cliente: " + CStr(Err.Number) + " " + Err.Description,
                            "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolFalloDoc = True
            Exit Sub
        Finally
            dapCompras.Dispose()
        End Try

        ' Lines are written only after the header statement has completed without an exception.
        Grabar_Cdx()

    End Sub

End Class
End Namespace
