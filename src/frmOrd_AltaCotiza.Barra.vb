' Builds SQL filter text, loads quote and item data from the database, fills or edits line items
' in the quote grid, and handles the toolbar's new, save, print and print-all actions.
' Filtro_Salida fills three filter fragments that Prepara_Filtro joins into strFiltro. Leer_Ins2
' reads one item into shared fields (strDes, strUni, decUni, strTiv), which Registra_EnGrid3 then
' writes into davCdx. The bolNuevoCdx flag decides whether that write adds a row or overwrites the
' grid's current one. Each database loader opens its own connection and closes and disposes it in
' Finally, even after an error.
Imports System.Data.SqlClient
Namespace SelraRix
Partial Public Class frmOrd_AltaCotiza
    Inherits System.Windows.Forms.Form
#Region " Variables "
#End Region
#Region " Controles "
#End Region
#Region " Filtros "
    ''' <summary>
    ''' Limits aTip to eight letter codes, the warehouse to strAlmacen and the item to strClave,
    ''' then combines them through Prepara_Filtro.
    ''' </summary>
    Private Sub Filtro_Salida()
        strFilTip = "(aTip = " & PreparaStr("F") & " OR aTip = " & PreparaStr("S") & _
                    " OR aTip = " & PreparaStr("D") & " OR aTip = " & PreparaStr("T") & _
                    " OR aTip = " & PreparaStr("V") & " OR aTip = " & PreparaStr("M") & _
                    " OR aTip = " & PreparaStr("K") & " OR aTip = " & PreparaStr("P") & ")"
        strFilAlm = ("(aAlo = " & PreparaStr(strAlmacen) & ")")
        strFilIns = ("(aIns = " & PreparaStr(strClave) & ")")
        Prepara_Filtro()
    End Sub
    ''' <summary>
    ''' Clears strFiltro first so repeated calls do not pile up conditions, then appends item, type
    ''' and warehouse fragments in that order. With all three set the result reads "(aIns = …) AND
    ''' (aTip = … ) AND (aAlo = …)". An empty fragment is skipped without leaving a stray AND.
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
        ' Tests strAlmacen itself rather than strFilAlm, so an empty warehouse leaves the aAlo
        ' condition out even though Filtro_Salida built it.
        If strAlmacen <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilAlm
            Else
                strFiltro = strFiltro & " AND " & strFilAlm
            End If
        End If
    End Sub
#End Region
#Region " Carga de Datasets "
    ''' <summary>
    ''' Loads the vwMco rows whose aCve equals strClave into datCdx3 and davCdx3. An error is only
    ''' shown in a message box, and the views keep whatever they held before.
    ''' </summary>
    Private Sub Exhibe_Cdx3()
        Try
            cnnBDOpeCdx3.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx3.Open()
            strCdx3 = "SELECT * FROM vwMco WHERE aCve  = " & PreparaStr(strClave)
            dapCdx3.SelectCommand = New SqlCommand(strCdx3, cnnBDOpeCdx3)
            dasCdx3 = New DataSet
            dapCdx3.Fill(dasCdx3, "tblCdx3")
            datCdx3 = dasCdx3.Tables("tblCdx3")
            If Not (dasCdx3 Is Nothing) Then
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
    ''' Runs Tipo_de_Cambio first so decTca is current before any dollar conversion. Then it reads
    ''' the first OpeIns row for strClaveIns by column position: 1 is the description, 2 the unit, 4
    ''' the price and 14 the IVA type.
    ''' </summary>
    Private Sub Leer_Ins2()
        Tipo_de_Cambio()
        Try
            bolExisteIns = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " & PreparaStr(strClaveIns)
            cmdIns = New SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpe)
            darIns = cmdIns.ExecuteReader
            If darIns.HasRows Then
                If darIns.Read Then
                    ' Each field is read in its own Try, so a null or wrongly typed column falls
                    ' back to "", 0 or "1" without dropping the other fields.
                    Try
                        strDes = darIns.GetString(1).Trim
                    Catch ex As Exception
                        strDes = ""
                    End Try
                    Try
                        strUni = darIns.GetString(2).Trim
                    Catch ex As Exception
                        strUni = ""
                    End Try
                    Try
                        decUni = darIns.GetDecimal(4)
                        ' With dollars selected the stored price is divided by the exchange rate,
                        ' for example 200 / 20 = 10. A zero rate makes Decimal division throw, and
                        ' the Catch then sets the price to 0.
                        If radD.Checked Then
                            decUni = decUni / decTca
                        End If
                    Catch ex As Exception
                        decUni = 0
                    End Try
                    Try
                        strTiv = darIns.GetString(14).Trim
                    Catch ex As Exception
                        strTiv = "1"
                    End Try
                    ' bolExisteIns becomes True only when a row was actually read, and the found
                    ' path leaves decCan unchanged so a quantity typed earlier is kept.
                    bolExisteIns = True
                Else
                    ' The not-found path also zeroes decCan, which the found path never touches.
                    strDes = ""
                    decCan = 0
                    strUni = ""
                    decUni = 0
                End If
            Else
                strDes = ""
                decCan = 0
                strUni = ""
                decUni = 0
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If Not cmdIns Is Nothing Then cmdIns.Dispose()
            dapIns.Dispose()
            If Not darIns Is Nothing Then darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Extended price is quantity times unit price, for example 3 × 12.50 = 37.50. When bolNuevoCdx
    ''' is True a row is added; otherwise the grid's current row is overwritten. The flag is set
    ''' back to True at the end, so a caller must clear it before each call that should edit a row.
    ''' </summary>
    Private Sub Registra_EnGrid3()
        Tipo_de_Cambio()
        decExt = decCan * decUni
        If bolNuevoCdx Then
            ' Unbound while the row goes in; bound, Mono's grid would then ignore CurrentRowIndex.
            grdCdx.DataSource = Nothing
            Try
                ' AddNew throws when AllowNew is False, so it is forced on before adding.
                davCdx.AllowNew = True ' Vista_Captura la deja sin renglón nuevo mientras está vacía
                Dim drwCdx As DataRowView = davCdx.AddNew
                drwCdx.BeginEdit()
                drwCdx("aIns") = strClaveIns.Trim 'Clave
                drwCdx("aTxt") = strDes 'Texto
                drwCdx("aCan") = decCan 'Cantidad
                drwCdx("aUco") = strUni.Trim 'Uni Proveedor
                drwCdx("aUni") = decUni 'Precio unitario
                drwCdx("aExt") = decExt 'Precio extendido
                drwCdx("aTiv") = strTiv 'Tipo IVA
                ' Row IVA is the extended price times the rate as a percent, for example 37.50 ×
                ' 16 / 100 = 6.00. Only this add branch writes aIva.
                Definir_DecIvaIns() : drwCdx("aIva") = (decExt * decIvaIns) / 100 'IVA del renglón
                drwCdx.EndEdit()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
            ' Rebinding sits outside the Try, so the grid gets its source back even when adding
            ' the row failed.
            grdCdx.DataSource = davCdx
        Else
            Try
                ' The grid's row index is used directly as the davCdx index, which relies on the
                ' grid being bound to davCdx in the same order.
                davCdx(grdCdx.CurrentRowIndex).Item("aIns") = strClaveIns.Trim 'Clave
                davCdx(grdCdx.CurrentRowIndex).Item("aTxt") = strDes 'Texto
                davCdx(grdCdx.CurrentRowIndex).Item("aCan") = decCan 'Cantidad
                davCdx(grdCdx.CurrentRowIndex).Item("aUco") = strUni.Trim 'Uni proveedor
                davCdx(grdCdx.CurrentRowIndex).Item("aUni") = decUni 'Precio unitario
                davCdx(grdCdx.CurrentRowIndex).Item("aExt") = decExt 'Precio extendido
                davCdx(grdCdx.CurrentRowIndex).Item("aTiv") = strTiv 'Tipo IVA
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        End If
        Calcula_total()
        Calcula_TotalExt()
        bolNuevoCdx = True
    End Sub
    ''' <summary>
    ''' Runs whatever query strConCdx holds, so a caller must set strConCdx before calling, as the
    ''' print-all handler does.
    ''' </summary>
    Private Sub Cargar_Cardex()
        Try
            cnnBDOpeConCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeConCdx.Open()
            dapConCdx.SelectCommand = New SqlCommand(strConCdx, cnnBDOpeConCdx)
            dasConCdx = New DataSet
            dapConCdx.Fill(dasConCdx, "tblConCdx")
            If Not (dasConCdx Is Nothing) Then
                davConCdx = New DataView
                davConCdx = dasConCdx.Tables("tblConCdx").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapConCdx.Dispose()
            dasConCdx.Dispose()
            cnnBDOpeConCdx.Close()
            cnnBDOpeConCdx.Dispose()
        End Try
    End Sub
#End Region
#Region " ToolBar "
    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Inicializar_Campos()
        Exhibe_Parametros()
        Carga_FormatoCdx()
        Inhabilita_botones()
        Inhabilita_Fra()
        txtConc.Enabled = True
        txtConc.Focus()
    End Sub
    Private Sub ParametrosToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ParametrosToolStripButton1.Click
        Dim formParametros As frmOrd_ManParametros
        formParametros = New frmOrd_ManParametros
        formParametros.ShowDialog()
    End Sub
    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        ' Mid is 1-based, so this reads the 15th character of modVecCom. When it is "0", a zero
        ' total blocks saving and marks lblTot.
        If Mid(modVecCom, 15, 1) = "0" Then
            If decTotTot = 0 Then
                ErrorProv.SetError(lblTot, "No se permite registrar cotizaciones en cero.")
                Exit Sub
            End If
        End If
        If Not ValidaCampos() Then
            Exit Sub
        End If
        Proceso_Grabar()
        Inicializa_proveedor()
        txtPrv.Focus()
    End Sub
    Private Sub ProveedorToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProveedorToolStripButton.Click
        Inicializa_proveedor()
        txtPrv.Focus()
    End Sub
    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        If Mid(modVecCom, 15, 1) = "0" Then
            If decTotTot = 0 Then
                ErrorProv.SetError(lblTot, "No se permite registrar cotizaciones en cero.")
                Exit Sub
            End If
        End If
        If Not ValidaCampos() Then
            Exit Sub
        End If
        ' Saves before printing so the report reads the stored quote, then hands currency, IVA and
        ' confirmation values to the report through module fields.
        Proceso_Grabar()
        If radP.Checked = True Then
            modMoneda = "PESOS"
        Else
            modMoneda = "DOLARES"
        End If
        modDecIva = decTotIva
        modDecPiv = decPiv
        modStaRei = ""
        If chkConf.Checked = True Then
            modConf = "SI"
        Else
            modConf = "NO"
        End If
        modRep = 15
        ' Rebuilds the key from provider, year and concurso, for example "P01" & "A" & "7" gives
        ' "P01A7", for Carga_RegsFactura.
        strClave = txtPrv.Text & modAno & txtConc.Text
        Carga_RegsFactura()
        modDataView = davCdxIns
        Dim formReportes As frmOrd_ImpReportes
        formReportes = New frmOrd_ImpReportes
        formReportes.ShowDialog()
        Cursor.Current = Cursors.Default
        ' Logs the print through Registra_seguridad as type "R", with a text naming the concurso,
        ' dates, quote number and provider.
        strTipo = "R"
        strActividad = "Reporte: Cotización " & txtConc.Text.Trim & ", " & dtpFec.Value.ToShortDateString & ", " & txtCot.Text.Trim & " " & dtpFecCot.Value.ToShortDateString & ", " & txtPrv.Text & " " & lblPrv.Text.Trim
        Registra_seguridad()
        ' Resets the provider fields after printing, which leaves the form ready to quote the same
        ' concurso for the next provider.
        Inicializa_proveedor()
        txtPrv.Focus()
    End Sub
    ''' <summary>
    ''' Prints every quote from vwMct ordered by aCon, without validating or saving the one on
    ''' screen.
    ''' </summary>
    Private Sub ImprimirTodasToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirTodasToolStripButton1.Click
        modFecha = "Concursos del año " & modAno
        modRep = 14
        strConCdx = "SELECT * FROM vwMct  ORDER BY aCon"
        Cargar_Cardex()
        modDataView = davConCdx
        Dim formReportes As frmOrd_ImpReportes
        formReportes = New frmOrd_ImpReportes
        formReportes.ShowDialog()
        Cursor.Current = Cursors.Default
        strTipo = "R"
        strActividad = "Reporte: Todas las cotizaciones. "
        Registra_seguridad()
    End Sub
#End Region
End Class
End Namespace
