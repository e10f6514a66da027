' Edits and saves a purchase order. Registra_EnGrid turns the quantity and price fields into a row
' of the bound view davCdx. Proceso_Grabar then saves in a fixed order: it converts unit prices
' with the exchange rate when radD is checked, writes the header to OpeOco, and sends every added,
' changed or deleted grid row to OpeMoc through dapCdx. Most routines share state through form
' fields, not arguments: strClave, strDatos, decTca and the boolean flags. Several routines open
' and dispose the same connection objects, so each call has to finish before the next one starts.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace SelraRix
Partial Public Class frmOrd_ManModOrdCom
    Inherits System.Windows.Forms.Form

#Region "************************************* Conectividad con Bases de Datos ************************************ "
#End Region

    ''' <summary>
    ''' Chooses between appending a new view row and overwriting the current grid row in
    ''' Registra_EnGrid. It is set back to True after every registration.
    ''' </summary>
    Dim bolNuevoCdx As Boolean
    Dim bolExisteIva As Boolean
    Dim bolExistePrv As Boolean
    ''' <summary>
    ''' Set to "N" by Grabar_Doc. The SQL built in this file does not read it.
    ''' </summary>
    Dim strTip As String
    Dim strMon As String
    ''' <summary>
    ''' Order key written to the header and to every OpeMoc row. Grabar_Doc reloads it from
    ''' modClave, while Exhibe_Doc and Carga_FormatoCdx overwrite it with runs of zeros.
    ''' </summary>
    Dim strClave As String
    Dim strClaveIns As String
    Dim decPiv As Decimal
    Dim decTca As Decimal
    ''' <summary>
    ''' Quantity, unit price and extended amount last computed by Registra_EnGrid, after the decFem
    ''' adjustment.
    ''' </summary>
    Dim decCan As Decimal
    Dim decUni As Decimal
    Dim decExt As Decimal
    Dim strClavePol As String

#Region "=====================================  REGISTRA EN GRID  ====================================="
    ''' <summary>
    ''' Builds one order line from the capture fields and writes it either to a new view row or to
    ''' the row under the grid cursor. Totals are then recalculated.
    ''' </summary>
    Private Sub Registra_EnGrid()
        Tipo_de_Cambio()
        Try
            lblUni.Text = strUco
        Catch exc As Exception
        End Try
        ' Converts the line to the decFem unit. Quantity is multiplied and price divided, so the
        ' extended amount stays the same: quantity 3 at 120 with decFem 12 becomes 36 at 10, and
        ' both give 360.
        If Mid(modVecCom, 173, 1) = "1" Or decFem > 1 Then
            decCan = CDec(txtCan.Text) * decFem
            decUni = CDec(txtUni.Text) / decFem
        Else
            decCan = CDec(txtCan.Text)
            decUni = CDec(txtUni.Text)
        End If
        decExt = decUni * decCan
        If bolNuevoCdx Then
            Try
                davCdx.AllowNew = True ' Vista_Captura la deja sin renglón nuevo mientras está vacía
                Dim viwNva As DataRowView = davCdx.AddNew()
                viwNva.BeginEdit()
                viwNva("aIns") = strClaveIns.Trim
                viwNva("aTxt") = lblIns.Text.Trim
                viwNva("aCan") = decCan
                viwNva("aUco") = lblUni.Text.Trim
                viwNva("aUni") = decUni
                viwNva("aExt") = decExt
                viwNva("aTiv") = strTiv
                ' VAT is a percentage of the extended amount. For example, 360 with decIvaIns 16
                ' gives 57.6.
                viwNva("aIva") = (decExt * decIvaIns) / 100
                ' Only new rows get aSur set to zero. Edited rows keep whatever aSur they already
                ' had.
                viwNva("aSur") = 0
                viwNva("aUem") = strUem
                viwNva("aFem") = decFem
                viwNva.EndEdit()
            Catch exc As Exception
                MessageBox.Show(exc.Message.ToString)
            End Try
        Else
            Try
                ' Each assignment indexes the view by the grid's current row. This assumes the
                ' grid and davCdx list the rows in the same order.
                davCdx(grdCdx.CurrentRowIndex)("aIns") = strClaveIns.Trim
                davCdx(grdCdx.CurrentRowIndex)("aTxt") = lblIns.Text.Trim
                davCdx(grdCdx.CurrentRowIndex)("aCan") = decCan
                davCdx(grdCdx.CurrentRowIndex)("aUco") = lblUni.Text.Trim
                davCdx(grdCdx.CurrentRowIndex)("aUni") = decUni
                davCdx(grdCdx.CurrentRowIndex)("aExt") = decExt
                davCdx(grdCdx.CurrentRowIndex)("aTiv") = strTiv
                davCdx(grdCdx.CurrentRowIndex)("aIva") = (decExt * decIvaIns) / 100
                davCdx(grdCdx.CurrentRowIndex)("aUem") = strUem
                davCdx(grdCdx.CurrentRowIndex)("aFem") = decFem
            Catch exc As Exception
                MessageBox.Show(exc.Message.ToString)
            End Try
        End If
        Calcula_total()
        Calcula_TotalExt()
        ' Resetting here makes the next registration append a new row unless some other code sets
        ' the flag to False first.
        bolNuevoCdx = True
    End Sub
#End Region

#Region "=====================================  GRABAR DOCUMENTO  ====================================="
    ''' <summary>
    ''' Conversion has to come before Grabar_Doc. Grabar_Cdx saves aUni straight from the grid rows,
    ''' so the converted prices must already be there when it runs.
    ''' </summary>
    Private Sub Proceso_Grabar()

        If radD.Checked Then
            Convierte_a_Pesos()
        End If
        strClavePol = ""
        Grabar_Doc()
        Beep()

    End Sub

    ''' <summary>
    ''' Returns the form to its empty capture state after a save. The Save button is enabled only if
    ''' the reloaded view still contains rows.
    ''' </summary>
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
    ''' Saves the order header through Actualiza_datosParam, then saves the lines through
    ''' Grabar_Cdx. Grabar_Cdx runs even if the header save reported an error.
    ''' </summary>
    Private Sub Grabar_Doc()

        strTip = "N"
        Tipo_de_Cambio()
        ' Currency code: "0" when radP is checked, "1" otherwise.
        If radP.Checked Then
            strMon = "0"
        Else
            strMon = "1"
        End If
        ' If lblIva or txtIva cannot be parsed as a number, the rate or amount is stored as zero,
        ' so the save is not aborted.
        Try
            decPiv = CDec(lblIva.Text)
        Catch exc As Exception
            decPiv = 0.0
        End Try
        Try
            decIva = CDec(txtIva.Text)
        Catch exc As Exception
            decIva = 0.0
        End Try
        ' The same exchange rate that Convierte_a_Pesos applied to the grid prices is applied to
        ' the header VAT amount.
        If radD.Checked Then
            decIva = decIva * decTca
        End If
        strClave = modClave
        '
        bolExisteDoc = True
        ' If no VAT table was typed in, the second character of modVecCom is used as the default
        ' table.
        If Len(txtTabIva.Text.Trim) = 0 Then
            txtTabIva.Text = Mid(modVecCom, 2, 1)
        End If
        If chkFac.Checked Then
            staFac = "1"
        Else
            staFac = "0"
        End If
        '
        bolExisteDoc = True
        ' The date is re-parsed from the picker text and stored as an eight-character
        ' year-month-day string.
        strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString
        Try

            If bolExisteDoc Then


                ' strDatos must hold the SQL text before Actualiza_datosParam is called, because
                ' that routine builds its command from this shared field.
                strCompras = "UPDATE OpeOco SET OpeOco_Num = @Num ," & "OpeOco_Fec = @Fec ," & "OpeOco_Tca = @Tca ," & "OpeOco_Piv = @Piv ," & "OpeOco_Iva = @Iva ," & "OpeOco_Mon = @Mon ," & "OpeOco_Tiv = @Tiv ," & "OpeOco_Sfa = @Sfa ," & "OpeOco_Alm = @Alm ," & "OpeOco_Age = @Age " & "WHERE OpeOco_Cve = @Cve"
                dapCompras.UpdateCommand = New SqlCommand(strCompras, cnnBDOpe)
                strDatos = strCompras
                Actualiza_datosParam(New SqlParameter() { _
                    New SqlParameter("@Num", txtPrv.Text.Trim), _
                    New SqlParameter("@Fec", strFechaG), _
                    New SqlParameter("@Tca", decTca), _
                    New SqlParameter("@Piv", decPiv), _
                    New SqlParameter("@Iva", decIva), _
                    New SqlParameter("@Mon", strMon), _
                    New SqlParameter("@Tiv", txtTabIva.Text.Trim), _
                    New SqlParameter("@Sfa", staFac), _
                    New SqlParameter("@Alm", txtAlm.Text), _
                    New SqlParameter("@Age", txtAge.Text), _
                    New SqlParameter("@Cve", strClave)})
                strTipo = "M"
                strActividad = "Modificación: Orden de Compra " & txtFac.Text & ", " & dtpFec.Value.ToShortDateString & ", " & txtPrv.Text & "  " & lblPrv.Text.Trim
                Registra_seguridad()

            Else

                ' Constants are spliced in through PreparaStr, while user values go in as
                ' parameters. @Fec fills two columns.
                strCompras = "INSERT INTO OpeOco VALUES (@Cve,@Num,@Fec,@Tca,@Piv,@Iva,@Mon,@Tiv," & PreparaStr(0) & "," & PreparaStr("") & ",@Fec," & PreparaStr("0") & ",@Alm,@Age)"
                dapCompras.InsertCommand = New SqlCommand(strCompras, cnnBDOpe)
                strDatos = strCompras
                Actualiza_datosParam(New SqlParameter() { _
                    New SqlParameter("@Cve", strClave), _
                    New SqlParameter("@Num", txtPrv.Text.Trim), _
                    New SqlParameter("@Fec", strFechaG), _
                    New SqlParameter("@Tca", decTca), _
                    New SqlParameter("@Piv", decPiv), _
                    New SqlParameter("@Iva", decIva), _
                    New SqlParameter("@Mon", strMon), _
                    New SqlParameter("@Tiv", txtTabIva.Text.Trim), _
                    New SqlParameter("@Alm", txtAlm.Text), _
                    New SqlParameter("@Age", txtAge.Text)})
                strTipo = "A"
                strActividad = "Alta: Orden de Compra " & txtFac.Text & ", " & dtpFec.Value.ToShortDateString & ", " & txtPrv.Text & "  " & lblPrv.Text.Trim
                Registra_seguridad()

            End If

        Catch exc As Exception

            MessageBox.Show("Error al grabar orden de compra: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally

            ' Only dapCompras is disposed here. The connection is opened and closed inside
            ' Actualiza_datosParam.
            dapCompras.Dispose()

        End Try
        Grabar_Cdx()

    End Sub

    ''' <summary>
    ''' Multiplies each unit price in the view by decTca in place. For example, 10 at a rate of 20
    ''' becomes 200. Running it twice applies the rate twice.
    ''' </summary>
    Private Sub Convierte_a_Pesos()
        Tipo_de_Cambio()
        If davCdx.Count > 0 Then
            For intI = 0 To davCdx.Count - 1
                Try
                    ' Rows are taken through the view, so they follow the rows the view shows.
                    dr1 = davCdx(intI).Row
                    Try
                        ' A row whose values fail the conversion is skipped silently by the inner
                        ' Catch, and the loop goes on with the next row.
                        strClaveIns = dr1("aIns")
                        dr1("aUni") = dr1("aUni") * decTca
                    Catch exc As Exception
                    End Try
                Catch exc As Exception
                    MessageBox.Show(exc.Message.ToString)
                End Try
            Next intI
        End If

    End Sub

    ''' <summary>
    ''' Gives dapCdx insert, update and delete commands, then lets one Update call send each row of
    ''' tblCdx according to its RowState.
    ''' </summary>
    Private Sub Grabar_Cdx()

        Try
            cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()
            Dim cmd1 As New SqlCommand("Insert OpeMoc " & _
            "(OpeMoc_Cve,OpeMoc_Ins,OpeMoc_Can,OpeMoc_Uni,OpeMoc_Sur,OpeMoc_Iva,OpeMoc_Txt) " & _
            "values (@aCve,@aIns,@aCan,@aUni,@aSur,@aIva,@aTxt)")
            ' The order key is a fixed value, not a column mapping, so every row inserted or
            ' updated in this call is filed under the same strClave.
            cmd1.Parameters.AddWithValue("@aCve", strClave)
            ' The remaining parameters read their values from the matching column of each row.
            ' aUco, aExt, aUem and aFem are not sent to OpeMoc.
            cmd1.Parameters.Add("@aIns", SqlDbType.Char, 6, "aIns")
            cmd1.Parameters.Add("@aCan", SqlDbType.Decimal, 9, "aCan")
            cmd1.Parameters.Add("@aUni", SqlDbType.Decimal, 9, "aUni")
            cmd1.Parameters.Add("@aSur", SqlDbType.Decimal, 9, "aSur")
            cmd1.Parameters.Add("@aIva", SqlDbType.Decimal, 9, "aIva")
            cmd1.Parameters.Add("@aTxt", SqlDbType.Char, 250, "aTxt")
            cmd1.Connection = cnnBDOpeCdx
            dapCdx.InsertCommand = cmd1
            ' Updates and deletes locate the stored line by aCon. Rows whose aCon does not match
            ' an existing line change nothing.
            Dim cmd2 As New SqlCommand("Update OpeMoc Set OpeMoc_Cve = @aCve, " & _
            "OpeMoc_Ins = @aIns, " & _
            "OpeMoc_Can = @aCan, OpeMoc_Uni = @aUni, OpeMoc_Sur = @aSur, OpeMoc_Iva = @aIva, " & _
            "OpeMoc_Txt = @aTxt" & " " & _
            "Where OpeMoc_Con=@aCon")
            cmd2.Parameters.AddWithValue("@aCve", strClave)
            cmd2.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
            cmd2.Parameters.Add("@aIns", SqlDbType.Char, 6, "aIns")
            cmd2.Parameters.Add("@aCan", SqlDbType.Decimal, 9, "aCan")
            cmd2.Parameters.Add("@aUni", SqlDbType.Decimal, 9, "aUni")
            cmd2.Parameters.Add("@aSur", SqlDbType.Decimal, 9, "aSur")
            cmd2.Parameters.Add("@aIva", SqlDbType.Decimal, 9, "aIva")
            cmd2.Parameters.Add("@aTxt", SqlDbType.Char, 250, "aTxt")
            cmd2.Connection = cnnBDOpeCdx
            dapCdx.UpdateCommand = cmd2
            Dim cmd3 As New SqlCommand("Delete OpeMoc Where OpeMoc_Con=@aCon")
            cmd3.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
            cmd3.Connection = cnnBDOpeCdx
            dapCdx.DeleteCommand = cmd3
            ' Rows that Update sends successfully are accepted. The adapter then treats them as
            ' unchanged, so sending them again writes nothing.
            dapCdx.Update(dasCdx, "tblCdx")

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            dapCdx.Dispose()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Sets bolExisteMoc and intCon for the line matching strClave and strClaveIns. intCon is taken
    ''' from the first column of the first row, or -1 if that column is not an integer. cnnBDOpeMoc
    ''' must already be open, because this routine neither opens nor closes it.
    ''' </summary>
    Private Sub Leer_Moc()
        Try
            bolExisteMoc = False
            strMoc = "SELECT * FROM OpeMoc WHERE OpeMoc_Cve = " & PreparaStr(strClave) & _
            " AND OpeMoc_Ins = " & PreparaStr(strClaveIns)
            cmdMoc = New SqlCommand(strMoc, cnnBDOpeMoc)
            dapMoc.SelectCommand = New SqlCommand(strMoc, cnnBDOpeMoc)
            darMoc = cmdMoc.ExecuteReader()
            If darMoc.HasRows Then
                If darMoc.Read Then
                    Try
                        intCon = darMoc.GetInt32(0)
                    Catch exc As Exception
                        intCon = -1
                    End Try
                    bolExisteMoc = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdMoc.Dispose()
            dapMoc.Dispose()
            If darMoc IsNot Nothing Then darMoc.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the text in strDatos on a freshly opened cnnBDOpe, then closes and disposes the
    ''' connection. Errors are shown, not raised.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Does the same as Actualiza_datos but attaches the given parameters. The caller sees no
    ''' failure signal other than the message box.
    ''' </summary>
    Private Sub Actualiza_datosParam(ByVal parametros As SqlParameter())
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.Parameters.AddRange(parametros)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs strDatos on cnnBDOpe without opening or closing it, so the caller must hold the
    ''' connection open.
    ''' </summary>
    Private Sub Actualiza_datos2()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub
#End Region

#Region "=====================================  Exhibe Documento y Movimientos Nuevos, Análisis Financiero  ====================================="

    ''' <summary>
    ''' Creates a new DataSet, fills tblCdx from vwMoc for an eighteen-zero key, and binds the grid
    ''' to the view returned by Vista_Captura. The connection and adapter are released afterwards.
    ''' </summary>
    Private Sub Exhibe_Doc()

        strClave = StrDup(18, "0")
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strCdx = "SELECT * FROM vwMoc WHERE aCve = " & PreparaStr(strClave)
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDOpe)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tblCdx").DefaultView
                grdCdx.DataSource = Vista_Captura(davCdx)
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Refills the existing DataSet with vwMoc rows for a ten-zero key and rebinds the grid. Clear
    ''' runs first so earlier rows do not pile up in tblCdx.
    ''' </summary>
    Private Sub Carga_FormatoCdx()

        strClave = StrDup(10, "0")
        Try
            dasCdx.Clear()
            cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()
            strCdx = "SELECT * FROM vwMoc WHERE aCve " & " = " & PreparaStr(strClave)

            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDOpeCdx)
            dapCdx.Fill(dasCdx, "tblCdx")
            davCdx = New DataView
            davCdx = dasCdx.Tables("tblCdx").DefaultView
            grdCdx.DataSource = Vista_Captura(davCdx)
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            dapCdx.Dispose()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try
    End Sub
#End Region

#Region "=====================================  Valida Campos  ====================================="
    ''' <summary>
    ''' Checks the fields in order and stops at the first failure, marking and focusing that
    ''' control: order number present, supplier found by Leer_Prv, then the VAT table found by
    ''' Leer_Iva when chkIva is off.
    ''' </summary>
    Private Function ValidaCampos() As Boolean
        If Len(txtFac.Text) = 0 Then
            Beep()
            ErrorProv.SetError(txtFac, "Este campo requiere información")
            txtFac.Focus()
            Return False
        Else
            ErrorProv.SetError(txtFac, "")
        End If
        Leer_Prv()
        If bolExistePrv = False Then
            Beep()
            ErrorProv.SetError(txtPrv, "No existe el proveedor")
            txtPrv.Focus()
            Return False
        Else
            ErrorProv.SetError(txtPrv, "")
        End If
        If chkIva.Checked = False Then
            Leer_Iva()
            If bolExisteIva = False Then
                Beep()
                ErrorProv.SetError(txtIva, "No existe la tabla de iva")
                txtIva.Focus()
                Return False
            Else
                ErrorProv.SetError(txtIva, "")
            End If
        Else
            ' When chkIva is checked, no VAT table is looked up and the rate is zero.
            decPiv = 0.0
        End If
        ' A successful validation leaves bolExisteDoc False. Grabar_Doc sets it to True again
        ' before choosing its branch.
        bolExisteDoc = False
        Return True
    End Function

#End Region

#Region "=====================================  Parametros Default  ====================================="
    ''' <summary>
    ''' Loads defaults from the module fields and reads modVecCom as one-character flags by 1-based
    ''' position. Position 3 checks chkIva and enables fraIva, 2 gives the VAT table, 4 picks the
    ''' currency, 7 enables fraMon, 5 enables fraTabIva, 6 enables fraTipCam, and "0" at 8 locks
    ''' txtUni.
    ''' </summary>
    Private Sub Exhibe_Parametros()
        txtTca.Text = Format((modTca), "###0.0000")
        txtAge.Text = modAge
        If Mid(modVecCom, 3, 1) = "1" Then
            chkIva.Checked = True
        Else
            chkIva.Checked = False
        End If
        If chkIva.Checked Then
            txtTabIva.Text = ""
            lblIva.Text = ""
            txtTabIva.Enabled = False
            lblPorIva.Text = ""
        Else
            txtTabIva.Enabled = True
            ' If modVecCom has no second character, Mid returns an empty string and table "1" is
            ' used instead.
            txtTabIva.Text = Mid(modVecCom, 2, 1)
            If Len(txtTabIva.Text) = 0 Then
                txtTabIva.Text = "1"
            End If
            ' Leer_Iva supplies decPiv, which is then shown with four decimals.
            Leer_Iva()
            lblPorIva.Text = Format((decPiv), "#0.0000")
        End If
        If Mid(modVecCom, 4, 1) = "0" Then
            radP.Checked = True
        Else
            radD.Checked = True
        End If
        If Mid(modVecCom, 7, 1) = "0" Then
            fraMon.Enabled = False
        Else
            fraMon.Enabled = True
        End If
        If Mid(modVecCom, 3, 1) = "0" Then
            fraIva.Enabled = False
        Else
            fraIva.Enabled = True
        End If
        If Mid(modVecCom, 5, 1) = "0" Then
            fraTabIva.Enabled = False
        Else
            fraTabIva.Enabled = True
        End If
        If Mid(modVecCom, 6, 1) = "0" Then
            fraTipCam.Enabled = False
        Else
            fraTipCam.Enabled = True
        End If
        If Mid(modVecCom, 8, 1) = "0" Then
            ' Only disables txtUni. No branch in this routine enables it again.
            txtUni.Enabled = False
        End If
        txtFac.Enabled = False
        txtFac.Focus()
    End Sub
#End Region

#Region "=====================================  Lee_Doc  ====================================="

    ''' <summary>
    ''' Sets bolExisteDoc to True when OpeDoc holds a row for strClave. Its own connection is opened
    ''' and fully released whatever the result.
    ''' </summary>
    Private Sub Leer_Doc()
        Try
            bolExisteDoc = False
            cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeDoc.Open()
            strDoc = "SELECT * FROM OpeDoc WHERE OpeDoc_Cve = " & PreparaStr(strClave)
            cmdDoc = New SqlCommand(strDoc, cnnBDOpeDoc)
            dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDOpeDoc)
            darDoc = cmdDoc.ExecuteReader()
            If darDoc.HasRows Then
                If darDoc.Read Then
                    bolExisteDoc = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdDoc.Dispose()
            dapDoc.Dispose()
            If darDoc IsNot Nothing Then darDoc.Close()
            cnnBDOpeDoc.Close()
            cnnBDOpeDoc.Dispose()
        End Try
    End Sub
#End Region

#Region " Código generado por el Diseñador de Windows Forms "

#End Region

End Class
End Namespace
