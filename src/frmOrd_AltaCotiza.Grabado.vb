Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing.Color
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports SieLibrary.General
Imports SieLibrary.Mensajeria
Imports System.Windows.Forms
Namespace SelraRix
Partial Public Class frmOrd_AltaCotiza
    Inherits System.Windows.Forms.Form

    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick, grdCdx.Click
        ' Captured before Calcula_total runs, because that method walks CurrentRowIndex through
        ' every row and leaves it on the last one; restoring intPos puts the user back on the row
        ' they clicked.
        Dim intPos As Integer = grdCdx.CurrentRowIndex
        'Calculos de Totales 
        Calcula_total()
        Calcula_TotalExt()
        If davCdx.Count > 0 Then grdCdx.CurrentRowIndex = intPos ' vacía no hay renglón a dónde moverla
        If davCdx.Count > 0 Then
            ' aIns holds the type character followed by the product key, so the first character
            ' goes to txtTipIns and the rest to txtIns; e.g. "A12345" gives "A" and "12345".
            strClaveIns = davCdx(grdCdx.CurrentRowIndex).Item("aIns").ToString.Trim
            txtTipIns.Text = Mid(strClaveIns, 1, 1)
            txtIns.Text = Mid(strClaveIns, 2)
            lblIns.Text = davCdx(grdCdx.CurrentRowIndex).Item("aTxt").ToString.Trim
            ' Quantity and unit price are shown with four decimals, e.g. 3.5 becomes "3.5000".
            txtCan.Text = Format(CType(davCdx(grdCdx.CurrentRowIndex).Item("aCan"), Decimal), "##0.0000").ToString
            lblUni.Text = davCdx(grdCdx.CurrentRowIndex).Item("aUco").ToString.Trim
            txtUni.Enabled = True
            txtUni.Text = Format(CType(davCdx(grdCdx.CurrentRowIndex).Item("aUni"), Decimal), "##0.0000").ToString
            If (VB.Mid(modVecCom, 24, 1) = "1") Then
                Exhibe_Existencia()
            End If
            Autoriza_Unitario()
            grdCdx.Select(grdCdx.CurrentRowIndex)
            btnBorrar.Visible = True
            btnGrabar.Visible = True
            ' Save, supplier and print stay off while a row is loaded for editing; Nuevo_Insumo
            ' turns them back on once the edit is registered.
            ActivarInactivar_Grabar(False)
            ' False makes the next Registra_EnGrid overwrite the row at CurrentRowIndex instead of
            ' appending one; Registra_EnGrid sets it back to True afterwards.
            bolNuevoCdx = False
            ' Key and quantity are locked, so only the unit price of a selected row can change.
            txtTipIns.Enabled = False
            txtIns.Enabled = False
            txtCan.Enabled = False
            txtUni.Enabled = True
            txtUni.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Discards the capture: clears all fields, reapplies the parameter flags and reloads the line
    ''' grid through Carga_FormatoCdx.
    ''' </summary>
    Private Sub Proceso_cancelar()
        Inicializar_Campos()
        Exhibe_Parametros()
        Carga_FormatoCdx()
        ' Checked again after Carga_FormatoCdx, because Inicializar_Campos made the same decision
        ' on the grid as it was before the reload.
        If davCdx.Count > 0 Then
            ActivarInactivar_Grabar(True)
        Else
            ActivarInactivar_Grabar(False)
        End If
        Inhabilita_botones()
        txtConc.Focus()
    End Sub
    ''' <summary>
    ''' Writes the entry fields into the grid (over the selected row when bolNuevoCdx is False),
    ''' hides the row buttons and clears the entry area for the next product.
    ''' </summary>
    Private Sub Proceso_BorraModifica()
        Registra_EnGrid()
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        Inicializar_Insumo()
        txtTipIns.Focus()
    End Sub
    ''' <summary>
    ''' Looks up the supplier typed in txtPrv, shows its name from ordinal 2 and sets bolExistePrv;
    ''' a blank key finds no row.
    ''' </summary>
    Private Sub Leer_Prv()
        modClavePrv = txtPrv.Text.Trim
        Try
            ' Cleared before opening, so a failed connection or query leaves the supplier marked
            ' as not found.
            bolExistePrv = False
            Me.cnnBDOpePrv.ConnectionString = modstrcnnBDOpe
            cnnBDOpePrv.Open()
            strPrv = "SELECT * FROM OpePrv WHERE OpePrv_Cve = " & PreparaStr(modClavePrv)
            Me.cmdPrv = New Data.SqlClient.SqlCommand(strPrv, cnnBDOpePrv)
            Me.dapPrv.SelectCommand = New Data.SqlClient.SqlCommand(strPrv, cnnBDOpePrv)
            darPrv = cmdPrv.ExecuteReader()
            If darPrv.HasRows() Then
                If darPrv.Read Then
                    Try
                        ' A NULL name makes GetString throw, and the label is left blank instead
                        ' of aborting the lookup.
                        lblPrv.Text = darPrv.GetString(2).Trim
                    Catch exc As Exception
                        lblPrv.Text = ""
                    End Try
                    bolExistePrv = True
                Else
                    lblPrv.Text = ""
                End If
            Else
                lblPrv.Text = ""
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            If cmdPrv IsNot Nothing Then cmdPrv.Dispose()
            dapPrv.Dispose()
            If darPrv IsNot Nothing Then darPrv.Close()
            cnnBDOpePrv.Close()
            cnnBDOpePrv.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Loads the quote header for strClaveCot: quote number at ordinal 4, quote and delivery dates
    ''' at 5 and 6, days at 7 and the confirmation flag at 8.
    ''' </summary>
    Private Sub Leer_Cot()
        Try
            ' Grabar_Doc picks UPDATE over INSERT from this flag, so it is cleared first and any
            ' failure leaves it False.
            bolExisteCot = False
            Me.cnnBDOpeCot.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCot.Open()
            strCot = "SELECT * FROM OpeCot WHERE OpeCot_CveCot = " & PreparaStr(strClaveCot)
            Me.cmdCot = New Data.SqlClient.SqlCommand(strCot, cnnBDOpeCot)
            Me.dapCot.SelectCommand = New Data.SqlClient.SqlCommand(strCot, cnnBDOpeCot)
            darCot = cmdCot.ExecuteReader()
            If darCot.HasRows() Then
                If darCot.Read Then
                    Try
                        txtCot.Text = darCot.GetString(4).Trim
                    Catch exc As Exception
                        txtCot.Text = ""
                    End Try
                    Try
                        ' A NULL date throws on GetDateTime and the picker falls back to today.
                        dtpFecCot.Text = darCot.GetDateTime(5)
                    Catch exc As Exception
                        dtpFecCot.Text = Today.ToShortDateString
                    End Try
                    Try
                        dtpFecEnt.Text = darCot.GetDateTime(6)
                    Catch exc As Exception
                        dtpFecEnt.Text = Today.ToShortDateString
                    End Try
                    Try
                        txtDias.Text = darCot.GetString(7)
                    Catch exc As Exception
                        txtDias.Text = ""
                    End Try
                    Try
                        strCnf = darCot.GetString(8)
                    Catch exc As Exception
                        strCnf = "0"
                    End Try
                    ' Only the exact text "1" checks the box; NULL, "0" or anything else leaves it
                    ' unchecked.
                    If strCnf = "1" Then
                        chkConf.Checked = True
                    Else
                        chkConf.Checked = False
                    End If
                    bolExisteCot = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            If cmdCot IsNot Nothing Then cmdCot.Dispose()
            dapCot.Dispose()
            If darCot IsNot Nothing Then darCot.Close()
            cnnBDOpeCot.Close()
            cnnBDOpeCot.Dispose()
        End Try
    End Sub
    Private Sub Leer_Conc()
        ' The contest key is the working year text followed by the typed contest number.
        strClaveConc = modAno & txtConc.Text
        Try
            bolExisteConc = False
            Me.cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strConc = "SELECT * FROM OpeCon WHERE OpeCon_Cve = " & PreparaStr(strClaveConc)
            Me.cmdConc = New Data.SqlClient.SqlCommand(strConc, cnnBDOpe)
            Me.dapConc.SelectCommand = New Data.SqlClient.SqlCommand(strConc, cnnBDOpe)
            darConc = cmdConc.ExecuteReader()
            If darConc.HasRows() Then
                If darConc.Read Then
                    Try
                        dtpFec.Text = darConc.GetDateTime(2).ToShortDateString
                    Catch exc As Exception
                        ' With no stored date, the working year and month are used with today's
                        ' day, capped at the month's last day.
                        dtpFec.Value = DateSerial(modAno, StrDup(2 - Len(modMesOpe), "0") & modMesOpe, Math.Min(Today.Day, Date.DaysInMonth(CInt(modAno), CInt(modMesOpe))))
                    End Try
                    ' Quote and delivery dates start at the contest date in every branch.
                    dtpFecCot.Value = dtpFec.Value
                    dtpFecEnt.Value = dtpFec.Value
                    bolExisteConc = True
                Else
                    ' Contest not found: in the current year today is used, otherwise the same
                    ' year, month and capped day as above.
                    If modAno = Today.Year Then
                        dtpFec.Text = Today.ToShortDateString
                    Else
                        dtpFec.Value = DateSerial(modAno, StrDup(2 - Len(modMesOpe), "0") & modMesOpe, Math.Min(Today.Day, Date.DaysInMonth(CInt(modAno), CInt(modMesOpe))))
                    End If
                    dtpFecCot.Value = dtpFec.Value
                    dtpFecEnt.Value = dtpFec.Value
                End If
            Else
                ' No rows at all gets the same defaults as a row that could not be read.
                If modAno = Today.Year Then
                    dtpFec.Text = Today.ToShortDateString
                Else
                    dtpFec.Value = DateSerial(modAno, StrDup(2 - Len(modMesOpe), "0") & modMesOpe, Math.Min(Today.Day, Date.DaysInMonth(CInt(modAno), CInt(modMesOpe))))
                End If
                dtpFecCot.Value = dtpFec.Value
                dtpFecEnt.Value = dtpFec.Value
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            If cmdConc IsNot Nothing Then cmdConc.Dispose()
            dapConc.Dispose()
            If darConc IsNot Nothing Then darConc.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Registers the entered line; decCan is used as it stands, since this method does not set it.
    ''' </summary>
    Private Sub Proceso_Registrar()
        Try
            ' An unreadable unit price becomes 0 rather than stopping the registration.
            decUni = CDec(txtUni.Text)
        Catch exc As Exception
            decUni = 0
        End Try
        ' Reformatted with thousands separators, e.g. 1234.5 shows "1,234.5000".
        txtUni.Text = Format(decUni, "#,##0.0000").ToString
        decExt = CDec(decCan * decUni)
        Registra_EnGrid()
        Nuevo_Insumo()
    End Sub
    ''' <summary>
    ''' After a line is registered the grid has at least one row, so saving is enabled again.
    ''' </summary>
    Private Sub Nuevo_Insumo()
        Inicializar_Insumo()
        Inhabilita_botones()
        ActivarInactivar_Grabar(True)
        txtTipIns.Focus()
    End Sub
    ''' <summary>
    ''' Writes the entry fields into davCdx, appending a row or overwriting the selected one, then
    ''' recomputes the totals and the amount in words.
    ''' </summary>
    Private Sub Registra_EnGrid()
        Tipo_de_Cambio()
        decExt = CDec(decCan * decUni)
        If bolNuevoCdx = True Then
            ' Unbound while the row goes in; bound, Mono's grid would then ignore CurrentRowIndex.
            grdCdx.DataSource = Nothing
            Try
                Dim drvNuevoCdx As DataRowView
                davCdx.AllowNew = True ' Vista_Captura la deja sin renglón nuevo mientras está vacía
                ' EndEdit commits the new row into tblCdx as Added, which is what makes Grabar_Cdx
                ' insert it.
                drvNuevoCdx = davCdx.AddNew()
                drvNuevoCdx.BeginEdit()
                drvNuevoCdx("aIns") = strClaveIns.Trim
                drvNuevoCdx("aTxt") = lblIns.Text.Trim
                drvNuevoCdx("aCan") = decCan
                drvNuevoCdx("aUco") = lblUni.Text.Trim
                drvNuevoCdx("aUni") = decUni
                drvNuevoCdx("aExt") = decExt
                drvNuevoCdx("aTiv") = strTiv
                ' Line tax is the extended amount times the product rate over 100; e.g. 200 at 16
                ' gives 32.
                drvNuevoCdx("aIva") = (decExt * decIvaIns) / 100
                drvNuevoCdx.EndEdit()
            Catch exc As Exception
                MessageBox.Show(exc.Message.ToString)
            End Try
            grdCdx.DataSource = davCdx
        Else
            Try
                ' Relies on CurrentRowIndex still pointing at the row grdCdx_Click loaded; the
                ' edited row becomes Modified, which Grabar_Cdx sends as an UPDATE.
                davCdx(grdCdx.CurrentRowIndex).Item("aIns") = strClaveIns.Trim
                davCdx(grdCdx.CurrentRowIndex).Item("aTxt") = lblIns.Text.Trim
                davCdx(grdCdx.CurrentRowIndex).Item("aCan") = decCan
                davCdx(grdCdx.CurrentRowIndex).Item("aUco") = lblUni.Text.Trim
                davCdx(grdCdx.CurrentRowIndex).Item("aUni") = decUni
                davCdx(grdCdx.CurrentRowIndex).Item("aExt") = decExt
                davCdx(grdCdx.CurrentRowIndex).Item("aTiv") = strTiv
                davCdx(grdCdx.CurrentRowIndex).Item("aIva") = (decExt * decIvaIns) / 100
            Catch exc As Exception
                MessageBox.Show(exc.Message.ToString)
            End Try
        End If
        Calcula_total()
        Calcula_TotalExt()
        ' Reset so the next registration appends unless a row is selected again.
        bolNuevoCdx = True
    End Sub
    ''' <summary>
    ''' Saves the document: lines are first turned into pesos when dollars are selected, then
    ''' Grabar_Doc stores the header and the lines.
    ''' </summary>
    Private Sub Proceso_Grabar()
        If radD.Checked = True Then
            ' Each line's amounts are multiplied by the rate, e.g. a unit price of 10 at 20
            ' becomes 200.
            Convierte_a_Pesos()
        End If
        strClavePol = ""
        Grabar_Doc()
        VB.Beep()
    End Sub
    ''' <summary>
    ''' Resets the form after saving and reloads the grid through Carga_FormatoCdx, as cancelling
    ''' does.
    ''' </summary>
    Private Sub Finalizar_grabar()
        Inicializar_Campos()
        Exhibe_Parametros()
        Inhabilita_botones()
        Carga_FormatoCdx()
        If davCdx.Count > 0 Then
            ActivarInactivar_Grabar(True)
        Else
            ActivarInactivar_Grabar(False)
        End If
        txtConc.Focus()
    End Sub
    ''' <summary>
    ''' Saves the quote header with UPDATE when Leer_Cot found it and INSERT otherwise, logs the
    ''' action through Registra_seguridad, then saves the lines through Grabar_Cdx.
    ''' </summary>
    Private Sub Grabar_Doc()
        Tipo_de_Cambio()
        If radP.Checked Then
            ' strMon "0" is pesos and "1" dollars; Calcula_TotalExt reads it for the currency
            ' suffix.
            strMon = "0"
        Else
            strMon = "1"
        End If
        Try
            decPiv = CDec(lblIva.Text)
        Catch exc As Exception
            decPiv = 0
        End Try
        Try
            decIva = CDec(txtIva.Text)
        Catch exc As Exception
            decIva = 0
        End Try
        If radD.Checked Then
            ' Tax is stored in pesos, e.g. 6.00 at a rate of 20 is saved as 120.00.
            decIva = decIva * decTca
        End If
        ' Supplier, working year and contest number form the key; Grabar_Cdx writes the same
        ' strClave into every line.
        strClave = txtPrv.Text & modAno & txtConc.Text
        If chkConf.Checked Then
            strConf = "1"
        Else
            strConf = "0"
        End If
        ' Dates are stored as yyyyMMdd text, with the time part dropped.
        strFechaG3 = Format(CDate(dtpFecCot.Value.ToShortDateString), "yyyyMMdd").ToString
        strFechaG4 = Format(CDate(dtpFecEnt.Value.ToShortDateString), "yyyyMMdd").ToString
        Try
            If bolExisteCot Then
                strCompras = "UPDATE OpeCot SET OpeCot_Cot = " & PreparaStr(txtCot.Text.Trim) &
                            " ,OpeCot_FecCot = " & PreparaStr(strFechaG3) &
                            " ,OpeCot_FecEnt = " & PreparaStr(strFechaG4) &
                            " ,OpeCot_Dia = " & PreparaStr(txtDias.Text) &
                            " ,OpeCot_Conf = " & PreparaStr(strConf) &
                            " WHERE OpeCot_CveCot = " & PreparaStr(strClave)
                dapCompras.UpdateCommand = New SqlCommand(strCompras, cnnBDOpe)
                strDatos = strCompras
                Actualiza_datos()
                ' When the statement fails, the audit entry and the line save are both skipped.
                If bolFallaActualiza Then Exit Sub
                strTipo = "M"
                strActividad = "Modificación: Cotizacion, " & txtConc.Text & " " & dtpFec.Value.ToShortDateString & ", " & txtCot.Text.Trim & " " & txtPrv.Text & " " & lblPrv.Text.Trim
                Registra_seguridad()
            Else
                ' VALUES is positional, so this list must follow the column order of OpeCot: key,
                ' supplier, contest, quote number, two dates, days, confirmation, rate, tax rate,
                ' tax, currency, tax table and a final "0".
                strCompras = "INSERT INTO OpeCot VALUES (" & PreparaStr(strClave) & "," & PreparaStr(txtPrv.Text.Trim) & "," &
                            PreparaStr(txtConc.Text.Trim) & "," &
                            PreparaStr(txtCot.Text) & "," &
                            PreparaStr(strFechaG3) & "," &
                            PreparaStr(strFechaG4) & "," &
                            PreparaStr(txtDias.Text) & "," &
                            PreparaStr(strConf) & "," &
                            PreparaStr(CStr(decTca)) & "," & PreparaStr(CStr(decPiv)) & "," & PreparaStr(CStr(decIva)) & "," & PreparaStr(strMon) & "," & PreparaStr(txtTabIva.Text.Trim) & "," & PreparaStr("0") & ")"
                dapCompras.InsertCommand = New SqlCommand(strCompras, cnnBDOpe)
                strDatos = strCompras
                Actualiza_datos()
                If bolFallaActualiza Then Exit Sub
                strTipo = "A"
                strActividad = "Alta: Cotizacion, " & txtConc.Text & " " & dtpFec.Value.ToShortDateString & ", " & txtCot.Text.Trim & " " & txtPrv.Text & " " & lblPrv.Text.Trim
                Registra_seguridad()
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            dapCompras.Dispose()
        End Try
        ' Also reached after the Catch above; only the bolFallaActualiza exits skip the line save.
        Grabar_Cdx()
    End Sub
    ''' <summary>
    ''' Multiplies unit price, tax and extended amount of every grid row by decTca in place, so the
    ''' changed rows are saved by Grabar_Cdx.
    ''' </summary>
    Private Sub Convierte_a_Pesos()
        Tipo_de_Cambio()
        If davCdx.Count > 0 Then
            For intI = 0 To davCdx.Count - 1
                Try      'Actualiza  tabla de costo de articulo

                    dr1 = davCdx(intI).Row
                    Try
                        strClaveIns = dr1("aIns")
                        dr1("aUni") = dr1("aUni") * decTca
                        dr1("aIva") = dr1("aIva") * decTca
                        dr1("aExt") = dr1("aExt") * decTca
                    Catch exc As Exception
                    End Try
                Catch exc As Exception
                    MessageBox.Show(exc.Message.ToString)
                End Try
            Next
        End If
    End Sub
    ''' <summary>
    ''' True from the start of each Actualiza_datos call until ExecuteNonQuery succeeds, so callers
    ''' can stop when the statement failed.
    ''' </summary>
    Private bolFallaActualiza As Boolean
    ''' <summary>
    ''' Runs the SQL in strDatos, which the caller must set first, on a connection opened and closed
    ''' here.
    ''' </summary>
    Private Sub Actualiza_datos()
        bolFallaActualiza = True
        Try
            Me.cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            Me.cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
            bolFallaActualiza = False
        Catch exc As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            If cmdDatos IsNot Nothing Then cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Expects cnnBDOpe to be open already: it neither opens nor closes the connection and does not
    ''' touch bolFallaActualiza.
    ''' </summary>
    Private Sub Actualiza_datos2()
        Try
            Me.cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            If cmdDatos IsNot Nothing Then cmdDatos.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Replaces dasCdx with a new DataSet filled from vwMco and binds its default view to the grid
    ''' through Vista_Captura.
    ''' </summary>
    Private Sub Exhibe_Doc()
        strClave = StrDup(18, "0")
        Try
            Me.cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strCdx = "SELECT * FROM vwMco WHERE aCve = " & PreparaStr(strClave)
            Me.dapCdx.SelectCommand = New Data.SqlClient.SqlCommand(strCdx, cnnBDOpe)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView()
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
    ''' Reloads the lines stored for strClave from vwMct into the existing DataSet, rebinds the
    ''' grid, recomputes the totals and enables the buttons.
    ''' </summary>
    Private Sub Leer_Cdx()
        Try
            ' Unbound while the rows go in; bound, Mono's grid would then ignore CurrentRowIndex.
            Desmarcar_Renglones(grdCdx, davCdx)
            grdCdx.DataSource = Nothing
            ' Clearing drops the old rows but keeps the table, so Fill does not append a second
            ' copy of the lines.
            dasCdx.Clear()
            Me.cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()
            strCdx = "SELECT * FROM vwMct WHERE aCve  = " & PreparaStr(strClave)
            Me.dapCdx.SelectCommand = New Data.SqlClient.SqlCommand(strCdx, cnnBDOpeCdx)
            dapCdx.Fill(dasCdx, "tblCdx")
            davCdx = New DataView()
            davCdx = dasCdx.Tables("tblCdx").DefaultView
            grdCdx.DataSource = Vista_Captura(davCdx)
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            dapCdx.Dispose()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try
        Calcula_total()
        Calcula_TotalExt()
        Activa_botones()
    End Sub
    ''' <summary>
    ''' Sends the changes in tblCdx through the adapter: Added rows are inserted under strClave,
    ''' Modified rows updated and Deleted rows removed by aCon; Unchanged rows are not sent.
    ''' </summary>
    Private Sub Grabar_Cdx()
        Try
            Me.cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()
            Dim objCommand4 As New SqlClient.SqlCommand("Insert OpeMct (OpeMct_Cve,OpeMct_Ins,OpeMct_Can,OpeMct_Uni,OpeMct_Iva,OpeMct_Txt) values (@aCveDoc,@aIns,@aCan,@aUni,@aIva,@aTxt)")
            ' The document key is one fixed value for every row; the other parameters take each
            ' row's own column.
            objCommand4.Parameters.Add("@aCveDoc", SqlDbType.VarChar).Value = strClave
            objCommand4.Parameters.Add("@aIns", SqlDbType.Char, 6, "aIns")
            objCommand4.Parameters.Add("@aCan", SqlDbType.Decimal, 9, "aCan")
            objCommand4.Parameters.Add("@aUni", SqlDbType.Decimal, 9, "aUni")
            objCommand4.Parameters.Add("@aIva", SqlDbType.Decimal, 9, "aIva")
            objCommand4.Parameters.Add("@aTxt", SqlDbType.Char, 250, "aTxt")
            objCommand4.Connection = cnnBDOpeCdx
            dapCdx.InsertCommand() = objCommand4

            ' The key is concatenated into the text once, while the other values are bound from
            ' each row when it is sent.
            Dim objCommand5 As New SqlClient.SqlCommand("Update OpeMct Set OpeMct_Cve = " & PreparaStr(strClave) & ", OpeMct_Ins = @aIns, OpeMct_Can = @aCan, OpeMct_Uni = @aUni, OpeMct_Iva = @aIva Where OpeMct_Con=@aCon")
            objCommand5.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
            objCommand5.Parameters.Add("@aCve", SqlDbType.Char, 15, "aCve")
            objCommand5.Parameters.Add("@aIns", SqlDbType.Char, 6, "aIns")
            objCommand5.Parameters.Add("@aCan", SqlDbType.Decimal, 9, "aCan")
            objCommand5.Parameters.Add("@aUni", SqlDbType.Decimal, 9, "aUni")
            objCommand5.Parameters.Add("@aIva", SqlDbType.Decimal, 9, "aIva")
            objCommand5.Parameters.Add("@aTxt", SqlDbType.Char, 250, "aTxt")
            objCommand5.Connection = cnnBDOpeCdx
            dapCdx.UpdateCommand() = objCommand5

            Dim objCommand8 As New SqlClient.SqlCommand("Delete OpeMct Where OpeMct_Con=@aCon")
            objCommand8.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
            objCommand8.Connection = cnnBDOpeCdx
            dapCdx.DeleteCommand() = objCommand8

            ' Runs one command per changed row with no transaction, so rows sent before a failure
            ' stay written and the error reaches the Catch.
            dapCdx.Update(dasCdx, "tblCdx")

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            dapCdx.Dispose()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try
    End Sub
End Class
End Namespace
