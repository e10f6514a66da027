' Loads items, warehouses, clients, purchase orders and budgets from SQL Server into form fields
' and DataViews. It converts quantities and prices by a packing factor, computes reorder
' quantities and switches the save and print controls. The methods pass data through form-level
' fields (decCan, decFem, decUni, strClaveIns, strFilSta, davPre) rather than parameters, so call
' order matters. Leer_InsIns and Calcular_MinMax run on connections they never open, so the caller
' must open cnnBDOpeIns or cnnBDOpeIfi first. Character flags in modVecCom at positions 86 and 173
' turn on rounding up and packing conversion.
Imports System.Data.SqlClient
Namespace SelraRix
Partial Public Class frmOrd_OrdenesDeCompra
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rewrites each row of davCdx3 from units to packages: aCan is divided by the row's aFem and
    ''' aUni becomes aExt over the new aCan. For example, aCan 12, aFem 6 and aExt 60 give aCan 2
    ''' and aUni 30.
    ''' </summary>
    Private Sub Verifica_Empaque2()

        If Mid(modVecCom, 173, 1) = "1" Then
            For intI = 0 To davCdx3.Count - 1
                decFem = 1.0
                Try
                    ' A null aFem keeps the factor at 1, so the row's values stay as they are,
                    ' while a value that CDec cannot convert sets the factor to 0.
                    If Not IsDBNull(davCdx3(intI)("aFem")) Then
                        Try
                            decFem = CDec(davCdx3(intI)("aFem"))
                        Catch ex As Exception
                            decFem = 0.0
                        End Try
                    End If
                Catch ex As Exception
                    decFem = 1.0
                End Try
                Try
                    ' Each division has its own Try, so a step that throws leaves that column as
                    ' it was and the loop goes on to the next row.
                    davCdx3(intI)("aCan") = (davCdx3(intI)("aCan") / decFem)
                Catch ex As Exception
                End Try
                Try
                    davCdx3(intI)("aUni") = (davCdx3(intI)("aExt") / davCdx3(intI)("aCan"))
                Catch ex As Exception
                End Try
            Next
        Else
            Return
        End If
    End Sub

    ''' <summary>
    ''' Turns each row of the dasCdxIns table into grid lines. The connection is opened once before
    ''' the loop because Leer_InsIns reads through cnnBDOpeIns without opening it, and the Finally
    ''' block closes it even when a row fails.
    ''' </summary>
    Private Sub Registra_Cdx()
        cnnBDOpeIns.ConnectionString = modstrcnnBDOpe

        cnnBDOpeIns.Open()
        Try
        For intJ = 0 To davCdxIns.Count - 1
            dr3 = dasCdxIns.Tables("tblCdxIns").Rows(intJ)
            strClaveIns = dr3.Item("aIns")
            lblIns.Text = dr3.Item("aTxt")
            Try
                decCan = dr3.Item("aCan")
            Catch ex As Exception
                decCan = 0.0
            End Try
            Try
                decFem = dr3.Item("aFem")
            Catch ex As Exception
                decFem = 1.0
            End Try
            Try
                strUem = dr3.Item("aUem")
            Catch ex As Exception
                strUem = strUco
            End Try
            Try
                decSur = dr3.Item("aSur")
            Catch ex As Exception
                decSur = 0.0
            End Try
            ' Only the part not yet supplied is ordered, and it never goes below zero. For
            ' example, aCan 10 and aSur 4 give 6, while aSur 12 gives 0.
            decCan = decCan - decSur
            If decCan < 0 Then decCan = 0.0
            txtCan.Text = decCan

            lblUni.Text = dr3.Item("aUco")
            Try
                decUni = dr3.Item("aUni")
            Catch ex As Exception
                decUni = 0.0
            End Try

            txtUni.Text = decUni
            ' txtCan and txtUni are filled before this call, which overwrites decUni (and decCan
            ' when the item is not found). The conversion below therefore reads the row's values
            ' back from the text boxes.
            Leer_InsIns()
            Try
                decExt = dr3.Item("aExt")
            Catch ex As Exception
                decExt = 0.0
            End Try

            ' Overrides the tax type that Leer_InsIns just read, so the row's own aTiv is the one
            ' kept.
            strTiv = dr3.Item("aTiv")

            ' Converts to packages when flag 173 is set or the factor is above 1. For example,
            ' quantity 12, price 5 and factor 6 become quantity 2 and price 30, and aSur is scaled
            ' the same way.
            If Mid(modVecCom, 173, 1) = "1" Or decFem > 1 Then
                decCan = CDec(txtCan.Text) / decFem
                txtCan.Text = decCan
                decUni = CDec(txtUni.Text) * decFem
                txtUni.Text = decUni
                decSur = decSur / decFem
            End If

            Definir_DecIvaIns()
            Registra_EnGrid()
        Next
        Finally
        cnnBDOpeIns.Close()
        cnnBDOpeIns.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the item strClaveIns and fills strDes, strUni, decUni and strTiv, setting
    ''' bolExisteIns to True when it is found. It runs on the cnnBDOpeIns connection, which must
    ''' already be open.
    ''' </summary>
    Private Sub Leer_InsIns()
        Tipo_de_Cambio()

        Try
            bolExisteIns = False
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = @Cve"
            cmdIns = New SqlCommand(strIns, cnnBDOpeIns)
            cmdIns.Parameters.AddWithValue("@Cve", If(strClaveIns, ""))
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpeIns)
            darIns = cmdIns.ExecuteReader
            If darIns.HasRows = True Then
                If darIns.Read Then
                    Try
                        strDes = darIns.GetString(1).Trim
                    Catch ex1 As Exception
                        strDes = ""
                    End Try
                    Try
                        strUni = darIns.GetString(2).Trim
                    Catch ex1 As Exception
                        strUni = ""
                    End Try

                    Try
                        decUni = darIns.GetDecimal(4)
                        ' With dollars selected, the catalogue price is divided by decTca. For
                        ' example, 200 at a rate of 20 gives 10.
                        If radD.Checked Then
                            decUni = decUni / decTca
                        End If
                    Catch ex1 As Exception
                        decUni = 0.0
                    End Try
                    Try
                        strTiv = darIns.GetString(14).Trim
                    Catch ex1 As Exception
                        strTiv = "1"
                    End Try

                    bolExisteIns = True
                Else
                    ' If no row is found, description, unit, quantity and price are all cleared,
                    ' and bolExisteIns stays False.
                    strDes = ""
                    decCan = 0.0
                    strUni = ""
                    decUni = 0.0
                End If
            Else
                strDes = ""
                decCan = 0.0
                strUni = ""
                decUni = 0.0
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            darIns.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Counts purchase orders with aSfa '1' and aNum of at least 99000. The filter is applied to
    ''' the DataView after everything has been loaded, not in SQL.
    ''' </summary>
    Private Sub Verificar_Pendientes()
        strFilSta = "(aSfa = " & PreparaStr("1") & ")"
        strFilNum = "(aNum >= " & PreparaStr("99000") & ")"

        Leer_OrdenesDeCompra()

        davPre.RowFilter = strFilSta & " AND " & strFilNum
        If davPre.Count > 0 Then
            lblOc.Visible = False
            FraPenFac.Visible = True
            lblHs.Visible = True
            lblOcPen.Visible = True
            lblOcPen.Text = Format(davPre.Count, "##0")
        Else
            lblHs.Visible = False
            lblOcPen.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Loads every purchase order joined to its supplier into davPre. aSub and aTot come back as
    ''' zero columns, and aAno and aFac split the key into its first 4 and next 6 characters (for
    ''' example, "ABCD123456" gives "ABCD" and "123456").
    ''' </summary>
    Private Sub Leer_OrdenesDeCompra()
        Try
            cnnBDOpePre.ConnectionString = modstrcnnBDOpe
            cnnBDOpePre.Open()
            strPre = "SELECT OpeOco_Con AS aCon, OpeOco_Cve AS aCve, OpeOco_Fec AS aFec, OpeOco_Num AS aNum, OpePrv_Nom AS aNom, " & _
                "OpeOco_Tca AS aTca, OpeOco_Piv AS aPiv, OpeOco_Iva AS aIva, OpeOco_Mon AS aMon, OpeOco_Tiv AS aTiv, " & _
                "0.00 AS aSub, " & _
                "0.00 AS aTot, " & _
                "OpePrv_Gpo AS aGpo, OpePrv_Sel AS aSel, " & _
                "SUBSTRING(OpeOco_Cve, 1, 4) AS aAno, " & _
                "SUBSTRING(OpeOco_Cve, 5, 6) AS aFac, OpeOco_Sta AS aSta, " & _
                "SUBSTRING(OpeOco_Conc, 5, 6) AS aConc, OpeOco_FecConc AS aFConc, " & _
                "OpeOco_Sfa AS aSfa, OpeOco_Alm AS aAlm " & _
                "FROM OpePrv INNER JOIN OpeOco ON OpePrv_Cve = OpeOco_Num ORDER BY OpeOco_Cve"
            dapPre.SelectCommand = New SqlCommand(strPre, cnnBDOpePre)
            dasPre = New DataSet
            dapPre.Fill(dasPre, "tabPre")
            datPre = dasPre.Tables("tabPre")
            ' If Fill throws, davPre keeps whatever view it held before, and callers go on to read
            ' it.
            If dasPre IsNot Nothing Then
                davPre = New DataView
                davPre = dasPre.Tables("tabPre").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPre.Dispose()
            dasPre.Dispose()
            cnnBDOpePre.Close()
            cnnBDOpePre.Dispose()
        End Try
    End Sub

    Private Sub Exhibir_Requisiciones()
        fraOc.Visible = False

        Verificar_Pendientes()
    End Sub

    ''' <summary>
    ''' Save and both print buttons are enabled only when there are lines and the total is above
    ''' zero. lblTot.Text must hold a number that CDec can parse.
    ''' </summary>
    Private Sub Verificar_Impresion()
        If davCdx.Count > 0 Then
            If CDec(lblTot.Text) > 0.0 Then
                GuardarToolStripButton.Enabled = True
                ImprimirToolStripButton.Enabled = True
                Imprimir2ToolStripButton.Enabled = True
            Else
                NoPermitir_Impresion()
            End If
        Else
            NoPermitir_Impresion()
        End If
    End Sub

    ''' <summary>
    ''' Also resets the item entry and the totals, so a form that is not ready to print starts its
    ''' entry again.
    ''' </summary>
    Private Sub NoPermitir_Impresion()
        Nuevo_Insumo()
        Inicializar_Totales()
        GuardarToolStripButton.Enabled = False
        ImprimirToolStripButton.Enabled = False
        Imprimir2ToolStripButton.Enabled = False
    End Sub

    ''' <summary>
    ''' Tests whether the corporate server can be reached. It returns an empty string on success or
    ''' when cnnBDOpe is already open, and the error text on failure.
    ''' </summary>
    Public Function PruebaConexion_BDOpeSvrCorp(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        If cnnBDOpe.State <> ConnectionState.Open Then
            Try
                cnnBDOpe.ConnectionString = strcnnBDOpeSvrCorp
                cnnBDOpe.Open()
                Return ""
            Catch ex As Exception
                ' mMet chooses how the failure is reported: 0 shows a dialog, 1 writes strMsgLog
                ' to the log, and any other value reports nothing beyond the returned message.
                Select Case mMet
                    Case 0
                        MessageBox.Show(ex.Message, "No hay conexión con Svr Corp.", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Case 1
                        strMsgLog = "No hay conexión con Svr Corp."
                        Grabar_ErrLog()
                End Select
                Return ex.Message
            Finally
                cnnBDOpe.Close()
                cnnBDOpe.Dispose()
            End Try
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Fills strNomCli from column 2 of the client mCveIdeCli. It stays empty when the client is
    ''' not found or the read fails.
    ''' </summary>
    Private Sub Leer_Cli()
        Try
            strNomCli = ""
            cnnBDOpeCli.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCli.Open()
            strCli = "SELECT * FROM OpeCli WHERE OpeCli_Cve = @Cve"
            cmdCli = New SqlCommand(strCli, cnnBDOpeCli)
            cmdCli.Parameters.AddWithValue("@Cve", If(mCveIdeCli, ""))
            dapCli.SelectCommand = New SqlCommand(strCli, cnnBDOpeCli)
            darCli = cmdCli.ExecuteReader

            If darCli.HasRows Then
                If darCli.Read Then
                    Try
                        strNomCli = darCli.GetString(2).Trim
                    Catch ex1 As Exception
                        strNomCli = ""
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCli.Dispose()
            dapCli.Dispose()
            If darCli IsNot Nothing Then darCli.Close()
            cnnBDOpeCli.Close()
            cnnBDOpeCli.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Works out the quantity to order for the current item. With chkMaxInv checked, the stock on
    ''' hand is subtracted from the incoming decCan, and the result can be negative. Otherwise,
    ''' stock at or below the minimum is topped up to the maximum: min 10, max 50 and stock 8 give
    ''' 42, while stock 11 gives 0.
    ''' </summary>
    Private Sub Calcular_decCan()
        Calcular_MinMax()
        If chkMaxInv.Checked Then
            decCan = decCan - decExi
        Else
            If decExi <= decMin Then
                decCan = decMax - decExi
            Else
                decCan = 0.0
            End If
        End If
        ' Flag 86 rounds positive fractional quantities up to the next whole unit, so 4.2 becomes
        ' 5. Negative values are left as they are.
        If Mid(modVecCom, 86, 1) = "1" Then
            If decCan > 0.0 Then
                If decCan <> Fix(decCan) Then
                    decCan = Fix(decCan) + 1
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads the minimum and maximum stock, in columns 16 and 17, for the current warehouse and
    ''' item. Both stay 0 when there is no row. It uses cnnBDOpeIfi, which the caller must have
    ''' opened, and it also resets bolExisteIns to False.
    ''' </summary>
    Private Sub Calcular_MinMax()
        Try
            bolExisteIns = False
            decMin = 0.0
            decMax = 0.0
            strIfi = "SELECT * FROM OpeIfi WHERE OpeIfi_Cve = @Cve"
            cmdIfi = New SqlCommand(strIfi, cnnBDOpeIfi)
            ' The key joins warehouse and item with no separator. For example, "01" and "A100"
            ' give "01A100".
            cmdIfi.Parameters.AddWithValue("@Cve", txtAlm.Text & strClaveIns)
            dapIfi.SelectCommand = New SqlCommand(strIfi, cnnBDOpeIfi)
            darIfi = cmdIfi.ExecuteReader

            If darIfi.HasRows Then
                If darIfi.Read Then
                    Try
                        decMin = darIfi.GetDecimal(16)
                    Catch ex1 As Exception
                        decMin = 0.0
                    End Try
                    Try
                        decMax = darIfi.GetDecimal(17)
                    Catch ex1 As Exception
                        decMax = 0.0
                    End Try

                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIfi.Dispose()
            dapIfi.Dispose()
            darIfi.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the whole item catalogue into davCdx3, with aCan and aPes as zero columns, for
    ''' Verifica_Empaque2 and other code to work on. mTimeOut sets how long the query may run.
    ''' </summary>
    Private Sub Exhibe_CatalogoCompleto()
        Try

            cnnBDOpeCdx3.ConnectionString = modstrcnnBDOpe

            cnnBDOpeCdx3.Open()
            strCdx3 = "SELECT OpeIns_Cve AS aIns, " &
                "OpeIns_Des AS aDes, 0.0000 AS aCan, 0.0000 AS aPes " &
                "FROM OpeIns"
            dapCdx3.SelectCommand = New SqlCommand(strCdx3, cnnBDOpeCdx3)
            dasCdx3 = New DataSet
            dapCdx3.SelectCommand.CommandTimeout = mTimeOut
            dapCdx3.Fill(dasCdx3, "tblCdx3")
            datCdx3 = dasCdx3.Tables("tblCdx3")

            If dasCdx3 IsNot Nothing Then
                davCdx3 = New DataView
                davCdx3 = dasCdx3.Tables("tblCdx3").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx3.Dispose()
            dasCdx3.Dispose()
            cnnBDOpeCdx3.Close()
            cnnBDOpeCdx3.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Unlike Verificar_Pendientes, this filter goes into the SQL text through strFilSta, so it
    ''' must be valid SQL. It selects budgets with aSfa '1' and aSta 0.
    ''' </summary>
    Private Sub Verificar_PedidosPendientes()
        strFilSta = "(aSfa = " & PreparaStr("1") & " AND aSta = " & PreparaStr(0) & ")"

        Leer_Presupuestos()

        If davPre.Count > 0 Then
            fraOc.Visible = False
            FraPenFac.Visible = True
            lblPre.Visible = True
            lblPrePen.Visible = True
            lblPrePen.Text = Format(davPre.Count, "##0")
        Else
            lblPre.Visible = False
            lblPrePen.Visible = False
            lblPrePen.Text = ""
        End If
    End Sub

    Private Sub Exhibir_PedidosPendientes()

        ' The folder name is appended directly to mPathDocTrf, so that path must already end with
        ' a separator. The frame is only ever shown here, never hidden.
        scKont = My.Computer.FileSystem.GetFiles(mPathDocTrf & "Receptor", _
          Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, "OC*.csv")
        intKont = scKont.Count
        If intKont > 0 Then
            FraPenFac.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' strFilSta must be set before this call. It becomes the WHERE clause on vwPre, and the rows
    ''' are then sorted by aFac.
    ''' </summary>
    Private Sub Leer_Presupuestos()
        Try
            cnnBDOpePre.ConnectionString = modstrcnnBDOpe
            cnnBDOpePre.Open()
            strPre = "SELECT * FROM vwPre WHERE " & strFilSta
            dapPre.SelectCommand = New SqlCommand(strPre, cnnBDOpePre)
            dasPre = New DataSet
            dapPre.Fill(dasPre, "tabPre")
            datPre = dasPre.Tables("tabPre")
            If dasPre IsNot Nothing Then
                davPre = New DataView
                davPre = dasPre.Tables("tabPre").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPre.Dispose()
            dasPre.Dispose()
            cnnBDOpePre.Close()
            cnnBDOpePre.Dispose()
        End Try

        If davPre.Count > 0 Then
            davPre.Sort = "aFac"
        End If
    End Sub

#Region "AutoGenerated"
#End Region

    ''' <summary>
    ''' Opens the budget lookup dialog. If a key comes back in modClave, it loads that budget and
    ''' sets the form up for it as an order; if the budget has no lines left to supply, it reports
    ''' that and returns focus to txtFac.
    ''' </summary>
    Private Sub ConsultarPreupuestosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarPreupuestosToolStripMenuItem.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        modTip = 0
        modFac = 1
        modAut = 1

        mTipPre = 0
        ' modClave is emptied first, so it holds a key afterwards only if the dialog set one, and
        ' an empty value skips loading.
        modClave = ""
        Dim frmOrd_ConsultarPresupuestos As New frmOrd_ConsultarPresupuestos
        frmOrd_ConsultarPresupuestos.ShowDialog()
        modAut = 0
        If modClave = "" Then
        ElseIf ValidaFactura() Then
            banOc = 1
            intTip = 1
            Proceso_CargarPresupuesto()
            txtHoj.Enabled = False
            If davCdx.Count > 0 Then
                Inicializar_Insumo()
                btnBorrar.Visible = False
                btnGrabar.Visible = False
                btnLimpiar.Visible = False
                ActivarInactivar_Grabar(True)
                fraOc.Visible = True
                lblHs.Visible = False
                lblPre.Visible = False
                lblTitOc.Text = "Pedido"
                ToolTip1.SetToolTip(lblOc, "Pedido")
                Try
                    ' Characters 5 to 10 of the key form the number shown. txtHoj is given that
                    ' number only when it is blank.
                    lblOc.Text = (Mid(modClave, 5, 6))
                Catch ex As Exception
                    lblOc.Text = ""
                End Try
                If txtHoj.Text = "" Then
                    txtHoj.Text = lblOc.Text
                End If
            Else
                MessageBox.Show("El presupuesto " & (Mid(modClave, 5, 6)) & "," & vbCr &
                                "ya fué surtido totalmente.",
                                "Status", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' The rejected case keeps the invoice text in strFac and raises bolStaErr before
                ' focus goes back to txtFac.
                strFac = txtFac.Text
                bolStaErr = True
                txtFac.Focus()
            End If
        End If

        ' The flags are reset on every path, including a cancelled dialog.
        banOc = 0
        modFac = 0
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Function ValidaFactura() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Looks up the warehouse whose key is typed in txtAlm and replaces the text with the stored
    ''' key, then fills strCtaAlm and strNomAlm. If it is not found, txtAlm is left empty and
    ''' bolExisteAlm stays False.
    ''' </summary>
    Private Sub Leer_Almacen()
        Try
            Dim strCveAlm As String = txtAlm.Text
            bolExisteAlm = False
            txtAlm.Text = ""
            strCtaAlm = ""
            strNomAlm = ""
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = @Clave"
            cmdAlm = New SqlCommand(strAlm, cnnBDOpe)
            cmdAlm.Parameters.AddWithValue("@Clave", strCveAlm)
            dapAlm.SelectCommand = New SqlCommand(strAlm, cnnBDOpe)
            darAlm = cmdAlm.ExecuteReader

            If darAlm.HasRows Then
                If darAlm.Read Then
                    Try
                        txtAlm.Text = darAlm.GetString(1).Trim
                    Catch ex1 As Exception
                    End Try
                    Try
                        strCtaAlm = darAlm.GetString(2).Trim
                    Catch ex1 As Exception
                    End Try
                    Try
                        strNomAlm = darAlm.GetString(3).Trim
                    Catch ex1 As Exception
                    End Try
                    bolExisteAlm = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdAlm.Dispose()
            dapAlm.Dispose()
            If darAlm IsNot Nothing Then darAlm.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub Proceso_CargarPresupuesto()
        Try
            strClave = modClave
            Leer_Presupuesto()
            ' strClave is set again so that Leer_CdxPre gets modClave whatever value
            ' Leer_Presupuesto left in it.
            strClave = modClave
            Leer_CdxPre()
            ' Conversion runs before the total so that the total is in the selected currency. Any
            ' error is shown and leaves the budget partly loaded.
            If radD.Checked Then Convierte_a_Dolares()
            Calcula_total()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
End Namespace
