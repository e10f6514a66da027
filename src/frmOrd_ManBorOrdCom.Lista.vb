' Loads orders and their detail lines from the operations database into this form. Exhibe_Docs
' fills grdDoc with every OpeOco header joined to its OpePrv supplier, and Carga_Subtotal and
' Carga_StatusDoc then add a subtotal, a total and a status to those rows, so both depend on
' dasDoc and davDoc being loaded first. Leer_OrdenCompra copies one header, chosen by strClave,
' into the form fields, and Leer_Cdx loads that order's lines into grdCdx. Leer_OrdenCompra calls
' Leer_Prv, which calls Leer_Ciudad, and each opens its own connection. The class-level commands,
' readers, datasets, views and loop counters are shared between the methods. Errors are shown in
' message boxes and not passed on to the caller.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Namespace SelraRix
Partial Public Class frmOrd_ManBorOrdCom
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "
#End Region
    ''' <summary>
    ''' Set by Leer_StaSur when its query fails. Carga_StatusDoc reads it to skip that order and
    ''' leave its status unchanged.
    ''' </summary>
    Private bolErrStaSur As Boolean = False
    ''' <summary>
    ''' Reset to False at the start of Carga_Subtotal and Carga_StatusDoc, and set by both of them
    ''' and by Leer_StaSur.
    ''' </summary>
    Private bolErrAvisado As Boolean = False   ' One error message per pass through the list
    ''' <summary>
    ''' Sets bolExisteDoc to True only when OpeOco has a row whose key equals strClave. On a failed
    ''' query the flag stays False, and the Finally block closes the reader and the connection in
    ''' both cases.
    ''' </summary>
    Private Sub Leer_Doc()
        Try
            bolExisteDoc = False
            cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeDoc.Open()
            'Lee tabla de documentos
            strDoc = "SELECT * FROM OpeOco WHERE OpeOco_Cve = " + PreparaStr(strClave)
            cmdDoc = New SqlCommand(strDoc, cnnBDOpeDoc)
            dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDOpeDoc)
            darDoc = cmdDoc.ExecuteReader
            'Verifica si existe Documento
            If darDoc.HasRows = True AndAlso darDoc.Read = True Then
                bolExisteDoc = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdDoc.Dispose()
            dapDoc.Dispose()
            If darDoc IsNot Nothing Then darDoc.Close()
            cnnBDOpeDoc.Close()
            cnnBDOpeDoc.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Looks up the supplier typed in txtPrv and fills its name, address and city labels.
    ''' bolExistePrv becomes True only when the supplier row is found.
    ''' </summary>
    Private Sub Leer_Prv()
        Try
            bolExistePrv = False
            cnnBDOpePrv.ConnectionString = modstrcnnBDOpe
            cnnBDOpePrv.Open()
            'Lee tabla de proveedores
            strProveedores = "SELECT * FROM OpePrv WHERE OpePrv_Cve = " + PreparaStr(txtPrv.Text.ToString)
            cmdProveedores = New SqlCommand(strProveedores, cnnBDOpePrv)
            dapProveedores.SelectCommand = New SqlCommand(strProveedores, cnnBDOpePrv)
            darProveedores = cmdProveedores.ExecuteReader
            'Verifica si existe Proveedor
            If darProveedores.HasRows = True AndAlso darProveedores.Read = True Then
                ' Each column has its own Try, so a NULL or non-text value blanks only that label
                ' and the other columns are still read.
                Try
                    lblPrv.Text = darProveedores.GetString(2).Trim
                Catch exP As Exception
                    lblPrv.Text = ""
                End Try
                Try
                    lblDom.Text = darProveedores.GetString(3).Trim
                Catch exP As Exception
                    lblDom.Text = ""
                End Try
                'Extrae la clave de ciudad
                Try
                    strCiu = darProveedores.GetString(5).Trim
                Catch exP As Exception
                    strCiu = ""
                End Try
                ' Leer_Ciudad must run first, because it fills lblCiu with the city name and
                ' strEdo with the state that are joined below. If the city is not found, both stay
                ' empty.
                lblCiu.Text = ""
                strEdo = ""
                Leer_Ciudad()
                'Coloca clave de ciudad a nombre y estado
                lblCiu.Text = lblCiu.Text.Trim + ", " + strEdo
                'Guarda ciudad en modCiu
                modCiu = lblCiu.Text.Trim
                bolExistePrv = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdProveedores.Dispose()
            dapProveedores.Dispose()
            If darProveedores IsNot Nothing Then darProveedores.Close()
            cnnBDOpePrv.Close()
            cnnBDOpePrv.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Uses its own connection because it runs while Leer_Prv still has a reader open on
    ''' cnnBDOpePrv, and a SqlConnection serves only one open reader at a time unless MARS is
    ''' enabled. Column 1 holds the city name and column 2 the state.
    ''' </summary>
    Private Sub Leer_Ciudad()
        Try
            bolExisteCiu = False
            cnnBDOpeCiu.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCiu.Open()
            'Lee tabla Ciudades
            strCiudades = "SELECT * FROM OpeCiu WHERE OpeCiu_Cve = " + PreparaStr(strCiu)
            cmdCiudades = New SqlCommand(strCiudades, cnnBDOpeCiu)
            dapCiudades.SelectCommand = New SqlCommand(strCiudades, cnnBDOpeCiu)
            darCiudades = cmdCiudades.ExecuteReader
            'Verifica si existe ciudad
            If darCiudades.HasRows = True AndAlso darCiudades.Read = True Then
                Try
                    lblCiu.Text = darCiudades.GetString(1).Trim
                Catch exD As Exception
                    lblCiu.Text = ""
                End Try
                Try
                    strEdo = darCiudades.GetString(2).Trim
                Catch exD As Exception
                    strEdo = ""
                End Try
                'almacena en modCiu
                modCiu = lblCiu.Text
                bolExisteCiu = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCiudades.Dispose()
            dapCiudades.Dispose()
            If darCiudades IsNot Nothing Then darCiudades.Close()
            cnnBDOpeCiu.Close()
            cnnBDOpeCiu.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Loads the header of order strClave into the form fields. Each column falls back to a default
    ''' when it cannot be read, and the tax total is converted by the exchange rate when radD is
    ''' chosen.
    ''' </summary>
    Private Sub Leer_OrdenCompra()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            'Lee tabla de documentos
            strDoc = "SELECT * FROM OpeOco WHERE OpeOco_Cve = " + PreparaStr(strClave)
            cmdDoc = New SqlCommand(strDoc, cnnBDOpe)
            dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDOpe)
            ' The fields below are read by position from SELECT *, so the indexes follow the
            ' column order of OpeOco. Adding or reordering columns in that table shifts every
            ' index.
            darDoc = cmdDoc.ExecuteReader
            'Verifica si existe Documento
            If darDoc.HasRows = True AndAlso darDoc.Read = True Then
                'recupera número de proveedor
                Try
                    txtPrv.Text = darDoc.GetString(2).Trim
                    ' Runs while darDoc is still open on cnnBDOpe, which works because Leer_Prv
                    ' uses cnnBDOpePrv. If reading the supplier key fails, Leer_Prv is skipped and
                    ' txtPrv is left blank.
                    Leer_Prv()
                Catch exDoc As Exception
                    txtPrv.Text = ""
                End Try
                'recupera número de factura
                Try
                    ' Takes characters 5 to 10 of the key, the same part Exhibe_Docs shows as
                    ' aFac. For example, "ABCD123456" gives "123456".
                    txtFac.Text = Mid(darDoc.GetString(1).Trim, 5, 6)
                Catch exDoc As Exception
                    txtFac.Text = ""
                End Try
                'recupera fecha
                Try
                    strFecOco = darDoc.GetDateTime(3).ToShortDateString
                Catch exDoc As Exception
                    strFecOco = Today.ToShortDateString
                End Try
                'recupera tca
                Try
                    txtTca.Text = darDoc.GetDecimal(4)
                Catch exDoc As Exception
                    txtTca.Text = "1"
                End Try
                ' The rate is never below 1. For example, 0.5 becomes "1.0000" and 17.25 becomes
                ' "17.2500".
                decTca = CDec(txtTca.Text)
                If decTca < 1 Then decTca = 1
                txtTca.Text = Format(decTca, "###0.0000")
                'recupera porcentaje de iva
                Try
                    lblIva.Text = darDoc.GetDecimal(5)
                Catch exDoc As Exception
                    lblIva.Text = "0"
                End Try
                lblIva.Text = Format(CDec(lblIva.Text), "###0.0000")
                'muestra frame con opción doll pesos
                fraMon.Enabled = True
                'Recupera moneda con que se hace la factura
                Try
                    strMon = darDoc.GetString(7)
                    ' Only "0" selects radP. Any other value selects radD, and an unreadable value
                    ' falls back to radP.
                    If strMon = "0" Then radP.Checked = True Else radD.Checked = True
                Catch exDoc As Exception
                    radP.Checked = True
                End Try
                fraMon.Visible = False
                'Recupera el total del iva 
                Try
                    txtIva.Text = darDoc.GetDecimal(6)
                Catch exDoc As Exception
                    txtIva.Text = "0"
                End Try
                decTotIva = CDec(txtIva.Text)
                ' When radD is chosen, the stored tax total is divided by the rate. For example,
                ' 1725 at a rate of 17.25 shows 100.00.
                If radD.Checked Then decTotIva = decTotIva / decTca
                txtIva.Text = Format(decTotIva, "#,##0.00")
                'recupera tabla de iva vigente
                Try
                    txtTabIva.Text = darDoc.GetString(8)
                Catch exDoc As Exception
                    txtTabIva.Text = ""
                End Try
                'recupera concentrado del proveedor
                Try
                    ' Uses the same 5-to-10 character slice as the key, matching aConc in
                    ' Exhibe_Docs.
                    lblConc.Text = Mid(darDoc.GetString(10), 5, 6)
                Catch exDoc As Exception
                    lblConc.Text = ""
                End Try
                'recupera fecha de recepcion
                Try
                    dtpFec.Text = darDoc.GetDateTime(11).ToShortDateString
                Catch exDoc As Exception
                    dtpFec.Text = ""
                End Try
                'recupera número de almacen
                Try
                    lblAlm.Text = darDoc.GetString(13)
                Catch exDoc As Exception
                    lblAlm.Text = ""
                End Try
                'recupera la clave del agente
                Try
                    lblAge.Text = darDoc.GetString(14)
                Catch exDoc As Exception
                    lblAge.Text = ""
                End Try
                'Bloquea el checkbox cuando existe en operaciones de compra
                chkIva.Enabled = False
                bolExisteCiu = True
            End If
        Catch exDoc As Exception
            MessageBox.Show(exDoc.Message.ToString)
        Finally
            cmdDoc.Dispose()
            dapDoc.Dispose()
            If darDoc IsNot Nothing Then darDoc.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Loads the lines of order strClave from vwMoc into grdCdx. It converts them to package units
    ''' first when Verifica_Empaque's switch is on.
    ''' </summary>
    Private Sub Leer_Cdx()
        Try
            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()
            'leer detalle de documentos
            strCdxIns = "SELECT * FROM vwMoc WHERE aCve = " + PreparaStr(strClave)
            dapCdxIns.SelectCommand = New SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            dasCdxIns = New DataSet
            dapCdxIns.Fill(dasCdxIns, "tblcdxIns")
            If Not dasCdxIns Is Nothing Then ' si hay datos con ese where
                ' Runs on the previous view before davCdxIns is replaced by the new one.
                Desmarcar_Renglones(grdCdx, davCdxIns)
                davCdxIns = New DataView
                davCdxIns = dasCdxIns.Tables("tblCdxIns").DefaultView
                ' Must run before binding, so the grid shows the converted quantities.
                Verifica_Empaque()
                grdCdx.DataSource = Vista_Rejilla(davCdxIns)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Runs only when character 173 of modVecCom is "1". It edits each loaded line in memory,
    ''' dividing its quantity and supplied amount by the package factor aFem. Each update has its
    ''' own Try, so a failure leaves that column as it was read and the loop goes on.
    ''' </summary>
    Private Sub Verifica_Empaque()
        'Si se lee el parámetro de vector de aplicación
        If Mid(modVecCom, 173, 1) = "1" Then
            For intI = 0 To davCdxIns.Count - 1
                ' Resets the factor to 1 for each row, so a NULL aFem leaves the quantities
                ' unchanged.
                decFem = 1
                'divide las cantidades entre el factor de empaque
                'carga factor de empaque
                Try
                    If Not IsDBNull(davCdxIns.Item(intI)("aFem")) Then
                        Try
                            decFem = CDec(davCdxIns.Item(intI)("aFem"))
                        Catch ex As Exception
                            decFem = 0
                        End Try
                    End If
                Catch ex As Exception
                    decFem = 1
                End Try
                'actualiza cantidad
                Try
                    ' For example, aFem 12 with aCan 24 and aSur 6 gives aCan 2 and aSur 0.5.
                    ' Because 12 > 1, aUco also takes the value of aUem.
                    davCdxIns.Item(intI)("aCan") = davCdxIns.Item(intI)("aCan") / decFem
                Catch ex As Exception
                End Try
                'actualiza surtido
                Try
                    davCdxIns.Item(intI)("aSur") = davCdxIns.Item(intI)("aSur") / decFem
                Catch ex As Exception
                End Try
                'actualiza unidad de costo
                If decFem > 1 Then
                    Try
                        davCdxIns.Item(intI)("aUco") = davCdxIns.Item(intI)("aUem")
                    Catch ex As Exception
                    End Try
                Else 'si el empaque no es mayor a 1
                    Try
                        davCdxIns.Item(intI)("aUco") = davCdxIns.Item(intI)("aUco")
                    Catch ex As Exception
                    End Try
                End If
                'actualiza unitario de documento
                Try
                    ' Uses the aCan that was already divided, so the result is the price per
                    ' package. For example, aExt 240 over the new aCan 2 gives aUni 120.
                    davCdxIns.Item(intI)("aUni") = davCdxIns.Item(intI)("aExt") / davCdxIns.Item(intI)("aCan")
                Catch ex As Exception
                End Try
            Next
        End If
    End Sub
    ''' <summary>
    ''' Loads every order header with its supplier data into grdDoc, sorted by key. It selects the
    ''' first row and shows the row count in lblDoc.
    ''' </summary>
    Private Sub Exhibe_Docs()
        'carga grid de documentos
        Try
            cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeDoc.Open()
            'Lee Tabla OpeOco(Cabeceras) y OpePrv
            strDoc = "SELECT OpeOco_Con AS aCon, OpeOco_Cve AS aCve, OpeOco_Fec AS aFec," & _
            " OpeOco_Num AS aNum, OpePrv_Nom AS aNom, OpeOco_Tca AS aTca, OpeOco_Piv AS aPiv," & _
            " OpeOco_Iva AS aIva, OpeOco_Mon AS aMon, OpeOco_Tiv AS aTiv, 0.00 AS aSub," & _
            " 0.00 AS aTot, OpePrv_Gpo AS aGpo, OpePrv_Sel AS aSel, SUBSTRING(OpeOco_Cve, 1, 4)" & _
            " AS aAno, SUBSTRING(OpeOco_Cve, 5, 6) AS aFac, OpeOco_Sta AS aSta, SUBSTRING" & _
            "(OpeOco_Conc, 5, 6) AS aConc, OpeOco_FecConc AS aFConc, OpeOco_Sfa AS aSfa, OpeOco_Alm AS aAlm, OpeOco_Age AS aAge" & _
            " FROM OpePrv INNER JOIN OpeOco ON OpePrv_Cve = OpeOco_Num" & _
            " ORDER BY OpeOco_Cve"
            ' aSub and aTot start as 0.00 and are filled in by Carga_Subtotal. aAno is characters
            ' 1 to 4 of the key, and aFac is characters 5 to 10.
            dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDOpeDoc)
            dasDoc = New DataSet
            dapDoc.Fill(dasDoc, "tabDoc")
            datDoc = dasDoc.Tables("tabDoc")
            If Not dasDoc Is Nothing Then ' si hay datos con ese where
                ' Runs on the previous view before davDoc is replaced by the new one.
                Desmarcar_Renglones(grdDoc, davDoc)
                davDoc = New DataView
                davDoc = dasDoc.Tables("tabDoc").DefaultView
                grdDoc.DataSource = Vista_Rejilla(davDoc)
                If grdDoc.CurrentRowIndex <> -1 And davDoc.Count > 0 Then
                    grdDoc.CurrentRowIndex = 0
                    grdDoc.Select(grdDoc.CurrentRowIndex)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapDoc.Dispose()
            dasDoc.Dispose()
            cnnBDOpeDoc.Close()
            cnnBDOpeDoc.Dispose()
        End Try
        ' Runs after the Finally block, so the count reflects whichever view davDoc holds at that
        ' point.
        lblDoc.Text = davDoc.Count.ToString
    End Sub
    ''' <summary>
    ''' For each loaded order, sums aExt of its vwMoc lines into aSub and sets aTot to aSub plus the
    ''' tax aIva. One connection stays open for the whole loop, and the progress bar advances once
    ''' per order.
    ''' </summary>
    Private Sub Carga_Subtotal()
        If davDoc.Count > 0 Then
            'abre conexion a cdxIns
            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()
            intMax = davDoc.Count
            bolErrAvisado = False
            Parametros_ProgressBar()
            For intI = 0 To davDoc.Count - 1
                PBar1.PerformStep()
                Try
                    ' Reads rows by their position in tabDoc, with davDoc.Count as the bound.
                    dr1 = dasDoc.Tables("tabDoc").Rows(intI)
                    Try
                        strClave = dr1.Item("aCve")
                        strSum = "SELECT SUM(aExt) FROM vwMoc" + _
                        " WHERE aCve = " + PreparaStr(strClave)
                        cmdSum = New SqlCommand(strSum, cnnBDOpeCdxIns)
                        Try
                            Dim u As Object
                            ' SUM returns NULL for an order with no lines, and that becomes 0. A
                            ' failed query is reported and leaves the amounts empty.
                            u = cmdSum.ExecuteScalar()
                            'si es dbnull asignar cero 
                            If IsDBNull(u) Then
                                decSub = 0
                            Else
                                decSub = CDec(u)
                            End If
                        Catch exCdx As Exception
                            ' Only the first failure in a pass shows a message. Later failing
                            ' orders just get empty amounts, and the loop moves to the next order.
                            If Not bolErrAvisado Then MessageBox.Show(exCdx.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            bolErrAvisado = True
                            dr1.Item("aSub") = DBNull.Value
                            dr1.Item("aTot") = DBNull.Value
                            Continue For
                        End Try
                        dr1.Item("aSub") = decSub
                        ' For example, lines of 100 and 50 with aIva 24 give aSub 150 and aTot
                        ' 174. Any other failure on a row is swallowed by the Catch below.
                        dr1.Item("aTot") = decSub + dr1.Item("aIva")
                    Catch ex As Exception
                    End Try
                Catch exCdx As Exception
                    MessageBox.Show(exCdx.Message.ToString)
                End Try
            Next
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()
            PBar1.Visible = False
            ' Moves the grid selection back to the first row after the loop.
            If grdDoc.CurrentRowIndex <> -1 Then
                grdDoc.UnSelect(grdDoc.CurrentRowIndex)
                grdDoc.CurrentRowIndex = 0
                grdDoc.Select(grdDoc.CurrentRowIndex)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sets aSta for each order by moving the grid to that row and querying its folio's lines with
    ''' Leer_StaSur. Leer_StaSur runs on cnnBDOpeCoc, which is opened here and stays open for all
    ''' folios.
    ''' </summary>
    Private Sub Carga_StatusDoc()
        If davDoc.Count > 0 Then
            'Abre conexion a coc
            cnnBDOpeCoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCoc.Open()
            intMax = davDoc.Count
            bolErrAvisado = False
            Parametros_ProgressBar()
            For intJ = 0 To davDoc.Count - 1
                PBar1.PerformStep()
                ' The folio and the status are both read through grdDoc.CurrentRowIndex, so the
                ' grid row and the davDoc index must match.
                grdDoc.CurrentRowIndex = intJ
                'Carga el folio de la Sao
                Try
                    strFol = davDoc(grdDoc.CurrentRowIndex)("aFac")
                Catch exDoc As Exception
                    strFol = ""
                End Try
                'lee definición de status
                Leer_StaSur()
                ' Without this skip, davCoc would still point at the earlier table that
                ' Leer_StaSur emptied with Clear. The order would then be set to "1" without its
                ' own query having succeeded.
                If bolErrStaSur Then Continue For
                'Carga valor de status
                If davCoc.Count > 0 Then
                    strSta = "0"
                Else
                    strSta = "1"
                End If
                'Guarda el status en el campo OpeOco_Sta
                davDoc(grdDoc.CurrentRowIndex)("aSta") = strSta
            Next
            cnnBDOpeCoc.Close()
            cnnBDOpeCoc.Dispose()
            PBar1.Visible = False
            If grdDoc.CurrentRowIndex <> -1 Then
                grdDoc.UnSelect(grdDoc.CurrentRowIndex)
                grdDoc.CurrentRowIndex = 0
                grdDoc.Select(grdDoc.CurrentRowIndex)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Fills davCoc with the vwMoc lines of folio strFol whose supplied amount aSur is below the
    ''' ordered amount aCan.
    ''' </summary>
    Private Sub Leer_StaSur()
        Try
            ' Earlier results are cleared before the next folio is queried. A failure is reported
            ' and the order keeps its status.
            bolErrStaSur = False
            dasCoc.Clear()
            'Verifica registros de la kardex de compras (Coc) con el folio de la 
            'orden de compra y si son menores al documento compara a nivel partida
            'si son iguales actualiza el status a 1 
            strCoc = "SELECT * FROM vwMoc WHERE aOco = " + PreparaStr(strFol) + _
                " AND aSur < aCan"
            dapCoc.SelectCommand = New SqlCommand(strCoc, cnnBDOpeCoc)
            dasCoc = New DataSet
            dapCoc.Fill(dasCoc, "tabCoc")
            datCoc = dasCoc.Tables("tabCoc")
            If Not dasCoc Is Nothing Then ' si hay datos con ese where
                davCoc = New DataView
                davCoc = dasCoc.Tables("tabCoc").DefaultView
            End If
        Catch exCoc As Exception
            bolErrStaSur = True
            If Not bolErrAvisado Then MessageBox.Show(exCoc.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolErrAvisado = True
        Finally
            dapCoc.Dispose()
            dasCoc.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Marks each line in tabCoc "1" when aSur &lt; aCan and "0" otherwise. This is the reverse of
    ''' the order-level code in Carga_StatusDoc. Rows loaded by Leer_StaSur all meet aSur &lt; aCan,
    ''' so each one gets "1". Any row that fails to compare is skipped.
    ''' </summary>
    Private Sub Carga_Status()
        If davCoc.Count > 0 Then
            For intJ = 0 To davCoc.Count - 1
                Try
                    dr1 = dasCoc.Tables("tabCoc").Rows(intJ)
                    If dr1.Item("aSur") < dr1.Item("aCan") Then
                        strSta = "1"
                    Else
                        strSta = "0"
                    End If
                    dr1.Item("aSta") = strSta
                Catch ex As Exception
                End Try
            Next
        End If
    End Sub
    ''' <summary>
    ''' Loads the lines of order strClave into davCdxIns without Verifica_Empaque, so the quantities
    ''' stay as stored. The connection is not opened here: Fill opens a closed connection itself and
    ''' leaves an open one as it found it.
    ''' </summary>
    Private Sub Carga_RegsFactura()
        Try
            strCdxIns = "SELECT * FROM vwMoc WHERE aCve = " + PreparaStr(strClave)
            dapCdxIns.SelectCommand = New SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            dasCdxIns = New DataSet
            dapCdxIns.Fill(dasCdxIns, "tabCdxIns")
            datCdxIns = dasCdxIns.Tables("tabCdxIns")
            If Not dasCdxIns Is Nothing Then ' si hay datos con ese where
                davCdxIns = New DataView
                davCdxIns = dasCdxIns.Tables("tabCdxIns").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Reapplies Ejecuta_Filtro, rebinds grdDoc to davDoc and selects the first row. lblDoc then
    ''' shows the number of rows davDoc currently exposes.
    ''' </summary>
    Private Sub Procesa_grid()

        Ejecuta_Filtro()
        grdDoc.DataSource = Vista_Rejilla(davDoc)
        If grdDoc.CurrentRowIndex <> -1 And davDoc.Count > 0 Then
            grdDoc.CurrentRowIndex = 0
            grdDoc.CurrentRowIndex = 0
            grdDoc.Select(grdDoc.CurrentRowIndex)
        End If
        'muestra número de documentos cargados en el Grid
        lblDoc.Text = davDoc.Count.ToString
    End Sub
End Class
End Namespace
