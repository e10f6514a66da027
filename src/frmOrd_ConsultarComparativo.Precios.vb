' Builds a purchase-comparison screen for a tender ("concurso"). It loads the tender, its
' participating suppliers and their quoted prices per item, marks the cheapest supplier for each
' item and adds that item's cost to the chosen supplier's total. It also decides whether purchase
' orders may still be generated, and prints or emails an order. Data passes between methods
' through shared form fields (dr1, intBajo, decPre, decBajo, strPos, strClavePrv, strClaveIns,
' decCant, intI, modTot), so the order of calls within the loading chain matters. Suppliers are
' addressed by a 1-based position from "01" to "10", matching the columns aP01 to aP10.
Imports System.Data.SqlClient

Namespace SelraRix
Partial Public Class frmOrd_ConsultarComparativo
    Inherits System.Windows.Forms.Form

    Private Sub frmCom_ConsultarCompras_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Both keys are cleared so that values left by an earlier lookup form are not taken for a
        ' new selection.
        modClaveIns = ""
        modClave = ""
        ' bolLoad makes txtConc_TextChanged exit early while the filters are initialised, so the
        ' loading chain does not start on a half-built form.
        bolLoad = True
        Call Inicializar_filtros()
        bolLoad = False

        Call Tool_tips()
        modStrSort = ""

        Call Leer_Parametros()
        Call Leer_Concursos()
        ' bolLoad is already False here, so if strConcurso's length equals txtConc.MaxLength, the
        ' TextChanged handler runs its own loading chain before Carga_Inicial.
        txtConc.Text = strConcurso
        Call Carga_Inicial()
        txtAge.Text = modAge

        ' ---- centra y ajusto posición de formulario y grid
        Dim rf As New claseResizeForm()
        rf.ResizeForm(Me, mWidht, mHeight)
        ' The grid to adjust is chosen by assigning mGrd before each ResizeGrid call, once for
        ' grdCdx and once for grdPrv.
        mGrd = grdCdx
        rf.ResizeGrid()
        mGrd = grdPrv
        rf.ResizeGrid()

        Me.CenterToScreen()

        '---- logotipo de la empresa
        Dim oLogoSierra As New claseLogoSierra

        oLogoSierra.clase_ExhibeLogo()
        ' If the logo or icon cannot be assigned, the error is swallowed and the form keeps its
        ' default image and icon.
        Try
            Me.PicLogo.Image = oLogoSierra.clase_picLogo1c
        Catch ex As Exception
        End Try

        '  icono del formulario
        Try
            Me.Icon = oLogoSierra.clase_icon
        Catch ex As Exception
        End Try


        txtConc.Focus()


    End Sub

    ''' <summary>
    ''' The order is required: Leer_PrvConc fills davPrvConc and modPrv before prices are matched to
    ''' suppliers, and Leer_OrdenCompra runs last in the chain.
    ''' </summary>
    Private Sub Carga_Inicial()
        Call Leer_Conc()

        Call Leer_PrvConc()
        Call Leer_InsConc()
        Call Exhibe_Comparativo()
        Call Cargar_Precios()
        Call Leer_OrdenCompra()

    End Sub

    Private Sub Imprimir_OrdenDeCompra()

        Cursor.Current = Cursors.WaitCursor

        ' strMon "0" means pesos, and any other value is printed as dollars.
        If strMon = "0" Then
            modMoneda = "PESOS"
        Else
            modMoneda = "DOLARES"
        End If
        modDecIva = decTotIva
        '---- limpio los campos  
        modStaRei = ""              'Composición del reporte:
        modMsgTra = ""              ' Mensaje especial para reporte
        '----        
        modRep = 37
        strCveAge = txtAge.Text
        Call Leer_Agente()
        mAgente = "ORDENADO POR:  " & strCveAge & "  " & strNomAge
        strCveAlm = txtAlm.Text
        Call Leer_Alm()
        mAlm = " " & strCveAlm & "  " & strNomAlm
        ' Character 102 of modVecCom is checked before 103, so when both are "1" the footer names
        ' the server copy. The email below is still sent whenever character 103 is "1" and
        ' strEmail1 is not empty.
        If Mid(modVecCom, 102, 1) = "1" Then
            mMail = "Documento PDF grabado en servidor " & mUrlSvrCorp
            strMensaje = "Documento PDF grabado en " & mUrlSvrCorp & " - Ord."
        ElseIf Mid(modVecCom, 103, 1) = "1" Then
            mMail = "Documento PDF enviado a: " & strEmail1.Trim
            strMensaje = "Documento PDF enviado a: " & strEmail1.Trim & " - Ord."
        Else
            mMail = ""
        End If
        ' Mid from position 5 drops the first four characters of the order key.
        mFac = Mid(strClaveOC, 5)
        mFec = Format(Now.Date, "dd-MM-yyyy").ToString
        Call Leer_OC()

        modDataView = davOC
        Dim frm As New frmOrd_ImpReportes
        frm.ShowDialog()
        Cursor.Current = Cursors.Default
        strTipo = "R"
        strActividad = "Reporte: Orden de Compra   " & _
                        StrDup(6 - Len(intFolio.ToString), "0") & intFolio.ToString & _
                        ", " & dtpFec.Value.ToShortDateString & _
                        "Concurso " & _
                        txtConc.Text & " " & _
                        dtpFec.Value.ToShortDateString & _
                        ", " & _
                        strClavePrv & _
                        "  " & _
                        strNomPrv
        ' strTipo and strActividad must be set before this call, because they are handed over to
        ' it through shared fields.
        Call Registra_seguridad()


        If Len(strEmail1) > 0 Then
            If Mid(modVecCom, 103, 1) = "1" Then
                Dim frm2 As New frmOrd_ManEnviando
                frm2.Show("Enviando Email...")
                Call Enviar_Email3()
                ' bolInter, left by Enviar_Email3, selects which message Grabar_Mail records.
                If bolInter = False Then
                    strMensaje = "No se envió correo.  Error en internet - Ord."
                Else
                    strMensaje = "Documento PDF enviado - Ord."
                End If
                Call Grabar_Mail()
                frm2.Hide()
                frm2.Dispose()
            End If
        End If
    End Sub

#Region "Concursos"


    ''' <summary>
    ''' Looks up the warehouse in strCveAlm and sets strNomAlm from column 1, or to an empty string
    ''' when that column cannot be read as a string. bolExisteAlm stays False when no row matches.
    ''' </summary>
    Private Sub Leer_Alm()
        Try
            bolExisteAlm = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = " & PreparaStr(strCveAlm)
            cmdAlm = New SqlCommand(strAlm, cnnBDOpe)
            dapAlm.SelectCommand = New SqlCommand(strAlm, cnnBDOpe)
            darAlm = cmdAlm.ExecuteReader
            If darAlm.HasRows Then
                If darAlm.Read Then
                    Try
                        strNomAlm = darAlm.GetString(1).Trim
                    Catch ex As Exception
                        strNomAlm = ""
                    End Try
                    bolExisteAlm = True
                End If
            End If
        Catch Mye As Exception
            MessageBox.Show(Mye.Message.ToString)
        Finally
            cmdAlm.Dispose()
            dapAlm.Dispose()
            If darAlm IsNot Nothing Then darAlm.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Loading only starts once the text reaches MaxLength, so typing a partial number does
    ''' nothing. An unknown tender only shows the error and leaves the grids as they were.
    ''' </summary>
    Private Sub txtConc_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtConc.TextChanged

        If bolLoad Then Exit Sub
        If Len(txtConc.Text) <> txtConc.MaxLength Then
            Exit Sub
        End If
        Call Leer_Conc()
        If bolExisteConc Then
            ErrorProv.SetError(txtConc, "")
            Call Inicializar_Vector()
            Call Leer_PrvConc()
            Call Leer_InsConc()
            Call Exhibe_Comparativo()
            Call Cargar_Precios()
            Call Leer_OrdenCompra()
            txtConc.Focus()
        Else
            Beep()
            ErrorProv.SetError(txtConc, "El concurso no existe")
            txtConc.Focus()
        End If
    End Sub

    Private Sub txtConc_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtConc.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtConc.Text) <> 0 Then
                ' Pads the number to six digits, for example "45" becomes "000045". The new text
                ' raises TextChanged, which then decides whether to load.
                txtConc.Text = StrDup(6 - Len(txtConc.Text), "0") & txtConc.Text
            Else
                txtConc.Focus()
            End If
        End If

    End Sub


    Private Sub txtConc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtConc.KeyPress

        ' Enter, Tab and Escape are marked handled so the text box does not process them. Apart
        ' from these, only digits and control keys such as Backspace get through.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
        Else
            e.Handled = True
        End If

    End Sub

    Private Sub mnuConConc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConConc.Click

        Dim frm As New frmOrd_ConsultarConcursos
        modRep = 10
        frm.ShowDialog()

        ' An empty modClave means the lookup was closed without a choice.
        If modClave = "" Then
            txtConc.Focus()
        Else
            ' Characters 5 to 10 are taken, matching the way strClaveConc is built as modAno
            ' followed by the six-digit number when modAno is four characters long.
            txtConc.Text = Mid(modClave, 5, 6)
        End If
    End Sub


    ''' <summary>
    ''' Sets bolExisteConc and shows the tender date from column 2 in dtpFec, falling back to today
    ''' when that value is not a date.
    ''' </summary>
    Private Sub Leer_Conc()

        strClaveConc = modAno & txtConc.Text
        Try
            bolExisteConc = False
            dasConc.Clear()
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strConc = "SELECT * FROM OpeCon WHERE OpeCon_Cve = " & _
                       PreparaStr(strClaveConc)
            cmdConc = New SqlCommand(strConc, cnnBDOpe)
            dapConc.SelectCommand = New SqlCommand(strConc, cnnBDOpe)
            darConc = cmdConc.ExecuteReader
            If darConc.HasRows Then
                If darConc.Read Then
                    Try
                        dtpFec.Text = darConc.GetDateTime(2).ToShortDateString
                    Catch ex As Exception
                        dtpFec.Text = Today.ToShortDateString
                    End Try
                    bolExisteConc = True
                End If
            End If
        Catch Mye As Exception
            MessageBox.Show(Mye.Message.ToString)
        Finally
            cmdConc.Dispose()
            dapConc.Dispose()
            If darConc IsNot Nothing Then darConc.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Only the first row of vwCon ordered by aFol is read. Its column 2 becomes the default
    ''' tender, or "000001" when that value cannot be read as a string. When there are no rows,
    ''' strConcurso keeps its previous value.
    ''' </summary>
    Private Sub Leer_Concursos()

        Try
            bolExisteConc = False
            dasConc.Clear()
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strConc = "SELECT * FROM vwCon ORDER BY aFol"

            cmdConc = New SqlCommand(strConc, cnnBDOpe)
            dapConc.SelectCommand = New SqlCommand(strConc, cnnBDOpe)
            darConc = cmdConc.ExecuteReader
            If darConc.HasRows Then
                If darConc.Read Then
                    Try
                        strConcurso = darConc.GetString(2).Trim
                    Catch ex As Exception
                        strConcurso = "000001"
                    End Try
                    bolExisteConc = True
                End If
            End If
        Catch Mye As Exception
            MessageBox.Show(Mye.Message.ToString)
        Finally
            cmdConc.Dispose()
            dapConc.Dispose()
            If darConc IsNot Nothing Then darConc.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' After filling the grid, Asignar_Proveedores copies the suppliers into modPrv. This runs even
    ''' if the query failed, in which case the view from the earlier load is used.
    ''' </summary>
    Private Sub Leer_PrvConc()
        ' Proveedores que participaron en el concurso y sus cotizaciones
        strClaveConc = modAno & txtConc.Text
        Try
            dasPrvConc.Clear()
            cnnBDOpePrvConc.ConnectionString = modstrcnnBDOpe
            cnnBDOpePrvConc.Open()
            strPrvConc = "SELECT * FROM vwPco WHERE aCve  = " & _
                           PreparaStr(strClaveConc) & _
                         " ORDER BY aPos"
            dapPrvConc.SelectCommand = New SqlClient.SqlCommand(strPrvConc, cnnBDOpePrvConc)
            dasPrvConc = New DataSet
            dapPrvConc.Fill(dasPrvConc, "tblPrvConc")
            davPrvConc = New DataView
            With dasPrvConc.Tables("tblPrvConc")
                davPrvConc = .DefaultView
            End With
            grdPrv.DataSource = Vista_Rejilla(davPrvConc)
        Catch err As Exception
            MessageBox.Show(err.Message.ToString)
        Finally
            dapPrvConc.Dispose()
            cnnBDOpePrvConc.Close()
            cnnBDOpePrvConc.Dispose()
        End Try
        Call Asignar_Proveedores()
    End Sub

    Private Sub Leer_OrdenCompra()

        strClaveConc = modAno & txtConc.Text
        ' Any error here is swallowed, and bolExisteOco stays False, so the checks below behave as
        ' if no order existed.
        Try
            bolExisteOco = False
            cnnBDOpeOco.ConnectionString = modstrcnnBDOpe
            cnnBDOpeOco.Open()
            strOco = "SELECT * FROM OpeOco WHERE OpeOco_Conc = " & PreparaStr(strClaveConc)
            cmdOco = New SqlCommand(strOco, cnnBDOpeOco)
            dapOco.SelectCommand = New SqlCommand(strOco, cnnBDOpeOco)
            darOco = cmdOco.ExecuteReader
            If darOco.HasRows Then
                bolExisteOco = True
            End If
        Catch
        Finally
            cmdOco.Dispose()
            dapOco.Dispose()
            If darOco IsNot Nothing Then darOco.Close()
            cnnBDOpeOco.Close()
            cnnBDOpeOco.Dispose()
        End Try
        ' Generating is blocked if any order row already exists for the tender, then if modTotal
        ' is 0. Only otherwise is the button enabled and the error cleared.
        If bolExisteOco Then
            GenerarToolStripButton.Enabled = False
            GenerarToolStripButton.ToolTipText = "Las órdenes de compra de este" & vbCr & _
                    "concurso, ya fueron creadas."
            Beep()
            ErrorProv.SetError(txtConc, "Las órdenes de compra de este" & vbCr & _
                    "concurso, ya fueron creadas.")
        ElseIf modTotal = 0 Then
            GenerarToolStripButton.Enabled = False
            GenerarToolStripButton.ToolTipText = "Este concurso no tiene cotizaciones" & vbCr & _
                    "asignadas."
            Beep()
            ErrorProv.SetError(txtConc, "Este concurso no tiene cotizaciones" & vbCr & _
                    "asignadas.")
        Else
            GenerarToolStripButton.Enabled = True
            GenerarToolStripButton.ToolTipText = "Crear órdenes de compra."
            ErrorProv.SetError(txtConc, "")
        End If


    End Sub

    ''' <summary>
    ''' modPrv is 1-based: row 0 of the supplier table fills modPrv(1). A row whose aPrv or aNom
    ''' cannot be read leaves an empty string in its slot.
    ''' </summary>
    Private Sub Asignar_Proveedores()

        If davPrvConc.Count <= 0 Then Exit Sub

        For intI = 0 To davPrvConc.Count - 1
            Try
                dr3 = dasPrvConc.Tables("tblPrvConc").Rows(intI)
                Try
                    strClavePrv = dr3("aPrv")
                    strNomPrv = dr3("aNom")
                    modPrv(intI + 1) = strClavePrv & " " & strNomPrv
                Catch ex As Exception
                    modPrv(intI + 1) = ""
                End Try
            Catch r As Exception
                modPrv(intI + 1) = ""
            End Try
        Next

    End Sub


#End Region

    ''' <summary>
    ''' Loads the tender's item rows from vwMco and then computes modActual from them.
    ''' </summary>
    Private Sub Leer_InsConc()
        strClaveConc = modAno & txtConc.Text
        Try
            dasCdxIns.Clear()
            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()
            strCdxIns = "SELECT * FROM vwMco WHERE aCve = " & PreparaStr(strClaveConc)
            dapCdxIns.SelectCommand = New SqlClient.SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            dasCdxIns = New DataSet
            dapCdxIns.Fill(dasCdxIns, "tblCdxIns")
            If Not dasCdxIns Is Nothing Then
                davCdxIns = New DataView
                With dasCdxIns.Tables("tblCdxIns")
                    davCdxIns = .DefaultView
                End With
            End If
        Catch err As Exception
            MessageBox.Show(err.Message.ToString)
        Finally
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()
        End Try
        Call Calcular_TotalActual()
    End Sub

    ''' <summary>
    ''' modActual is reset only when there are rows, so with an empty view it keeps its previous
    ''' value. Rows whose aCan or aUni cannot be multiplied are skipped, for example 3 × 20 plus 2 ×
    ''' 5 gives 70.
    ''' </summary>
    Private Sub Calcular_TotalActual()

        ' Determina el valor actual

        If davCdxIns.Count > 0 Then
            modActual = 0
            For intI = 0 To davCdxIns.Count - 1
                Try
                    dr4 = dasCdxIns.Tables("tblCdxIns").Rows(intI)
                    modActual = modActual + (dr4("aCan") * dr4("aUni"))
                Catch ex As Exception
                End Try
            Next
        End If


    End Sub

    Private Sub Cargar_Precios()
        ' Verifica si hay cotizaciones para este concurso

        If davCdx.Count <= 0 Then Exit Sub

        ' intMax sizes the progress bar, which advances one step per item row.
        intMaxIns = davCdx.Count
        intMax = intMaxIns
        Call Parametros_ProgressBar()
        Call Iniciar_Totales()

        ' First pass: for each item, every supplier's quoted price is stored in its aPxx column,
        ' and the cheapest position is stored in aPos.
        For intI = 0 To davCdx.Count - 1
            PBar1.PerformStep()
            Try
                dr1 = dasCdx.Tables("tblCdx").Rows(intI)
                Try
                    strClaveIns = dr1("aIns")
                    decCant = dr1("aCan")

                    ' strClaveIns and decCant must be set first, because Carga_PreciosPorProveedor
                    ' and Leer_PrecioCotizado read them from these fields.
                    Call Carga_PreciosPorProveedor()

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Catch er1 As Exception
                MessageBox.Show(er1.Message.ToString)
            End Try
        Next

        ' Calcula el precio de cada item de acuerdo al proveedor con el precio más bajo
        Call Calcular_CompraPrv()
        Call Calcular_Total()
        PBar1.Visible = False

    End Sub

    ''' <summary>
    ''' Works on the item row held in dr1. decBajo and intBajo are reset per item so that each item
    ''' picks its own cheapest supplier.
    ''' </summary>
    Private Sub Carga_PreciosPorProveedor()

        If davPrvConc.Count <= 0 Then Exit Sub
        intMaxPrv = davPrvConc.Count

        ' Determina el precio más bajo de los que cotizaron.
        decBajo = 999999
        intBajo = 0
        For intJ = 0 To davPrvConc.Count - 1
            Try
                dr2 = dasPrvConc.Tables("tblPrvConc").Rows(intJ)
                Try
                    strClavePrv = dr2("aPrv")
                    strPos = dr2("aPos")
                    Call Leer_PrecioCotizado()
                    If Not bolExistePreCot Then
                        ' A supplier without a quote gets price 0 and keeps the cheapest found so
                        ' far. An item nobody quoted stays at position 0, which matches no case in
                        ' Calcular_TotalPrv, so it adds to no supplier total.
                        decPre = 0
                    End If
                    Call Asignar_Precio()
                    ' Written on every supplier iteration, so the row ends up holding the position
                    ' that is cheapest after all suppliers were checked.
                    dr1("aPos") = intBajo

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Catch r As Exception
                MessageBox.Show(r.Message.ToString)
            End Try
        Next


    End Sub

    ''' <summary>
    ''' Iniciar_Totales must run before the loop and not inside it, because it also uses the shared
    ''' counter intI.
    ''' </summary>
    Private Sub Calcular_CompraPrv()

        If davCdx.Count <= 0 Then Exit Sub

        ' Actualiza el precio unitario de acuerdo al proveedor que cotiza a precio más bajo
        intMaxIns = davCdx.Count
        intMax = intMaxIns
        Call Iniciar_Totales()
        For intI = 0 To davCdx.Count - 1
            PBar1.PerformStep()
            Try
                dr1 = dasCdx.Tables("tblCdx").Rows(intI)
                Try
                    strClaveIns = dr1("aIns")
                    decCant = dr1("aCan")
                    intBajo = dr1("aPos")
                    ' For example, with aPos 2, aCan 4 and aP02 10, modTot(2) grows by 40.
                    Call Calcular_TotalPrv()
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Catch r As Exception
                MessageBox.Show(r.Message.ToString)
            End Try
        Next
        Call Calcular_Total()

    End Sub

    ''' <summary>
    ''' The quote key is the supplier key followed by modAno and the tender number. Only the first
    ''' matching row is read, and its column 4 is the price.
    ''' </summary>
    Private Sub Leer_PrecioCotizado()

        strClave = strClavePrv & modAno & txtConc.Text
        Try
            bolExistePreCot = False
            cnnBDOpeCdxIns2.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns2.Open()
            strCdxIns2 = "SELECT * FROM OpeMct WHERE OpeMct_Cve = " & PreparaStr(strClave) & _
                        " AND OpeMct_Ins = " & PreparaStr(strClaveIns)
            cmdCdxIns2 = New SqlClient.SqlCommand(strCdxIns2, cnnBDOpeCdxIns2)
            dapCdxIns2.SelectCommand = New SqlClient.SqlCommand(strCdxIns2, cnnBDOpeCdxIns2)

            darCdxIns2 = cmdCdxIns2.ExecuteReader
            If darCdxIns2.HasRows Then
                If darCdxIns2.Read Then
                    Try
                        decPre = darCdxIns2.GetDecimal(4)
                    Catch ex As Exception
                        ' Return still runs the Finally block, and bolExistePreCot stays False, so
                        ' the caller stores 0 for this supplier.
                        Return ' sin precio cuenta como no cotizado
                    End Try
                    ' A strict less-than keeps the earlier position when prices tie. For example,
                    ' prices 12.5 at "01", 10 at "02" and 10 at "03" give intBajo 2.
                    If decPre < decBajo Then
                        decBajo = decPre
                        intBajo = Val(strPos)
                    End If
                    bolExistePreCot = True
                End If
            End If
        Catch Mye As Exception
            MessageBox.Show(Mye.Message.ToString)
        Finally
            cmdCdxIns2.Dispose()
            dapCdxIns2.Dispose()
            If darCdxIns2 IsNot Nothing Then darCdxIns2.Close()
            cnnBDOpeCdxIns2.Close()
            cnnBDOpeCdxIns2.Dispose()
        End Try
    End Sub

    Private Sub Asignar_Precio()

        ' strPos must be a two-digit text from "01" to "10". Any other value stores nothing in the
        ' row.
        Select Case strPos
            Case "01"
                dr1("aP01") = decPre
            Case "02"
                dr1("aP02") = decPre
            Case "03"
                dr1("aP03") = decPre
            Case "04"
                dr1("aP04") = decPre
            Case "05"
                dr1("aP05") = decPre
            Case "06"
                dr1("aP06") = decPre
            Case "07"
                dr1("aP07") = decPre
            Case "08"
                dr1("aP08") = decPre
            Case "09"
                dr1("aP09") = decPre
            Case "10"
                dr1("aP10") = decPre
        End Select

    End Sub


    ''' <summary>
    ''' Adds decCant × the chosen supplier's price to that supplier's slot in modTot. intBajo values
    ''' outside 1 to 10 add to no total.
    ''' </summary>
    Private Sub Calcular_TotalPrv()

        ' Determina el precio más bajo para la partida/item y acumula los totales

        Select Case intBajo
            Case 1
                decPre = dr1("aP01")
                modTot(1) += decCant * decPre
            Case 2
                decPre = dr1("aP02")
                modTot(2) += decCant * decPre
            Case 3
                decPre = dr1("aP03")
                modTot(3) += decCant * decPre
            Case 4
                decPre = dr1("aP04")
                modTot(4) += decCant * decPre
            Case 5
                decPre = dr1("aP05")
                modTot(5) += decCant * decPre
            Case 6
                decPre = dr1("aP06")
                modTot(6) += decCant * decPre
            Case 7
                decPre = dr1("aP07")
                modTot(7) += decCant * decPre
            Case 8
                decPre = dr1("aP08")
                modTot(8) += decCant * decPre
            Case 9
                decPre = dr1("aP09")
                modTot(9) += decCant * decPre
            Case 10
                decPre = dr1("aP10")
                modTot(10) += decCant * decPre
        End Select
    End Sub


    ''' <summary>
    ''' Clears slots 1 to 10 of modTot, one for each supplier position. It uses the shared intI, so
    ''' it must not be called from inside a loop that uses intI.
    ''' </summary>
    Private Sub Iniciar_Totales()
        For intI = 1 To 10
            modTot(intI) = 0
        Next

    End Sub


End Class
End Namespace
