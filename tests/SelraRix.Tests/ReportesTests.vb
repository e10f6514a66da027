Imports System.IO
Imports SelraRix

''' <summary>
''' frmOrd_ImpReportes abierto como lo abren sus llamadores: modRep, modDataView (con las columnas
''' de la vista del llamador) y las globales del reporte; se revisa lo que llega al visor.
''' </summary>
Public Class ReportesTests
    ''' <summary>
    ''' Columns are added by name only, so each one is a String column and the numbers in the rows
    ''' are stored as text. That is why later assertions compare against strings such as "900". Each
    ''' row array must not hold more values than there are columns.
    ''' </summary>
    Private Shared Function Vista(ByVal strColumnas As String, ParamArray renglones()() As Object) As DataView
        Dim tab As New DataTable
        For Each strCol As String In strColumnas.Split(","c)
            tab.Columns.Add(strCol)
        Next
        For Each objRen As Object() In renglones
            tab.Rows.Add(objRen)
        Next
        Return tab.DefaultView
    End Function

    ''' <summary>
    ''' The globals are assigned before the form is constructed and shown, so anything the form
    ''' reads from them while it is built or shown already holds this test's values. They stay set
    ''' afterwards, and later tests inherit them unless they overwrite them.
    ''' </summary>
    Private Shared Function Abrir(ByVal intRep As Integer, ByVal dav As DataView) As frmOrd_ImpReportes
        modRep = intRep
        modDataView = dav
        modNombreEmpresa = "EMPRESA PRUEBA"
        Dim frm As New frmOrd_ImpReportes
        frm.Show()
        Return frm
    End Function

    ''' <summary>Los renglones del visor, celda por celda.</summary>
    Private Shared Function Celdas(ByVal frm As frmOrd_ImpReportes) As List(Of String())
        Dim lst As New List(Of String())
        ' The first child control of crvReportes is cast to a DataGridView, and the cast throws if
        ' a different control sits there. A cell holding no value passes through CStr as Nothing.
        For Each row As DataGridViewRow In CType(frm.crvReportes.Controls(0), DataGridView).Rows
            lst.Add(row.Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value)).ToArray)
        Next
        Return lst
    End Function

    Private Shared Function Parametro(ByVal frm As frmOrd_ImpReportes, ByVal strNombre As String) As String
        ' A parameter row is matched on its first cell, and its second cell is returned. First
        ' throws if no row carries that name, which fails the calling test.
        Return Celdas(frm).First(Function(c) c(0) = strNombre)(1)
    End Function

    ''' <summary>Los valores de una columna de datos, tras el renglón de nombres de columna.</summary>
    Private Shared Function Columna(ByVal frm As frmOrd_ImpReportes, ByVal strColumna As String) As String()
        Dim lst As List(Of String()) = Celdas(frm)
        ' A row whose cells all compare equal to "" marks the gap before the header row, and VB
        ' string equality treats Nothing as "", so empty cells count. If no such row exists,
        ' FindIndex gives -1 and the header becomes row 0.
        Dim intEnc As Integer = lst.FindIndex(Function(c) c.All(Function(s) s = "")) + 1
        ' A column name missing from the header gives -1 here, and indexing with it throws on the
        ' next line.
        Dim intCol As Integer = Array.IndexOf(lst(intEnc), strColumna)
        ' For example, with the blank row at index 3, the header is row 4 and the values are read
        ' from row 5 onward.
        Return lst.Skip(intEnc + 1).Select(Function(c) c(intCol)).ToArray
    End Function

    <Fact>
    Public Sub Concursos_y_sus_proveedores()
        ' 10: renglones de un concurso (vwMco), AltaConcursoIns
        modMoneda = "DOLARES" : modDecIva = 16 : modStaRei = "" : modClavePol = ""
        Dim frm = Abrir(10, Vista("aCon,aCve,aIns,aDes,aTxt,aCan,aUco,aUni,aExt,aIva", _
            New Object() {"000007", "2026000007", "INS01", "", "TORNILLO", 5, "PZA", 2, 10, 1.6}))
        Assert.Equal("CONCURSO", frm.Text)
        Assert.Equal("EMPRESA PRUEBA", Parametro(frm, "NombreEmpresa"))
        Assert.Equal("DOLARES", Parametro(frm, "Moneda"))
        Assert.Equal("16", Parametro(frm, "Iva"))
        Assert.Equal({"TORNILLO"}, Columna(frm, "aTxt"))
        frm.Close()
        ' 12: proveedores del concurso (vwPco), ConsultarConcPrv
        modStaRei = "R" : modFiltros = "Del 01/01/2026 a 31/01/2026"
        frm = Abrir(12, Vista("aCve,aPos,aPrv,aNom,aFoc,aEma,aCiu,aCon,aFec", _
            New Object() {"2026000007", "01", "00010", "ACEROS SA", "", "", "", "000007", ""}, _
            New Object() {"2026000007", "02", "00020", "FIERROS SA", "", "", "", "000007", ""}))
        Assert.Equal("R", Parametro(frm, "Reimpresion"))
        Assert.Equal(modFiltros, Parametro(frm, "Filtros"))
        Assert.Equal({"ACEROS SA", "FIERROS SA"}, Columna(frm, "aNom"))
        frm.Close()
        ' 13: los de todos los concursos, ya filtrados por el llamador
        Dim dav = Vista("aCve,aPos,aPrv,aNom,aCon", New Object() {"2026000007", "01", "00010", "ACEROS SA", "000007"}, _
                        New Object() {"2026000008", "01", "00030", "PINTURAS SA", "000008"})
        ' The filter is applied before the view is handed over, so the aNom assertion shows that
        ' only rows visible through the filter reach the grid.
        dav.RowFilter = "aCon = '000008'"
        frm = Abrir(13, dav)
        Assert.Equal("PROVEEDORES EN CONCURSOS", frm.Text)
        Assert.Equal({"PINTURAS SA"}, Columna(frm, "aNom"))
        frm.Close()
        ' 18: análisis de concursos (vwCon), ManBorConc
        frm = Abrir(18, Vista("aCon,aCve,aFol,aFec,aOpt,aAct,aDif,aPor", New Object() {"000007", "2026000007", "000007", "", 900, 1000, -100, 10}))
        Assert.Equal("ANALISIS DE CONCURSOS", frm.Text)
        ' Vista stored 900 in a String column, so the cell reads back as "900".
        Assert.Equal({"900"}, Columna(frm, "aOpt"))
        frm.Close()
    End Sub

    <Fact>
    Public Sub Cotizaciones()
        ' 15: una cotización (vwMct), AltaCotiza
        modMoneda = "PESOS" : modDecIva = 8 : modDecPiv = 16 : modStaRei = "" : modConf = "SI"
        Dim frm = Abrir(15, Vista("aCon,aCve,aIns,aDes,aTxt,aCan,aUco,aUni,aExt,aIva", _
            New Object() {"000007", "00010202600000", "INS01", "", "PINTURA", 1, "LT", 50, 50, 8}))
        Assert.Equal("COTIZACION", frm.Text)
        Assert.Equal("SI", Parametro(frm, "Confirmada"))
        Assert.Equal("16", Parametro(frm, "PorIva"))
        Assert.Equal({"50"}, Columna(frm, "aExt"))
        frm.Close()
        ' 14: todas las cotizaciones
        modFecha = "Concursos del año 2026"
        frm = Abrir(14, Vista("aCon,aIns,aTxt", New Object() {"000007", "INS01", "PINTURA"}, New Object() {"000008", "INS02", "BROCHA"}))
        Assert.Equal("Concursos del año 2026", Parametro(frm, "Fecha"))
        Assert.Equal({"000007", "000008"}, Columna(frm, "aCon"))
        frm.Close()
    End Sub

    <Fact>
    Public Sub Comparativo_y_su_grafica()
        ' 16: ConsultarComparativo, proveedores y totales en modPrv/modTot(1..10)
        For intI As Integer = 1 To 10
            ' The ten provider and total slots keep their values between tests, so all of them are
            ' blanked first and only slots 1 and 2 are then filled.
            modPrv(intI) = "" : modTot(intI) = 0
        Next
        modPrv(1) = "00010 ACEROS SA" : modTot(1) = 900
        modPrv(2) = "00020 FIERROS SA" : modTot(2) = 1000
        modTotal = 900 : modActual = 1000 : modPor = 10 : modFiltros = ""
        Dim dav = Vista("aConc,aIns,aDes,aTxt,aCan,aUco,aP01,aP02,aPos", _
            New Object() {"000007", "INS01", "TORNILLO", "", 10, "PZA", 90, 100, 1}, _
            New Object() {"000007", "INS02", "TUERCA", "", 5, "PZA", 0, 0, 0})
        Dim frm = Abrir(16, dav)
        ' The CType also works as a check: if the form built another report class for code 16, the
        ' cast throws.
        Dim rpt As cyrComparativo = CType(frm.rptReporte, cyrComparativo)
        Assert.Equal("00020 FIERROS SA", rpt.Parameter_Prv02.Value)
        ' The report parameters hold the Decimal values of modTot(1) and modPor, so they compare
        ' with 900D and 10D rather than with strings.
        Assert.Equal(900D, rpt.Parameter_Tot01.Value)
        Assert.Equal(10D, rpt.Parameter_Porc.Value)
        Assert.Equal({"TORNILLO", "TUERCA"}, Columna(frm, "aDes"))
        frm.Close()
        ' 17: la gráfica de un insumo, davCdx con filtro por aIns
        modTit = "INS01  TORNILLO    PZA" : modConc = "CONCURSO:  000007" : modCanImp = "Importe" : modPos = 1
        ' The same view is reused with a filter, so only the INS01 row, whose aP01 holds 90,
        ' reaches the chart report.
        dav.RowFilter = "(aIns = 'INS01')"
        frm = Abrir(17, dav)
        Dim rptG As cyrComparativoGraf = CType(frm.rptReporte, cyrComparativoGraf)
        Assert.Equal("INS01  TORNILLO    PZA", rptG.Parameter_Titulo.Value)
        Assert.Equal("CONCURSO:  000007", rptG.Parameter_Concurso.Value)
        ' Parameter P01 carries modPrv(1), which was set above, and not a value taken from the
        ' rows.
        Assert.Equal("00010 ACEROS SA", rptG.Parameter_P01.Value)
        Assert.Equal({"90"}, Columna(frm, "aP01"))
        frm.Close()
    End Sub

    Private Shared Function VistaMoc() As DataView
        Return Vista("aCon,aCve,aOco,aIns,aTxt,aCan,aUco,aUni,aExt,aIva", _
            New Object() {"1", "2026000045", "000045", "INS01", "TORNILLO", 24, "PZA", 2, 48, 7.68}, _
            New Object() {"2", "2026000045", "000045", "INS02", "TUERCA", 10, "PZA", 1, 10, 1.6})
    End Function

    <Fact>
    Public Sub Orden_de_compra_y_no_registrada()
        ' 37 desde ManBorOrdCom (reimpresión, sin archivo): formato 000, requisición por proveedor >= 99000
        modMoneda = "PESOS" : modDecIva = 9.28D : modStaRei = "R" : modClavePol = "" : modMsgTra = ""
        ' With mReq at 1 the caption asserted below is "REQUISICION". The next case sets mReq to 0
        ' and mTipRep to 2 and expects "ORDEN DE COMPRA" with the OrdenDeCompra003 class.
        mMail = "" : mAlm = " 01  GENERAL" : mAgente = "ORDENADO POR:  01  JUAN" : mReq = 1 : mTipRep = 0 : mFac = ""
        Dim frm = Abrir(37, VistaMoc())
        ' The cast fails unless the form chose OrdenDeCompra000 for these settings.
        Dim rpt As OrdenDeCompra000 = CType(frm.rptReporte, OrdenDeCompra000)
        Assert.Equal("REQUISICION", frm.Text)
        Assert.Equal(" 01  GENERAL", rpt.Parameter_Alm.Value)
        Assert.Equal("ORDENADO POR:  01  JUAN", rpt.Parameter_Usuario.Value)
        Assert.Equal("R", rpt.Parameter_Reimpresion.Value)
        Assert.Equal({"TORNILLO", "TUERCA"}, Columna(frm, "aTxt"))
        frm.Close()
        ' 20 desde OrdenesDeCompra con modSistema 14: formato 003, "NO REGISTRADO"
        modMsgTra = "NO REGISTRADO" : mReq = 0 : mTipRep = 2
        frm = Abrir(20, VistaMoc())
        Dim rpt3 As OrdenDeCompra003 = CType(frm.rptReporte, OrdenDeCompra003)
        Assert.Equal("ORDEN DE COMPRA", frm.Text)
        Assert.Equal("NO REGISTRADO", rpt3.Parameter_MsgTraspaso.Value)
        ' The quantities 24 and 10 went into String columns, so they come back as "24" and "10".
        Assert.Equal({"24", "10"}, Columna(frm, "aCan"))
        frm.Close()
    End Sub

    <Fact>
    Public Sub Orden_de_compra_en_pdf_donde_la_busca_el_correo()
        ' Alta de orden (frmOrd_OrdenesDeCompra): mCli, mFac, mFec; la carpeta del año aún no existe
        Dim strDir As String = Path.Combine(Path.GetTempPath(), "selrarix-oc-" & Guid.NewGuid.ToString("N"))
        ' The trailing backslash is needed because the path below is built by plain string
        ' concatenation.
        mPathOrdCom = strDir & "\"
        mCli = "ACEROS SA" : mFac = "000045" : mFec = Format(Today, "dd-MM-yyyy")
        modMoneda = "PESOS" : modStaRei = "" : modMsgTra = "" : mMail = "Documento PDF enviado a: compras@prv.test" : mReq = 0 : mTipRep = 0
        ' Only the side effect matters here: the form is opened and closed at once, and the PDF is
        ' expected on disk afterwards.
        Abrir(37, VistaMoc()).Close()
        ' La misma ruta que arma Enviar_Email3 (frmOrd_OrdenesDeCompra.Correo.vb)
        Dim strPath1 As String = mPathOrdCom & Today.Year.ToString & "\" & mFac & " " & mFec & " " & mCli & ".pdf"
        Assert.True(File.Exists(strPath1))
        ' The file is read as text, so the Contains checks pass only if those strings appear
        ' literally in its bytes.
        Dim strTexto As String = File.ReadAllText(strPath1)
        Assert.Contains("Documento PDF enviado a: compras@prv.test", strTexto)
        Assert.Contains("TUERCA", strTexto)
        ' The recursive delete removes the year folder and the PDF along with the temporary root.
        Directory.Delete(strDir, True)
    End Sub

    <Fact>
    Public Sub Lista_de_ordenes_de_compra()
        ' 39 desde ConsultarOrdCom / ManBorOrdCom: vwMoc ordenado por aOco y filtrado
        modFiltros = "Del 01/01/2026 a 31/01/2026  -  PRV: ACEROS" : modMoneda = "PESOS"
        Dim dav = Vista("aOco,aCve,aNom,aAlm,aAge,aFec,aIns,aTxt,aCan,aExt,aSta", _
            New Object() {"000045", "2026000045", "ACEROS SA", "01", "01", "", "INS01", "TORNILLO", 24, 48, ""}, _
            New Object() {"000046", "2026000046", "FIERROS SA", "01", "01", "", "INS02", "TUERCA", 10, 10, ""})
        ' LIKE with a trailing * keeps names that start with ACEROS, so only order 000045 is
        ' expected in aOco.
        dav.RowFilter = "aNom LIKE 'ACEROS*'"
        Dim frm = Abrir(39, dav)
        Dim rpt As cyrComprasPorOrdCom = CType(frm.rptReporte, cyrComprasPorOrdCom)
        Assert.Equal(modFiltros, rpt.Parameter_Filtros.Value)
        Assert.Equal({"000045"}, Columna(frm, "aOco"))
        frm.Close()
    End Sub

    <Fact>
    Public Sub Tabla_de_zonas()
        ' 52 desde ConsultarTabRef: davTri (vwTri2)
        Dim frm = Abrir(52, Vista("aZon,aDzo,aSel,aDse,aCta,aNom", New Object() {"01", "NORTE", "001", "SEL", "1101", "CAJA"}))
        Assert.Equal("TABLA DE ZONAS", frm.Text)
        Assert.Equal({"NORTE"}, Columna(frm, "aDzo"))
        frm.Close()
    End Sub

    ''' <summary>Pulsa el botón de la pantalla; un timer toma las columnas que muestra frmOrd_ImpReportes ("a b" por renglón) y lo cierra.</summary>
    Private Shared Function Impreso(ByVal boton As ToolStripButton, ByVal ParamArray strColumnas() As String) As String()
        Dim strVistos() As String = Nothing
        ' A Windows Forms timer ticks through this thread's message loop, so the handler can run
        ' only while the button click is pumping messages. Until then it polls every 100 ms for
        ' the report form.
        Dim tmr As New Timer With {.Interval = 100}
        AddHandler tmr.Tick, Sub()
                                 Dim frm = Application.OpenForms.OfType(Of frmOrd_ImpReportes)().FirstOrDefault()
                                 ' Until the report form appears, each tick returns here and the
                                 ' timer keeps polling.
                                 If frm Is Nothing Then Exit Sub
                                 ' The timer is stopped before reading, so no later tick can
                                 ' re-enter while the grid is read and the form is closed.
                                 tmr.Stop()
                                 Dim cols = strColumnas.Select(Function(c) Columna(frm, c)).ToList
                                 ' Result row i joins the i-th value of each requested column with
                                 ' single spaces. For example, columns aSub and aTot with one data
                                 ' row of 6125 and 7105 give {"6125 7105"}. The row count is taken
                                 ' from the first column.
                                 strVistos = Enumerable.Range(0, cols(0).Length).Select(Function(i) String.Join(" ", cols.Select(Function(c) c(i)))).ToArray
                                 ' Closing the report form is what lets the click, and so this
                                 ' method, return.
                                 frm.Close()
                             End Sub
        tmr.Start()
        Try
            ' If the click never opens frmOrd_ImpReportes, the handler never fills strVistos and
            ' Nothing is returned.
            boton.PerformClick()
        Finally
            ' The timer is disposed even when the click throws, so it cannot keep ticking into
            ' later tests.
            tmr.Dispose()
        End Try
        Return strVistos
    End Function

    <Fact>
    Public Sub Analisis_de_concursos_con_su_subtotal_y_total()
        ' 18 desde Reportes › Análisis de concursos: subtotal de los renglones del concurso y total con su iva
        Entorno.Preparar("000013")
        ' Both tables are emptied so that only the rows inserted here feed the totals.
        Ejecuta("DELETE FROM OpeCon") : Ejecuta("DELETE FROM OpeMco")
        Ejecuta("INSERT INTO OpeCon (OpeCon_Cve, OpeCon_Fec, OpeCon_Iva, OpeCon_Mon, OpeCon_CotOpt, OpeCon_CotAct) VALUES (@p0, @p1, 980, '0', 0, 0)", modAno & "000007", Today)
        ' The line amounts are 100 × 2.5 = 250, 10 × 350 = 3500 and 20 × 118.75 = 2375, which add
        ' up to the subtotal of 6125. The expected total of 7105 is that subtotal plus the 980
        ' stored in OpeCon_Iva.
        For Each decRen As Decimal() In {New Decimal() {100, 2.5D}, New Decimal() {10, 350}, New Decimal() {20, 118.75D}}
            Ejecuta("INSERT INTO OpeMco (OpeMco_Cve, OpeMco_Ins, OpeMco_Can, OpeMco_Uni) VALUES (@p0, '100001', @p1, @p2)", modAno & "000007", decRen(0), decRen(1))
        Next
        modStaRep = 1 : modRep = 18
        Dim frm As New frmOrd_ConsultarConcursos
        frm.Show()
        ' Impreso returns one "aSub aTot" string per row, and the first one is split at its space
        ' into the two figures.
        Dim strVistos() As String = Impreso(frm.ImprimirToolStripButton, "aSub", "aTot")(0).Split(" "c)
        ' The invariant culture reads the dot as the decimal separator whatever the machine's
        ' culture is.
        Assert.Equal({6125D, 7105D}, strVistos.Select(Function(s) Decimal.Parse(s, Globalization.CultureInfo.InvariantCulture)))
        frm.Close()
    End Sub

    <Fact>
    Public Sub Proveedores_en_concursos_solo_pendientes()
        ' 13 desde Reportes › Concursos › Proveedores en concurso con "P": los proveedores con renglones por surtir en su orden del concurso
        Entorno.Preparar("000013")
        ' All five tables are cleared so that the only suppliers and orders present are the two
        ' inserted below.
        For Each strTabla In {"OpeCon", "OpePco", "OpePrv", "OpeOco", "OpeMoc"}
            Ejecuta("DELETE FROM " & strTabla)
        Next
        Ejecuta("INSERT INTO OpeCon (OpeCon_Cve, OpeCon_Fec) VALUES (@p0, @p1)", modAno & "000007", Today)
        ' Each entry holds the supplier code, position, order folio and quantity supplied. The
        ' first order has 0 of 5 supplied and the second 5 of 5, so only supplier 00010 has a line
        ' still open.
        For Each objPrv As Object() In {New Object() {"00010", "01", "000001", 0D}, New Object() {"00020", "02", "000002", 5D}}
            ' The supplier name is set to the code itself, so the grid shows the same text in both
            ' columns.
            Ejecuta("INSERT INTO OpePrv (OpePrv_Cve, OpePrv_Nom) VALUES (@p0, @p0)", objPrv(0))
            Ejecuta("INSERT INTO OpePco (OpePco_Cve, OpePco_Pos, OpePco_Prv) VALUES (@p0, @p1, @p2)", modAno & "000007", objPrv(1), objPrv(0))
            ' Each order stores the supplier code in OpeOco_Num and the contest key in
            ' OpeOco_Conc.
            Ejecuta("INSERT INTO OpeOco (OpeOco_Cve, OpeOco_Num, OpeOco_Conc) VALUES (@p0, @p1, @p2)", modAno & objPrv(2), objPrv(0), modAno & "000007")
            Ejecuta("INSERT INTO OpeMoc (OpeMoc_Cve, OpeMoc_Ins, OpeMoc_Can, OpeMoc_Sur) VALUES (@p0, '100001', 5, @p1)", modAno & objPrv(2), objPrv(3))
        Next
        modStaRep = 1 : ModBan = 0
        Dim frm As New frmOrd_ConsultarConcPrv
        frm.Show()
        ' The check box is checked before the click, so the print runs with it already set.
        frm.chkR.Checked = True
        Assert.Equal({"00010"}, Impreso(frm.ImprimirTodosToolStripButton, "aPrv"))
        frm.Close()
    End Sub

    <Fact>
    Public Sub Autorizar_una_orden_anota_su_folio_en_la_bitacora()
        ' Reportes › Ordenes de compra: doble clic en la segunda orden y "Sí" la autorizan; la bitácora nombra esa orden
        Entorno.Preparar("000013")
        ' The globals the screens read are set to known values here, since earlier tests may have
        ' left others behind.
        modSistema = "13" : modVecCom = StrDup(250, "0") : modVecFac = StrDup(250, "0") : modRep = 0 : modTip = 0 : modStaRep = 0 : mReq = 0 : modMesOpe = Format(Today, "MM")
        For Each strTabla In {"OpeCiu", "OpePrv", "OpeIns", "OpeOco", "OpeMoc"}
            Ejecuta("DELETE FROM " & strTabla)
        Next
        Ejecuta("INSERT INTO OpeCiu (OpeCiu_Cve, OpeCiu_Ciu) VALUES ('0001', 'MONTERREY')")
        Ejecuta("INSERT INTO OpePrv (OpePrv_Cve, OpePrv_Nom, OpePrv_Ciu) VALUES ('00010', 'ACEROS SA', '0001')")
        Ejecuta("INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des) VALUES ('100001', 'TORNILLO')")
        ' The two orders are identical except for their folio, so the folio in the log text is the
        ' only sign of which one was authorized.
        For Each strFol In {"000001", "000002"}
            Ejecuta("INSERT INTO OpeOco (OpeOco_Cve, OpeOco_Num, OpeOco_Fec, OpeOco_Sta, OpeOco_Sfa) VALUES (@p0, '00010', @p1, '0', '0')", modAno & strFol, Today)
            Ejecuta("INSERT INTO OpeMoc (OpeMoc_Cve, OpeMoc_Ins, OpeMoc_Can, OpeMoc_Uni, OpeMoc_Sur) VALUES (@p0, '100001', 5, 2, 0)", modAno & strFol)
        Next
        ' Avisos is disposed when the block ends, after the form has been closed.
        Using avi As New Avisos
            Dim frm As New frmOrd_ConsultarOrdCom
            frm.Show()
            ' Index 1 is the second grid row, and the final assertion expects its folio to be
            ' 000002.
            frm.grdDoc.CurrentRowIndex = 1
            Evento(frm.grdDoc, "OnDoubleClick")
            frm.Close()
        End Using
        ' The newest log entry is the one with the highest SegBitacora_Con. Its text must begin
        ' with the fixed prefix and folio 000002 followed by a comma.
        Assert.StartsWith("Modificación: Orden de Compra, Aut:1   000002,", CStr(Entorno.Consulta(modstrCnnBDSEG, "SELECT TOP 1 SegBitacora_Act FROM SegBitacora ORDER BY SegBitacora_Con DESC")))
    End Sub
End Class
