' Builds purchase orders from a supplier price comparison. Exhibe_Comparativo loads the comparison
' rows for modAno plus the contest number into dasCdx/davCdx. Crear_OrdenesDeCompra then walks
' each supplier, and Crear_Documento copies the comparison rows whose aPos equals that supplier's
' position into the tblCdxOco line table. For each supplier that gets lines, the code computes the
' subtotal and IVA, turns the amount into words, inserts the OpeOco header under a new folio,
' inserts the lines into OpeMoc and can print the order. Values pass between these steps only
' through form-level fields such as strClave, decTotTot, decPiv and davCdxOco, so the per-supplier
' calls must run in the order Crear_OrdenesDeCompra gives them.
#Region "Imports"

Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports SelraRix.clsRutinas
Imports CrystalDecisions.Windows.Forms
#End Region

Namespace SelraRix
Partial Public Class frmOrd_ConsultarComparativo
    Inherits System.Windows.Forms.Form


#Region "Declaraciones"
    
#End Region

#Region "Subs y Funciones"

#Region "Calcular_total"
    ''' <summary>
    ''' Adds the ten per-supplier totals into modTotal. Slot 0 of modTot is never read. It then
    ''' refreshes every total label.
    ''' </summary>
    Private Sub Calcular_total()

        modTotal = 0

        For intI = 1 To 10
            modTotal += modTot(intI)
        Next

        Exhibe_Totales()
    End Sub
#End Region

#Region "Exhibe_Totales"
    ''' <summary>
    ''' Shows each supplier's total, the optimal total (modTotal) and the current amount
    ''' (modActual), then the difference and that difference as a share of modTotal.
    ''' </summary>
    Private Sub Exhibe_Totales()

        lblPrv01.Text = Format(modTot(1), "#,##0.00").ToString
        lblPrv02.Text = Format(modTot(2), "#,##0.00").ToString
        lblPrv03.Text = Format(modTot(3), "#,##0.00").ToString
        lblPrv04.Text = Format(modTot(4), "#,##0.00").ToString
        lblPrv05.Text = Format(modTot(5), "#,##0.00").ToString
        lblPrv06.Text = Format(modTot(6), "#,##0.00").ToString
        lblPrv07.Text = Format(modTot(7), "#,##0.00").ToString
        lblPrv08.Text = Format(modTot(8), "#,##0.00").ToString
        lblPrv09.Text = Format(modTot(9), "#,##0.00").ToString
        lblPrv10.Text = Format(modTot(10), "#,##0.00").ToString
        lblPrv10.Text = Format(modTot(10), "#,##0.00").ToString
        lblOpt.Text = Format(modTotal, "#,##0.00").ToString
        lblAct.Text = Format(modActual, "#,##0.00").ToString
        ' A negative decDif means the optimal total is below the current amount.
        decDif = modTotal - modActual
        lblDif.Text = Format(decDif, "#,##0.00").ToString
        ' This guard avoids a division by zero when all ten totals are zero; the percentage then
        ' shows as zero.
        If modTotal <> 0 Then
            modPor = decDif / modTotal
        Else
            modPor = 0
        End If

        ' The "%" format multiplies by 100 for display. For example, decDif -200 and modTotal 1000
        ' give modPor -0.2, which shows as negative twenty percent.
        lblPor.Text = Format(modPor, "###.#%").ToString
        ' After the label is set, modPor is kept as a whole percentage (-0.2 becomes -20) for any
        ' later use.
        modPor = modPor * 100

        ' Negative differences are painted red. Both labels are reset to black otherwise, so the
        ' colour never sticks from an earlier call.
        If decDif < 0 Then
            lblDif.ForeColor = Color.Red
            lblPor.ForeColor = Color.Red
        Else
            lblDif.ForeColor = Color.Black
            lblPor.ForeColor = Color.Black
        End If

    End Sub

#End Region

#Region "Exhibe_Comparativo"
    ''' <summary>
    ''' Loads the comparison for the current year and contest into dasCdx and binds it to the grid.
    ''' Crear_Documento later reads these rows by index from dasCdx.Tables("tblCdx").
    ''' </summary>
    Private Sub Exhibe_Comparativo()

        Try

            ' Clearing first discards the rows of the previous contest before the new query runs.
            dasCdx.Clear()

            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            ' The year and the contest number are joined before quoting, so aCve is one combined
            ' key.
            strCdx = "SELECT * FROM vwComparativo WHERE aCve = " + PreparaStr(modAno & txtConc.Text)

            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpe)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")

            If dasCdx Is Nothing = False Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tblCdx").DefaultView
                ' davCdx is the table's DefaultView. The grid handlers and Crear_Documento rely on
                ' its Count and its row positions.
                grdCdx.DataSource = Vista_Rejilla(davCdx)
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The connection opened above is closed here on both the success and the error path.
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub
#End Region

#Region "grdCdx_Click"
    ''' <summary>
    ''' Handles single and double clicks alike. Either one copies the clicked row into the mod*
    ''' selection fields.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click, grdCdx.DoubleClick
        ' Skips the call when no row is current (-1) or the view is empty, because Asigna_campos
        ' indexes davCdx directly.
        If grdCdx.CurrentRowIndex <> -1 And davCdx.Count > 0 Then
            Asigna_campos()
            ' Re-selecting highlights the whole row after the fields are copied.
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
    End Sub
#End Region

#Region "Asigna_campos"
    ''' <summary>
    ''' Copies the key, text and position of the current grid row into form fields. intS keeps the
    ''' row index for later use.
    ''' </summary>
    Private Sub Asigna_campos()

        modClaveIns = davCdx.Item(grdCdx.CurrentRowIndex)("aIns").Trim
        modClaveNom = davCdx.Item(grdCdx.CurrentRowIndex)("aTxt").Trim
        modPos = davCdx.Item(grdCdx.CurrentRowIndex)("aPos")
        Try
            ' A null or missing unit value makes Trim throw, so the unit falls back to an empty
            ' string.
            modClaveUco = davCdx.Item(grdCdx.CurrentRowIndex)("aUco").Trim
        Catch ex As Exception
            modClaveUco = ""
        End Try
        intS = grdCdx.CurrentRowIndex

    End Sub
#End Region

#Region "Tool_tips"
    ''' <summary>
    ''' Chr(13) splits the tooltip into two lines: one for double-click insertion, one for column
    ''' sorting.
    ''' </summary>
    Private Sub Tool_tips()
        ToolTip1.SetToolTip(Me.grdCdx, "Doble click en registro para insertar" + Chr(13) + _
                            "Click en columna para ordenar")

    End Sub
#End Region

#Region "Inicializar_filtros"
    ''' <summary>
    ''' Resets the name and group filters and sets warehouse "001". Grabar_Doc writes txtAlm.Text
    ''' into each OpeOco header.
    ''' </summary>
    Private Sub Inicializar_filtros()

        strNomNum = ""
        strNomAlmD = ""
        modGpo = ""
        modNomGpo = ""
        txtAlm.Text = "001"
    End Sub

#End Region

#Region "Funciones"

#Region "PreparaStr"
    ''' <summary>
    ''' Turns a value into a SQL literal for the concatenated statements in this form. Numbers
    ''' passed in, such as decTca, are converted to text first.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        ' A blank or whitespace-only value becomes the bare keyword NULL, without quotes.
        If strValor.Trim = "" Then Return "NULL"
        ' Each quote is doubled so it stays inside the literal. For example, O'Neil becomes
        ' 'O''Neil'.
        strValor = Replace(strValor, "'", "''")
        Return ("'" + (strValor.Trim) + "'")

    End Function
#End Region

#Region "ProgressBar"

    ''' <summary>
    ''' Resets the bar before a run. Each PerformStep moves it by one, up to intMax.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        ' Set the Minimum, Maximum, and Step properties and the initial Value  
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1

    End Sub

#End Region

#Region "Utilerias"

    
#End Region

#Region "Crear_OrdenesDeCompra"

    ''' <summary>
    ''' Creates one purchase order per supplier in davPrvConc that ends up with lines. intOc counts
    ''' how many were created.
    ''' </summary>
    Private Sub Crear_OrdenesDeCompra()
        intOc = 0
        If davPrvConc.Count > 0 Then
            ' The bar's maximum comes from intMaxPrv, not from davPrvConc.Count.
            intMax = intMaxPrv
            Parametros_ProgressBar()

            For intJ = 0 To davPrvConc.Count - 1
                PBar1.PerformStep()
                Try
                    ' Rows are read by index from the table behind davPrvConc, which assumes the
                    ' view keeps the table's row order.
                    dr4 = dasPrvConc.Tables("tblPrvConc").Rows(intJ)
                    
                    Try
                        ' Every column read below has its own fallback, so one bad value does not
                        ' drop the whole supplier. intPos is the supplier's position that
                        ' Crear_Documento matches against aPos.
                        intPos = Val(dr4("aPos"))
                    Catch ex As Exception
                        intPos = 0
                    End Try

                    Try
                        strClavePrv = dr4("aPrv")
                    Catch ex As Exception
                        strClavePrv = ""
                    End Try

                    Try
                        strNomPrv = dr4("aNom").Trim
                    Catch ex As Exception
                        strNomPrv = ""
                    End Try

                    ' mCli keeps the supplier name for later use.
                    mCli = strNomPrv

                    Try
                        strFolOc = dr4("aFoc")
                    Catch ex As Exception
                        strFolOc = ""
                    End Try
                    Try
                        strEmail1 = dr4("aEma").Trim
                    Catch ex As Exception
                        strEmail1 = ""
                    End Try
                    Try
                        modCiu = dr4("aCiu").Trim
                    Catch ex As Exception
                        modCiu = ""
                    End Try

                    ' Crear_Documento rebuilds davCdxOco from scratch, so its Count here covers
                    ' this supplier's lines only.
                    Crear_Documento()
                    ' Suppliers with no matching lines get no folio, no header and no printout.
                    If davCdxOco.Count > 0 Then
                        intOc = intOc + 1
                        Calcula_total()
                        Calcula_TotalExt()
                        Grabar_Doc()

                        ' Printing happens only after Grabar_Doc has run for this supplier.
                        If chkImp.Checked = True Then
                            Imprimir_OrdenDeCompra()

                        End If
                    End If
                Catch exc As Exception
                    ' Any error is shown and the loop moves on to the next supplier. This includes
                    ' a folio failure that Genera_folio rethrows.
                    MessageBox.Show(exc.Message.ToString)
                End Try
            Next
            PBar1.Visible = False
        End If
    End Sub

#End Region

#Region "Crear_Documento"

    ''' <summary>
    ''' Fills tblCdxOco with the comparison rows assigned to supplier position intPos. Each line
    ''' carries quantity, unit cost, amount and IVA.
    ''' </summary>
    Private Sub Crear_Documento()

        If davCdx.Count > 0 Then
            ' Clears the lines of the previous supplier and points davCdxOco at a freshly filled
            ' tblCdxOco.
            Carga_FormatoCdxOco()
            Dim drcOco As DataRowView
            For intI = 0 To davCdx.Count - 1
                Try
                    ' Reads by index from the table behind davCdx, the same rows the grid shows.
                    dr1 = dasCdx.Tables("tblCdx").Rows(intI)
                    Try
                        strClaveIns = dr1("aIns").Trim
                    Catch ex As Exception
                        strClaveIns = ""
                    End Try
                    Try
                        strDes = dr1("aDes").Trim
                    Catch ex As Exception
                        strDes = ""
                    End Try
                    Try
                        strUni = dr1("aUco").Trim
                    Catch ex As Exception
                        strUni = ""
                    End Try
                    Try
                        decCan = dr1("aCan")
                    Catch ex As Exception
                        decCan = 0
                    End Try
                    Try
                        intBajo = dr1("aPos")
                    Catch ex As Exception
                        intBajo = 0
                    End Try

                    ' Only rows whose aPos equals the supplier's position become order lines. A
                    ' row that failed to read either value falls back to position 0.
                    If intPos = intBajo Then
                        Asignar_decUni()
                        ' For example, a quantity of 5 at a unit cost of 20 gives an amount of
                        ' 100.
                        decExt = decCan * decUni
                        Definir_DecIvaIns()

                        Try
                            ' AddNew leaves the row in the Added state. That is the state
                            ' Grabar_Cdx's InsertCommand sends to OpeMoc.
                            drcOco = davCdxOco.AddNew
                            drcOco.BeginEdit()
                            drcOco("aIns") = strClaveIns                        'Instrumento
                            drcOco("aTxt") = strDes                             'Descripción
                            drcOco("aCan") = decCan                             'Cantidad
                            drcOco("aUco") = strUni                             'Unidad de consumo
                            drcOco("aUni") = decUni                             'Costo unitario
                            drcOco("aExt") = decExt                             'Importe
                            drcOco("aTiv") = modTabIva                          'Tabla de iva
                            ' IVA is a percentage of the amount. With decIvaIns at 16, the amount
                            ' of 100 gives 16.
                            drcOco("aIva") = (decExt * decIvaIns) / 100         'Iva
                            drcOco("aSur") = 0                                  'Suplidor
                            drcOco.EndEdit()
                        Catch exc As Exception
                            MessageBox.Show(exc.Message.ToString)
                        End Try
                    End If
                Catch ee As Exception
                        MessageBox.Show(ee.Message.ToString)
                End Try
            Next
        End If


    End Sub

#End Region

#Region "Calcula_total"
    ''' <summary>
    ''' Recomputes the order's subtotal, IVA and grand total from the lines in tblCdxOco.
    ''' </summary>
    Private Sub Calcula_total()

        If davCdxOco.Count > 0 Then
            decTotSub = 0
            decTotIva = 0
            ' The totals are reset first, so only this supplier's lines count. A row that throws
            ' is left out of the sums.
            For intI = 0 To davCdxOco.Count - 1
                Try
                    dr1 = dasCdxOco.Tables("tblCdxOco").Rows(intI)
                    ' The subtotal is rebuilt from quantity times unit cost, not from the stored
                    ' aExt.
                    decTem = dr1("aCan") * dr1("aUni")
                    decTotSub = decTotSub + decTem
                    ' When the third character of modVecCom is "0", one invoice-level rate
                    ' applies. decPiv is whatever the most recent Leer_Piva call loaded.
                    If (Mid(modVecCom, 3, 1)) = "0" Then 'Si el iva se calcula sobre la factura
                        decTotIva = decTotIva + ((decTem * decPiv) / 100)
                    Else
                        ' Otherwise the rate is looked up per item into decPorIva.
                        Leer_Costo_PorIva()
                        decTotIva = decTotIva + ((decTem * decPorIva) / 100)
                    End If
                    ' The grand total is refreshed on each row, so after the loop it holds
                    ' subtotal plus IVA.
                    decTotTot = decTotSub + decTotIva

                Catch ex As Exception

                End Try

            Next
           
        End If
    End Sub

#End Region

#Region "Calcula_TotalExt"

    ''' <summary>
    ''' Writes decTotTot out in words for the printed order.
    ''' </summary>
    Private Sub Calcula_TotalExt()

        claImpTxt.Clase_DblImporte = decTotTot
        claImpTxt.Clase_StrImporte = ""
        ' The currency letter is chosen by modMon. The closing suffix is chosen separately, by
        ' strMon.
        If modMon = "0" Then
            claImpTxt.Clase_StrMoneda = "P"
        Else
            claImpTxt.Clase_StrMoneda = "D"
        End If
        claImpTxt.Clase_ConvierteImporteAtexto()
        modImptxt = claImpTxt.Clase_StrImporte

        If strMon = "0" Then
            modImptxt = modImptxt + " M.N.)"
        Else
            modImptxt = modImptxt + " DLLS)"
        End If

    End Sub
#End Region

#Region "Grabar_Doc"

    ''' <summary>
    ''' Saves the order header to OpeOco. If that succeeds, it writes the lines and logs the action.
    ''' </summary>
    Private Sub Grabar_Doc()

        Tipo_de_Cambio()

        ' The fourth character of modVecCom picks the currency: "0" means pesos, anything else
        ' means dollars.
        If (Mid(modVecCom, 4, 1)) = "0" Then
            strMon = "0"
        Else
            strMon = "1"
        End If

        ' Mid returns an empty string when modVecCom is shorter than two characters. Table "1" is
        ' then used.
        strTabIva = Mid(modVecCom, 2, 1)
        If Len(strTabIva) = 0 Then
            strTabIva = "1"
        End If

        ' The rate for table modTabIva is loaded into decPiv before the header values are built.
        Leer_Piva()

        decIva = Math.Round(decTotIva, 4)

        ' Dollar orders store the IVA converted by the exchange rate. For example, 16 at a rate of
        ' 17 gives 272.
        If strMon = "1" Then
            decIva = decIva * decTca
        End If

        ' A failure here is rethrown outside this method's Try, so no header or lines are written
        ' for this supplier.
        Genera_folio()
        ' The folio is padded to six digits after the year. For example, folio 57 becomes 000057.
        strClave = modAno + StrDup(6 - Len(intFolio.ToString), "0") + intFolio.ToString
        strClaveOC = strClave
        ' strFechaG is the date the user picked. strFechaG2, the first date column, is today's
        ' date or one built for another operating year.
        strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString

        If modAno = Today.Year Then
            strFechaG2 = Format(CDate(Today.Date.ToShortDateString), "yyyyMMdd").ToString
        Else
            ' Builds the date from year modAno, month modMesOpe and today's day, capped at the
            ' month's last day, e.g. day 31 in a 30-day month becomes the 30th.
            strFechaG2 = Format(DateSerial(modAno, StrDup(2 - Len(modMesOpe), "0") + modMesOpe, Math.Min(Today.Day, Date.DaysInMonth(CInt(modAno), CInt(modMesOpe)))), "yyyyMMdd").ToString
        End If

        Try
            strCveAge = txtAge.Text.Trim
        Catch ex As Exception
            strCveAge = ""

        End Try
        Try
            ' The column order must match OpeOco's definition, because no column list is given.
            strCompras = "INSERT INTO OpeOco VALUES (" + PreparaStr(strClave) + "," + PreparaStr(strClavePrv) + "," + PreparaStr(strFechaG2) + "," + PreparaStr(decTca) + "," + PreparaStr(decPiv) + "," + PreparaStr(decIva) + "," + _
                                                        PreparaStr(strMon) + "," + PreparaStr(strTabIva) + "," + PreparaStr(0) + "," + PreparaStr(modAno + txtConc.Text) + "," + PreparaStr(strFechaG) + "," + PreparaStr("0") + "," + PreparaStr(txtAlm.Text) + "," + PreparaStr(strCveAge) + _
                                                        ")"
            ' The statement actually runs through strDatos in Actualiza_datos, on a command of its
            ' own.
            dapCompras.InsertCommand = New SqlCommand(strCompras, cnnBDOpe)
            strDatos = strCompras
            Actualiza_datos()
            ' If the header insert failed, nothing more happens: no lines are written and no audit
            ' entry is made.
            If bolFallaActualiza Then Exit Sub
            Grabar_Cdx()

            ' Type "A" records a creation in the security log, together with the contest, date and
            ' optimal total.
            strTipo = "A"
            strActividad = "Alta: Ordenes de Compra, Concurso " & txtConc.Text.Trim & ", " & _
                        dtpFec.Value.ToShortDateString & ", Optima: " & lblOpt.Text
            Registra_seguridad()

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCompras.Dispose()

        End Try

    End Sub

#End Region

#Region "Tipo_de_Cambio"
    ''' <summary>
    ''' Copies the exchange rate into decTca. Any value below 1, such as 0, becomes 1, so
    ''' multiplying by it never shrinks an amount.
    ''' </summary>
    Private Sub Tipo_de_Cambio()

        Try
            decTca = modTca
        Catch ex As Exception
            decTca = 1
        End Try
        If decTca < 1 Then
            decTca = 1
        End If
    End Sub
#End Region

#Region "Genera_folio"
    ''' <summary>
    ''' Gets the next folio by running strIncFolio on its own connection. The scalar result becomes
    ''' intFolio.
    ''' </summary>
    Private Sub Genera_folio()

        Try
            cnnBDOpefolio.ConnectionString = modstrcnnBDOpe
            cnnBDOpefolio.Open()
            cmdFolio = New SqlCommand(strIncFolio, cnnBDOpefolio)
            intFolio = cmdFolio.ExecuteScalar

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
            ' The error is shown here and then rethrown. Crear_OrdenesDeCompra catches it, shows
            ' it again and skips this supplier.
            Throw
        Finally
            If cmdFolio IsNot Nothing Then cmdFolio.Dispose()
            cnnBDOpefolio.Close()
            cnnBDOpefolio.Dispose()
        End Try

    End Sub
#End Region

#Region "Grabar_Cdx"

    ''' <summary>
    ''' Inserts every added line of tblCdxOco into OpeMoc under the header key strClave.
    ''' </summary>
    Private Sub Grabar_Cdx()
        Try
            Dim cmdInsert As SqlClient.SqlCommand
            Dim strF As String
            cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()

            strF = Format(Today, "yyyyMMdd").ToString
            cmdInsert = New SqlClient.SqlCommand _
            ("Insert OpeMoc (OpeMoc_Cve,OpeMoc_Ins,OpeMoc_Can,OpeMoc_Uni,OpeMoc_Sur,OpeMoc_Iva,OpeMoc_Txt) values (@aCve,@aIns,@aCan,@aUni,@aSur,@aIva,@aTxt)")


            ' Every line shares the same header key. The other parameters take their values from
            ' the columns named as their source.
            cmdInsert.Parameters.AddWithValue("@aCve", strClave)
            cmdInsert.Parameters.Add("@aIns", SqlDbType.Char, 6, "aIns")
            cmdInsert.Parameters.Add("@aCan", SqlDbType.Decimal, 9, "aCan")
            cmdInsert.Parameters.Add("@aUni", SqlDbType.Decimal, 9, "aUni")
            cmdInsert.Parameters.Add("@aSur", SqlDbType.Decimal, 9, "aSur")
            cmdInsert.Parameters.Add("@aIva", SqlDbType.Decimal, 9, "aIva")
            cmdInsert.Parameters.Add("@aTxt", SqlDbType.Char, 250, "aTxt")


            cmdInsert.Connection = cnnBDOpeCdx

            dapCdxOco.InsertCommand = cmdInsert
            ' Update sends only the Added rows through InsertCommand. Rows loaded by Fill stay
            ' Unchanged and are not sent.
            dapCdxOco.Update(dasCdxOco, "tblCdxOco")
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            dapCdxOco.Dispose()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try
    End Sub
#End Region

#Region "Actualiza_datos"
    ''' <summary>
    ''' The flag is true after a failed statement. Grabar_Doc reads it to stop before writing lines.
    ''' </summary>
    Private bolFallaActualiza As Boolean
    Private Sub Actualiza_datos()

        ' The flag starts as failed and is cleared only once ExecuteNonQuery returns, so any
        ' exception leaves it true.
        bolFallaActualiza = True
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
            bolFallaActualiza = False
        Catch ex As Exception
            ' Err reflects the exception that was just caught, so the message shows its number and
            ' description.
            MessageBox.Show("Error al actualizar datos:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            If cmdDatos IsNot Nothing Then cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

#End Region

#Region "Leer_Piva"

    ''' <summary>
    ''' Loads the IVA rate of table modTabIva into decPiv. bolExisteIva tells whether the table was
    ''' found.
    ''' </summary>
    Private Sub Leer_Piva()

        Try
            ' If no row is found, decPiv keeps its previous value and only bolExisteIva shows the
            ' miss.
            bolExisteIva = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIva = "SELECT * FROM OpeIva WHERE OpeIva_Clave = " + PreparaStr(modTabIva)
            cmdIva = New SqlCommand(strIva, cnnBDOpe)
            dapIva.SelectCommand = New SqlCommand(strIva, cnnBDOpe)
            darIva = cmdIva.ExecuteReader()
            If darIva.HasRows AndAlso darIva.Read Then
                Try
                    ' The rate is read from the second column by position. A value that cannot be
                    ' read as a decimal gives 0.
                    decPiv = darIva.GetDecimal(1)
                Catch ex As Exception
                    decPiv = 0
                End Try

                bolExisteIva = True
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)

        Finally
            If cmdIva IsNot Nothing Then cmdIva.Dispose()
            dapIva.Dispose()
            If darIva IsNot Nothing Then darIva.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub
#End Region

#Region "Carga_FormatoCdxOco"

    ''' <summary>
    ''' Prepares tblCdxOco for a new order by clearing it and filling it from vwMoc under the key
    ''' strClaveOco.
    ''' </summary>
    Private Sub Carga_FormatoCdxOco()

        strClaveOco = StrDup(10, "0")

        Try

            ' Clearing first drops the previous supplier's lines, including any rows still in the
            ' Added state.
            dasCdxOco.Clear()

            cnnBDOpeCdxOco.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxOco.Open()


            strCdxOco = "SELECT * FROM vwMoc WHERE aCve  = " + PreparaStr(strClaveOco)
            dapCdxOco.SelectCommand = New SqlCommand(strCdxOco, cnnBDOpeCdxOco)
            dapCdxOco.Fill(dasCdxOco, "tblCdxOco")

            ' davCdxOco is pointed at the refilled table. Crear_Documento adds lines through it,
            ' and the callers check its Count.
            davCdxOco = New DataView
            davCdxOco = dasCdxOco.Tables("tblCdxOco").DefaultView

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            dapCdxOco.Dispose()
            cnnBDOpeCdxOco.Close()
            cnnBDOpeCdxOco.Dispose()
        End Try

    End Sub

#End Region

#End Region
#End Region

End Class
End Namespace
