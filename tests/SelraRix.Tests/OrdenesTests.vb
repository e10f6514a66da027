Imports System.Data.SqlClient
Imports SelraRix

''' <summary>
''' Las pantallas de órdenes ya grabadas: frmOrd_ConsultarOrdCom (como la abre el menú, modRep 0 y
''' modTip 0), frmOrd_ManModOrdCom y frmOrd_ManBorOrdCom, con órdenes escritas como las escribe
''' frmOrd_OrdenesDeCompra (INSERT de 14 valores en OpeOco, renglones en OpeMoc).
''' </summary>
Public Class OrdenesTests
    Implements IDisposable

    Private ReadOnly avi As New Avisos
    ''' <summary>
    ''' Operating year captured once, after Entorno.Preparar has set modAno. Every order key is this
    ''' year followed by a six-digit folio, so "000001" becomes strAno &amp; "000001".
    ''' </summary>
    Private ReadOnly strAno As String

    ''' <summary>
    ''' Resets the globals the order screens read, empties the order tables and reseeds the catalogs
    ''' before each test, so no test depends on rows or settings that another test left behind.
    ''' </summary>
    Public Sub New()
        Entorno.Preparar("000012")
        ' modAno is read only after Preparar, which is the call that sets up the environment it
        ' comes from.
        strAno = modAno
        ' Both option vectors are 250 zeros, so every option starts off. Tests that need one
        ' option build a vector with a single "1" at that position.
        modSistema = "13" : modVecCom = StrDup(250, "0") : modVecFac = StrDup(250, "0")
        ' modRep and modTip at 0 match how the menu opens the consult screen. modClave starts
        ' empty so the print tests can tell whether the logged folio came from modClave or from
        ' the printed order.
        modRep = 0 : modTip = 0 : modStaRep = 0 : mReq = 0 : modClave = "" : modMesOpe = Format(Today, "MM")
        ' OpeOco holds order headers and OpeMoc holds their lines. Both are emptied so each test
        ' sees only the orders it writes with Orden.
        Ejecuta("DELETE FROM OpeOco") : Ejecuta("DELETE FROM OpeMoc")
        ' Seed data shared by all tests: city 0001; suppliers 00010 ACEROS DEL NORTE and 00020
        ' FIERROS SA; item 100001 with unit PZA, pack unit CAJA and a pack of 12; item 100002 with
        ' no pack; warehouse 001; agent 0001; and IVA table 1 at 16 percent.
        For Each strSql As String In {"DELETE FROM OpeCiu", "INSERT INTO OpeCiu VALUES ('0001', 'MONTERREY', 'NUEVO LEON')",
                "DELETE FROM OpePrv", "INSERT INTO OpePrv (OpePrv_Cve, OpePrv_Nom, OpePrv_Ciu) VALUES ('00010', 'ACEROS DEL NORTE', '0001')",
                "INSERT INTO OpePrv (OpePrv_Cve, OpePrv_Nom, OpePrv_Ciu) VALUES ('00020', 'FIERROS SA', '0001')",
                "DELETE FROM OpeIns", "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uco, OpeIns_Iva, OpeIns_Uem, OpeIns_Emp) VALUES ('100001', 'TORNILLO', 'PZA', '1', 'CAJA', 12)",
                "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uco, OpeIns_Iva) VALUES ('100002', 'PERNO', 'PZA', '1')",
                "DELETE FROM OpeAlm", "INSERT INTO OpeAlm (OpeAlm_Clave, OpeAlm_Desc) VALUES ('001', 'CENTRAL')",
                "DELETE FROM OpeAge", "INSERT INTO OpeAge VALUES ('0001', 'JUAN COMPRAS')",
                "DELETE FROM OpeIva", "INSERT INTO OpeIva (OpeIva_Clave, OpeIva_Por) VALUES ('1', 16)"}
            ' The statements run in array order, so each DELETE clears its table before the
            ' INSERTs that follow it.
            Ejecuta(strSql)
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Only avi is released here. The forms are closed inside each test.
        avi.Dispose()
    End Sub

    ''' <summary>Una orden como Grabar_Doc y Grabar_Cdx de frmOrd_OrdenesDeCompra; renglones (Ins, Can, Uni, Sur).</summary>
    Private Sub Orden(ByVal strClave As String, ByVal strPrv As String, ByVal datFec As Date, ByVal strMon As String, ByVal decTca As Decimal, ByVal strSfa As String, ParamArray renglones()() As Object)
        ' Each call uses its own connection on modstrcnnBDOpe, the same global the screens read.
        ' The header and lines are therefore visible to a form opened after this call returns.
        Using cnn As New SqlConnection(modstrcnnBDOpe)
            cnn.Open()
            ' The INSERT lists no columns, so the 14 values must follow OpeOco's column order.
            ' @Fec fills two positions. '001' and '0001' refer to the seeded warehouse and agent.
            ' The other literals are fixed for every test order.
            Dim cmd As New SqlCommand("INSERT INTO OpeOco VALUES (@Cve,@Num,@Fec,@Tca,@Piv,@Iva,@Mon,'1','0','__________',@Fec,@Sfa,'001','0001')", cnn)
            cmd.Parameters.AddWithValue("@Cve", strClave) : cmd.Parameters.AddWithValue("@Num", strPrv)
            ' The date is stored as yyyyMMdd text. For example, 31 December of the previous year
            ' becomes that year followed by "1231", while the key still carries strAno.
            cmd.Parameters.AddWithValue("@Fec", Format(datFec, "yyyyMMdd")) : cmd.Parameters.AddWithValue("@Tca", decTca)
            ' Every test order uses 16 in @Piv, the same as IVA table 1, and 0 in @Iva.
            cmd.Parameters.AddWithValue("@Piv", 16D) : cmd.Parameters.AddWithValue("@Iva", 0D)
            cmd.Parameters.AddWithValue("@Mon", strMon) : cmd.Parameters.AddWithValue("@Sfa", strSfa)
            cmd.ExecuteNonQuery()
            ' Each line is an array of (item, quantity, unit price, supplied quantity). With no
            ' arrays the order is written without lines, which the empty-order tests rely on.
            For Each objRen As Object() In renglones
                Dim cmdMoc As New SqlCommand("Insert OpeMoc (OpeMoc_Cve,OpeMoc_Ins,OpeMoc_Can,OpeMoc_Uni,OpeMoc_Sur,OpeMoc_Iva,OpeMoc_Txt) values (@aCve,@aIns,@aCan,@aUni,@aSur,@aIva,@aTxt)", cnn)
                cmdMoc.Parameters.AddWithValue("@aCve", strClave)
                cmdMoc.Parameters.AddWithValue("@aIns", objRen(0))
                ' Quantity, price and supplied amount are converted with CDec, so integer literals
                ' such as 4 or 50 in the tests reach the decimal columns as decimals.
                cmdMoc.Parameters.AddWithValue("@aCan", CDec(objRen(1)))
                cmdMoc.Parameters.AddWithValue("@aUni", CDec(objRen(2)))
                cmdMoc.Parameters.AddWithValue("@aSur", CDec(objRen(3)))
                ' Line IVA is always 0 and the text is fixed. Only item, quantity, price and
                ' supplied amount vary between lines.
                cmdMoc.Parameters.AddWithValue("@aIva", 0D)
                cmdMoc.Parameters.AddWithValue("@aTxt", "TORNILLO 1/4")
                cmdMoc.ExecuteNonQuery()
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Reads one OpeOco column for the given key. Tests expect Nothing once the order row has been
    ''' deleted, as in Assert.Null(Campo(..., "OpeOco_Cve")).
    ''' </summary>
    Private Function Campo(ByVal strClave As String, ByVal strCol As String) As String
        ' The column name and key are concatenated into the SQL. Callers pass only literal column
        ' names and the keys they created.
        Return CStr(Entorno.Consulta(modstrcnnBDOpe, "SELECT " & strCol & " FROM OpeOco WHERE OpeOco_Cve = '" & strClave & "'"))
    End Function

    ''' <summary>Pone la rejilla de órdenes en el renglón de la clave y hace clic (o doble clic).</summary>
    Private Shared Sub Elige(ByVal grd As DataGrid, ByVal strClave As String, Optional ByVal bolDoble As Boolean = False)
        ' The grid's DataSource is cast to DataView, so this works only on grids bound to a
        ' DataView. aCve is the order key column of those views.
        Dim dav As DataView = CType(grd.DataSource, DataView)
        For intI As Integer = 0 To dav.Count - 1
            ' The current row moves to every row whose trimmed aCve matches, so the last match
            ' wins. If no row matches, the current row stays where it was and the click still
            ' fires.
            If dav(intI)("aCve").ToString.Trim = strClave Then grd.CurrentRowIndex = intI
        Next
        ' Fires the grid's click the way a user would, so the screen runs its own code that loads
        ' the chosen order. The double click is raised afterwards only when bolDoble is set.
        Evento(grd, "OnClick")
        If bolDoble Then Evento(grd, "OnDoubleClick")
    End Sub

    ''' <summary>
    ''' Returns the trimmed text of one column for every row in the view's current order and filter.
    ''' Tests compare this array to the keys or values they expect.
    ''' </summary>
    Private Shared Function Columna(ByVal dav As DataView, ByVal strCol As String) As String()
        Return dav.Cast(Of DataRowView).Select(Function(r) r(strCol).ToString.Trim).ToArray
    End Function

    ''' <summary>Pulsa el botón; un timer toma modRep y la columna de modDataView que recibe frmOrd_ImpReportes y lo cierra.</summary>
    Private Shared Function Imprime(ByVal boton As ToolStripButton, ByVal strCol As String) As String
        ' Stays Nothing if no tick finds the report form open before PerformClick returns. The
        ' caller then receives Nothing.
        Dim strVisto As String = Nothing
        ' A Windows Forms timer ticks only while the UI thread pumps messages. That is the only
        ' way to reach the report form while the button's click is still running.
        Dim tmr As New Timer With {.Interval = 100}
        AddHandler tmr.Tick, Sub()
                                 Dim frmImp = Application.OpenForms.OfType(Of frmOrd_ImpReportes)().FirstOrDefault()
                                 ' Ticks that come before the report form opens do nothing, and
                                 ' the timer keeps polling every 100 ms.
                                 If frmImp Is Nothing Then Exit Sub
                                 ' Stopped first so a later tick cannot read modDataView again
                                 ' after the form starts closing.
                                 tmr.Stop()
                                 ' The result has the form "report:values". For example,
                                 ' "37:100001" means modRep was 37 and modDataView had one row
                                 ' whose column held 100001.
                                 strVisto = modRep & ":" & String.Join(",", Columna(modDataView, strCol))
                                 ' Closing the report form ends its message loop, and control
                                 ' returns to the code that pressed the button.
                                 frmImp.Close()
                             End Sub
        tmr.Start()
        boton.PerformClick()
        ' The timer is disposed after the click returns, so it cannot fire during later steps of
        ' the test.
        tmr.Dispose()
        Return strVisto
    End Function

    Private Function Bitacora() As String
        ' Rows come newest first by SegBitacora_Con, so the value read is the latest log action.
        ' Tests compare it before and after an operation.
        Return CStr(Entorno.Consulta(modstrCnnBDSEG, "SELECT SegBitacora_Act FROM SegBitacora ORDER BY SegBitacora_Con DESC"))
    End Function

    Private Function Consultar() As frmOrd_ConsultarOrdCom
        ' Modificar leaves modRep at 15 through the consult screen it opens. This reset makes the
        ' screen open as it does from the menu.
        modRep = 0 : modTip = 0
        Dim frm As New frmOrd_ConsultarOrdCom
        frm.Show()
        Return frm
    End Function

    <Fact>
    Public Sub Consultar_lista_autoriza_e_imprime_la_orden_y_la_lista()
        ' Order 1 is created unauthorized (Sfa "0") with 4 × 50 and nothing supplied. Order 2 is
        ' authorized with 2 × 10, fully supplied.
        Orden(strAno & "000001", "00010", Today, "0", 1D, "0", {"100001", 4, 50, 0})
        Orden(strAno & "000002", "00020", Today, "0", 1D, "1", {"100001", 2, 10, 2})
        Dim frm = Consultar()
        Assert.Equal({strAno & "000001", strAno & "000002"}, Columna(CType(frm.grdDoc.DataSource, DataView), "aCve"))

        Elige(frm.grdDoc, strAno & "000001", True)
        ' The double click on order 1 authorizes it, so its stored Sfa changes from "0" to "1".
        Assert.Equal("1", Campo(strAno & "000001", "OpeOco_Sfa"))
        Assert.Equal("ACEROS DEL NORTE", frm.lblPrv.Text)
        ' Subtotal of order 1: 4 × 50 = 200.00.
        Assert.Equal("200.00", frm.lblSub.Text)

        ' Printing with only one order selected uses report 37, and its data carries that order's
        ' line, item 100001.
        Assert.Equal("37:100001", Imprime(frm.ImprimirToolStripButton, "aIns"))
        frm.chkImpTod.Checked = True
        frm.txtNombre.Text = "FIERROS"
        ' With print-all checked and the name filter FIERROS, report 39 lists only order 2, the
        ' one from FIERROS SA.
        Assert.Equal("39:" & strAno & "000002", Imprime(frm.ImprimirToolStripButton, "aCve"))

        frm.txtNombre.Text = ""
        frm.chkR.Checked = True
        ' With chkR also checked, report 39 carries line rows, so the column read is the item
        ' instead of the order key.
        Assert.Equal("39:100001", Imprime(frm.ImprimirToolStripButton, "aIns"))
        frm.chkImpTod.Checked = False
        frm.txtFactura.Text = "000002"
        ' The folio filter "000002" leaves only order 2 in the list.
        Assert.Equal({strAno & "000002"}, Columna(CType(frm.grdDoc.DataSource, DataView), "aCve"))
        frm.txtFactura.Text = ""
        frm.CalcularToolStripButton.PerformClick()
        ' Calcular fills each order's subtotal: 4 × 50 = 200.00 and 2 × 10 = 20.00.
        Assert.Equal({"200.00", "20.00"}, CType(frm.grdDoc.DataSource, DataView).Cast(Of DataRowView).Select(Function(r) CDec(r("aSub")).ToString("0.00")).ToArray)
        frm.PendientesToolStripButton.PerformClick()
        ' Pendientes marks order 1 as "0", with 0 of 4 supplied, and order 2 as "1", with 2 of 2
        ' supplied.
        Assert.Equal({"0", "1"}, Columna(CType(frm.grdDoc.DataSource, DataView), "aSta"))
        ' Each message is cut at its first colon. The only message in the whole test is the
        ' confirmation from authorizing order 1.
        Assert.Equal({"Confirmar autorizar..."}, avi.Textos.Select(Function(s) s.Split(":"c)(0)).ToArray)
        frm.Close()
    End Sub

    <Fact>
    Public Sub Consultar_convierte_la_orden_en_dolares()
        ' Currency "1" with exchange rate 20: the stored price of 200 is in pesos.
        Orden(strAno & "000003", "00010", Today, "1", 20D, "1", {"100001", 3, 200, 0})
        Dim frm = Consultar()
        Elige(frm.grdDoc, strAno & "000003")
        Assert.Equal("Dólares", frm.lblMon.Text)
        ' Shown in dollars: 200 / 20 = 10 per unit. The subtotal is then 3 × 10 = 30.00.
        Assert.Equal({"10"}, Columna(CType(frm.grdCdx.DataSource, DataView), "aUni").Select(Function(s) CDec(s).ToString("0")).ToArray)
        Assert.Equal("30.00", frm.lblSub.Text)
        Assert.Equal("", avi.Todos())
        frm.Close()
    End Sub

    <Fact>
    Public Sub Consultar_copia_la_orden_al_servidor_corporativo()
        Orden(strAno & "000001", "00010", Today, "0", 1D, "1", {"100001", 4, 50, 0}, {"100001", 1, 5, 0})
        ' 101 zeros, a "1" and 148 zeros keep the 250 length and turn on only the 102nd character
        ' of the vector.
        modVecCom = StrDup(101, "0") & "1" & StrDup(148, "0")
        ' The corporate server address is pointed at the local SQL server, so the corporate
        ' database is BDOpe_000013 for the same year.
        mUrlSvrCorp = modSvrSql : mLicSvrCorp = "000013" : mCveIdeCli = "00001" : modAge = "0001"
        Dim strCorp As String = Entorno.Cadena("BDOpe_000013_" & modAno)
        ' OpePre is cleared so the count below sees only the copy made by this test.
        Entorno.Consulta(strCorp, "DELETE FROM OpePre")
        Dim frm = Consultar()
        Elige(frm.grdDoc, strAno & "000001")
        frm.GuardarToolStripButton.PerformClick()
        Assert.Contains("registrada en Servidor Corporativo", avi.Todos())
        ' Both lines of order 1 (4 × 50 and 1 × 5) arrive as OpeMpr rows under the OpePre entry
        ' whose sheet is folio 000001.
        Assert.Equal(2, CInt(Entorno.Consulta(strCorp, "SELECT COUNT(*) FROM OpeMpr WHERE OpeMpr_Cve = (SELECT OpePre_Cve FROM OpePre WHERE OpePre_Hoj = '000001')")))
        frm.Close()
    End Sub

    ''' <summary>La clave del año de operación con fecha de otro año se autoriza igual.</summary>
    <Fact>
    Public Sub Consultar_autoriza_la_orden_por_su_clave_aunque_la_fecha_sea_de_otro_año()
        ' The key carries the operating year, but the date is 31 December of the year before.
        Orden(strAno & "000004", "00010", New Date(CInt(strAno) - 1, 12, 31), "0", 1D, "0", {"100001", 1, 5, 0})
        Dim frm = Consultar()
        Elige(frm.grdDoc, strAno & "000004", True)
        ' Authorization still reaches the row, because it is found by its key.
        Assert.Equal("1", Campo(strAno & "000004", "OpeOco_Sfa"))
        frm.Close()
    End Sub

    ''' <summary>Si la autorización no llega a la base, la orden sigue autorizada en la lista (filtrada por autorizadas) y no se anota en la bitácora.</summary>
    <Fact>
    Public Sub Consultar_desautorizar_sin_conexion_deja_la_orden_como_estaba()
        Orden(strAno & "000001", "00010", Today, "0", 1D, "1", {"100001", 4, 50, 0})
        Orden(strAno & "000002", "00020", Today, "0", 1D, "1", {"100001", 2, 10, 0})
        Dim frm = Consultar()
        ' Index 1 of cmbAut filters the list to authorized orders, so both orders, each with Sfa
        ' "1", are shown.
        frm.cmbAut.SelectedIndex = 1
        ' The latest log entry and the working connection string are saved before the connection
        ' is broken.
        Dim strBitacora As String = Bitacora(), strCnn As String = modstrcnnBDOpe
        ' Port 1 on the local machine, with pooling off, so the double click's write to the
        ' database fails.
        modstrcnnBDOpe = "Data Source=127.0.0.1,1;User ID=sa;Password=sa;Initial Catalog=" & modstrBDOpe & ";POOLING=FALSE"
        Try
            Elige(frm.grdDoc, strAno & "000001", True)
        Finally
            ' Restored in Finally, so later tests and Bitacora use the real database even if the
            ' click throws.
            modstrcnnBDOpe = strCnn
        End Try
        ' Both orders still show "1", so the filtered list did not change when the write failed.
        Assert.Equal({"1", "1"}, Columna(CType(frm.grdDoc.DataSource, DataView), "aSfa"))
        ' The latest log entry is the same as before, so nothing was logged for the failed change.
        Assert.Equal(strBitacora, Bitacora())
        frm.Close()
    End Sub

    ''' <summary>El folio repetido de otro año no hace pendiente a la orden surtida.</summary>
    <Fact>
    Public Sub Pendientes_por_orden_no_por_folio()
        ' Previous year's folio 000005 with 5 ordered and 0 supplied, so that order is pending.
        Orden(CInt(strAno) - 1 & "000005", "00010", Today, "0", 1D, "1", {"100001", 5, 5, 0})
        ' This year's folio 000005 with 2 ordered and 2 supplied, so it is fully supplied and must
        ' stay "1" despite the pending order with the same folio.
        Orden(strAno & "000005", "00020", Today, "0", 1D, "1", {"100001", 2, 5, 2})
        Dim frm = Consultar()
        frm.PendientesToolStripButton.PerformClick()
        Assert.Equal({"0", "1"}, Columna(CType(frm.grdDoc.DataSource, DataView), "aSta"))
        frm.Close()
    End Sub

    ''' <summary>La bitácora de la impresión lleva el folio impreso, no el de la última consulta.</summary>
    <Fact>
    Public Sub Consultar_registra_el_folio_impreso()
        Orden(strAno & "000001", "00010", Today, "0", 1D, "1", {"100001", 4, 50, 0})
        Dim frm = Consultar()
        Elige(frm.grdDoc, strAno & "000001")
        ' modClave is given a folio that was never printed. If the log used it, the text would
        ' show 000999 instead of 000001.
        modClave = strAno & "000999"
        Imprime(frm.ImprimirToolStripButton, "aIns")
        ' The log text must name folio 000001, the folio of the order that was printed.
        Assert.StartsWith("Reporte: Orden de Compra   000001,", Bitacora())
        frm.Close()
    End Sub

    Private Function Borrar() As frmOrd_ManBorOrdCom
        Dim frm As New frmOrd_ManBorOrdCom
        frm.Show()
        Return frm
    End Function

    <Fact>
    Public Sub Borrar_imprime_y_borra_la_orden_elegida()
        Orden(strAno & "000001", "00010", Today, "0", 1D, "1", {"100001", 4, 50, 0})
        Orden(strAno & "000002", "00020", Today, "0", 1D, "1", {"100001", 2, 10, 0})
        Dim frm = Borrar()
        ' Choosing order 2 loads its supplier into the labels.
        Elige(frm.grdDoc, strAno & "000002")
        Assert.Equal("FIERROS SA", frm.lblPrv.Text)
        ' A single-order print from this screen also uses report 37.
        Assert.Equal("37:100001", Imprime(frm.ImprimirToolStripButton, "aIns"))
        frm.chkImpTod.Checked = True
        ' With print-all checked and no filter, report 39 carries both order keys in list order.
        Assert.Equal("39:" & strAno & "000001," & strAno & "000002", Imprime(frm.ImprimirToolStripButton, "aCve"))
        frm.CalcularToolStripButton.PerformClick()
        ' The subtotals are the same as on the consult screen: 200.00 and 20.00.
        Assert.Equal({"200.00", "20.00"}, CType(frm.grdDoc.DataSource, DataView).Cast(Of DataRowView).Select(Function(r) CDec(r("aSub")).ToString("0.00")).ToArray)
        ' Order 2 is chosen again before deleting, because Borrar acts on the chosen order.
        Elige(frm.grdDoc, strAno & "000002")
        frm.BorrarToolStripButton.PerformClick()
        ' The header row is gone, and its lines in OpeMoc are gone too.
        Assert.Null(Campo(strAno & "000002", "OpeOco_Cve"))
        Assert.Equal(0, CInt(Entorno.Consulta(modstrcnnBDOpe, "SELECT COUNT(*) FROM OpeMoc WHERE OpeMoc_Cve = '" & strAno & "000002'")))
        ' The list is refreshed after the delete and keeps only order 1.
        Assert.Equal({strAno & "000001"}, Columna(CType(frm.grdDoc.DataSource, DataView), "aCve"))
        frm.Close()
    End Sub

    ''' <summary>frmOrd_ManBorOrdCom autoriza por la clave del renglón.</summary>
    <Fact>
    Public Sub Borrar_autoriza_la_orden_por_su_clave()
        ' The same previous-year date as the consult test, on the delete screen.
        Orden(strAno & "000004", "00010", New Date(CInt(strAno) - 1, 12, 31), "0", 1D, "0", {"100001", 1, 5, 0})
        Dim frm = Borrar()
        Elige(frm.grdDoc, strAno & "000004", True)
        Assert.Equal("1", Campo(strAno & "000004", "OpeOco_Sfa"))
        frm.Close()
    End Sub

    ''' <summary>"Borrar todo" sólo borra las órdenes surtidas que muestra el filtro.</summary>
    <Fact>
    Public Sub Borrar_todo_solo_las_surtidas_que_se_ven()
        ' FIERROS order 1 fully supplied (2 of 2), ACEROS order 2 fully supplied, ACEROS order 3
        ' with 1 of 2.
        Orden(strAno & "000001", "00020", Today, "0", 1D, "1", {"100001", 2, 10, 2})
        Orden(strAno & "000002", "00010", Today, "0", 1D, "1", {"100001", 2, 10, 2})
        Orden(strAno & "000003", "00010", Today, "0", 1D, "1", {"100001", 2, 10, 1})
        Dim frm = Borrar()
        ' The name filter leaves only orders 2 and 3 visible.
        frm.txtNombre.Text = "ACEROS"
        ' Only order 2 is both visible and fully supplied, so it is the only one deleted.
        frm.BorrarTodoToolStripButton.PerformClick()
        ' A new view over the bound table skips the name filter, so the hidden order 1 can be seen
        ' to remain.
        Assert.Equal({strAno & "000001", strAno & "000003"}, Columna(New DataView(CType(frm.grdDoc.DataSource, DataView).Table), "aCve"))
        Assert.NotNull(Campo(strAno & "000001", "OpeOco_Cve"))
        Assert.Null(Campo(strAno & "000002", "OpeOco_Cve"))
        Assert.NotNull(Campo(strAno & "000003", "OpeOco_Cve"))
        frm.Close()
    End Sub

    ' Un renglón sin surtido registrado (NULL) deja la orden como pendiente: "Borrar todo" no la borra.
    <Fact>
    Public Sub Borrar_todo_no_borra_la_orden_con_un_renglon_sin_surtido()
        Orden(strAno & "000001", "00010", Today, "0", 1D, "1", {"100001", 2, 10, 2}, {"100002", 1, 5, 0})
        ' The second line's supplied amount is set to NULL after insert, because Orden always
        ' writes a number.
        Ejecuta("UPDATE OpeMoc SET OpeMoc_Sur = NULL WHERE OpeMoc_Ins = '100002'")
        Dim frm = Borrar()
        frm.BorrarTodoToolStripButton.PerformClick()
        Assert.NotNull(Campo(strAno & "000001", "OpeOco_Cve"))
        frm.Close()
    End Sub

    ' Un filtro que vacía la lista deja los renglones y los totales vacíos, sin mensaje.
    <Fact>
    Public Sub Borrar_filtro_que_vacia_la_lista_limpia_renglones_y_totales()
        ' The order has two lines, so labels and totals hold values before the filter empties the
        ' list.
        Orden(strAno & "000002", "00020", Today, "0", 1D, "1", {"100001", 2, 10, 0}, {"100002", 1, 5, 0})
        Dim frm = Borrar()
        Elige(frm.grdDoc, strAno & "000002")
        frm.txtNombre.Text = "NADIE"
        ' Order count, line count and subtotal all read zero once "NADIE" matches no supplier.
        Assert.Equal("0 0 0.00", frm.lblDoc.Text & " " & frm.lblReg.Text & " " & frm.lblSub.Text)
        Assert.Equal("", avi.Todos())
        frm.Close()
    End Sub

    ''' <summary>
    ''' Un proveedor sin nombre y con una ciudad que no está en el catálogo deja su clave y limpia el
    ''' nombre y la ciudad de la orden anterior (también en Modificar).
    ''' </summary>
    <Fact>
    Public Sub Borrar_proveedor_sin_nombre_ni_ciudad()
        ' Supplier 00030 has no name, and its city 0099 is not in OpeCiu.
        Ejecuta("INSERT INTO OpePrv (OpePrv_Cve, OpePrv_Ciu) VALUES ('00030', '0099')")
        Orden(strAno & "000001", "00010", Today, "0", 1D, "1", {"100001", 4, 50, 0})
        Orden(strAno & "000002", "00030", Today, "0", 1D, "1", {"100001", 2, 10, 0})
        Dim frm = Borrar()
        ' Order 1 is chosen first so the labels hold ACEROS DEL NORTE and MONTERREY before order 2
        ' replaces them.
        Elige(frm.grdDoc, strAno & "000001")
        Elige(frm.grdDoc, strAno & "000002")
        Assert.Equal("00030", frm.txtPrv.Text)
        Assert.Equal("", frm.lblPrv.Text)
        Assert.DoesNotContain("MONTERREY", frm.lblCiu.Text)
        frm.Close()
        ' The inner call loads order 1 into a new edit form. The outer call loads order 2 into the
        ' same form, so the city label must be cleared.
        Dim frmM = Modificar(strAno & "000002", Modificar(strAno & "000001"))
        Assert.Equal("", frmM.lblCiu.Text)
        frmM.Close()
    End Sub

    ' Un apóstrofo, un corchete o un comodín tecleados en los filtros se buscan como letras.
    <Fact>
    Public Sub Consultar_y_borrar_filtran_con_apostrofo_corchete_o_comodin()
        Orden(strAno & "000001", "00010", Today, "0", 1D, "1", {"100001", 4, 50, 0})
        Dim frmC = Consultar()
        Dim frmB = Borrar()
        ' Each text contains a character with special meaning in a filter. Matching it as plain
        ' text finds no supplier, so both lists must be empty.
        For Each strTexto In {"A'", "A[", "A*C", "A%"}
            frmC.txtNombre.Text = strTexto : frmB.txtNombre.Text = strTexto
            Assert.Equal(0, CType(frmC.grdDoc.DataSource, DataView).Count + CType(frmB.grdDoc.DataSource, DataView).Count)
        Next
        frmB.txtNombre.Text = "ACEROS" : frmC.txtNombre.Text = "ACEROS"
        ' With a plain name each screen shows the one ACEROS order, which gives 1 + 1 = 2.
        Assert.Equal(2, CType(frmC.grdDoc.DataSource, DataView).Count + CType(frmB.grdDoc.DataSource, DataView).Count)
        Assert.Equal("", avi.Todos())
        frmC.Close() : frmB.Close()
    End Sub

    ''' <summary>La bitácora de la impresión en frmOrd_ManBorOrdCom lleva el folio impreso.</summary>
    <Fact>
    Public Sub Borrar_registra_el_folio_impreso()
        Orden(strAno & "000001", "00010", Today, "0", 1D, "1", {"100001", 4, 50, 0})
        Dim frm = Borrar()
        Elige(frm.grdDoc, strAno & "000001")
        modClave = strAno & "000999"
        Imprime(frm.ImprimirToolStripButton, "aIns")
        Assert.StartsWith("Reporte: Orden de Compra   000001,", Bitacora())
        frm.Close()
    End Sub

    ''' <summary>frmOrd_ManModOrdCom (la dada o una nueva): Consultar abre frmOrd_ConsultarOrdCom (modRep 15); un timer elige la orden e Insertar la trae.</summary>
    Private Function Modificar(ByVal strClave As String, Optional ByVal frm As frmOrd_ManModOrdCom = Nothing) As frmOrd_ManModOrdCom
        ' Both statements after Then belong to the If, so a form passed in is reused and not shown
        ' a second time.
        If frm Is Nothing Then frm = New frmOrd_ManModOrdCom : frm.Show()
        ' Same polling as Imprime. The consult screen opened by ConsultarToolStripButton is found
        ' while its click is still running.
        Dim tmr As New Timer With {.Interval = 100}
        AddHandler tmr.Tick, Sub()
                                 Dim frmCon = Application.OpenForms.OfType(Of frmOrd_ConsultarOrdCom)().FirstOrDefault()
                                 If frmCon Is Nothing Then Exit Sub
                                 tmr.Stop()
                                 Elige(frmCon.grdDoc, strClave)
                                 ' Insertar sends the chosen order to the edit form and closes the
                                 ' consult screen. After that, PerformClick below returns.
                                 frmCon.InsertarToolStripButton.PerformClick()
                             End Sub
        tmr.Start()
        frm.ConsultarToolStripButton.PerformClick()
        tmr.Dispose()
        Return frm
    End Function

    <Fact>
    Public Sub Modificar_cambia_encabezado_y_renglon()
        ' Order 1 is created unauthorized with two lines of item 100002: 4 × 50 and 1 × 5.
        Orden(strAno & "000001", "00010", Today, "0", 1D, "0", {"100002", 4, 50, 0}, {"100002", 1, 5, 0})
        Dim frm = Modificar(strAno & "000001")
        ' Opening the consult screen from the edit form leaves modRep at 15.
        Assert.Equal(15, modRep)
        Assert.Equal("000001", frm.txtFac.Text)
        Assert.Equal("ACEROS DEL NORTE", frm.lblPrv.Text)
        ' Typing 20 and leaving the field makes the supplier 00020. Both saved lines show aNum
        ' 00020.
        frm.txtPrv.Text = "20" : Evento(frm.txtPrv, "OnLostFocus")
        ' Checking chkFac saves the order with aSfa "1", while it was created with "0".
        frm.chkFac.Checked = True
        ClicRenglon(frm.grdCdx, 0)
        Assert.Equal("4.0000", frm.txtCan.Text)
        frm.txtCan.Text = "6" : frm.txtUni.Text = "50"
        ' btnGrabar writes the edited quantity and price back into the line grid.
        ' GuardarToolStripButton then stores the whole order.
        frm.btnGrabar.PerformClick()
        frm.GuardarToolStripButton.PerformClick()
        Dim dav As New DataView(New DataTable)
        ' vwMoc is read directly from the database, so the asserts check what was saved and not
        ' what the grid shows.
        Using dap As New SqlDataAdapter("SELECT * FROM vwMoc WHERE aCve = '" & strAno & "000001' ORDER BY aCon", modstrcnnBDOpe)
            dap.Fill(dav.Table)
        End Using
        Assert.Equal({"00020", "00020"}, Columna(dav, "aNum"))
        Assert.Equal({"1", "1"}, Columna(dav, "aSfa"))
        Assert.Equal({"6", "1"}, Columna(dav, "aCan").Select(Function(s) CDec(s).ToString("0")).ToArray)
        ' Extensions: 6 × 50 = 300 for the edited line and 1 × 5 = 5 for the line left unchanged.
        Assert.Equal({"300", "5"}, Columna(dav, "aExt").Select(Function(s) CDec(s).ToString("0")).ToArray)
        Assert.Equal("", avi.Todos())
        frm.Close()
    End Sub

    ''' <summary>frmOrd_ManModOrdCom: Imprimir graba, imprime la orden (37) y registra su folio.</summary>
    <Fact>
    Public Sub Modificar_imprime_y_registra_el_folio()
        ' Order 1 has one line of item 100002, so the report data carries that item.
        Orden(strAno & "000001", "00010", Today, "0", 1D, "0", {"100002", 4, 50, 0})
        Dim frm = Modificar(strAno & "000001")
        Assert.Equal("37:100002", Imprime(frm.ImprimirToolStripButton, "aIns"))
        ' On this screen the log text has one space before the folio.
        Assert.StartsWith("Reporte: Orden de Compra 000001,", Bitacora())
        frm.Close()
    End Sub

    <Fact>
    Public Sub Modificar_orden_en_dolares_se_graba_en_pesos()
        ' Dollar order at rate 20 with lines of 200 and 40 pesos.
        Orden(strAno & "000003", "00010", Today, "1", 20D, "1", {"100002", 3, 200, 0}, {"100002", 1, 40, 0})
        Dim frm = Modificar(strAno & "000003")
        Assert.True(frm.radD.Checked)
        ' Shown in dollars: 200 / 20 = 10 and 40 / 20 = 2.
        Assert.Equal({"10", "2"}, Columna(CType(frm.grdCdx.DataSource, DataView), "aUni").Select(Function(s) CDec(s).ToString("0")).ToArray)
        ClicRenglon(frm.grdCdx, 0)
        ' The user enters quantity 5 at 10 dollars on the first line.
        frm.txtCan.Text = "5" : frm.txtUni.Text = "10"
        frm.btnGrabar.PerformClick()
        frm.GuardarToolStripButton.PerformClick()
        Dim dav As New DataView(New DataTable)
        Using dap As New SqlDataAdapter("SELECT * FROM vwMoc ORDER BY aCon", modstrcnnBDOpe)
            dap.Fill(dav.Table)
        End Using
        ' Saved back in pesos: 10 × 20 = 200, so the line is 5:200. The second line stays 1:40.
        Assert.Equal({"5:200", "1:40"}, dav.Cast(Of DataRowView).Select(Function(r) CDec(r("aCan")).ToString("0") & ":" & CDec(r("aUni")).ToString("0")).ToArray)
        ' The order is still marked as currency "1" after saving.
        Assert.Equal("1", Campo(strAno & "000003", "OpeOco_Mon"))
        Assert.Equal("", avi.Todos())
        frm.Close()
    End Sub

    ' En dólares, con un renglón borrado, el que sigue también se graba en pesos.
    <Fact>
    Public Sub Modificar_orden_en_dolares_con_un_renglon_borrado_graba_el_resto_en_pesos()
        ' Same dollar order. The first line is deleted before saving.
        Orden(strAno & "000003", "00010", Today, "1", 20D, "1", {"100002", 3, 200, 0}, {"100002", 1, 40, 0})
        Dim frm = Modificar(strAno & "000003")
        ClicRenglon(frm.grdCdx, 0)
        frm.btnBorrar.PerformClick()
        frm.GuardarToolStripButton.PerformClick()
        ' Only the 1 × 40 line remains, and its price is still 40 in pesos, not 2.
        Assert.Equal("1:40", Format(Entorno.Consulta(modstrcnnBDOpe, "SELECT OpeMoc_Can FROM OpeMoc"), "0") & ":" & Format(Entorno.Consulta(modstrcnnBDOpe, "SELECT OpeMoc_Uni FROM OpeMoc"), "0"))
        Assert.Equal("", avi.Todos())
        frm.Close()
    End Sub

    ' Con empaque y un insumo de factor 0, elegir su renglón lo muestra como está, sin dividir entre cero.
    <Fact>
    Public Sub Modificar_con_empaque_y_factor_cero_elige_el_renglon()
        ' 172 zeros, a "1" and 77 zeros turn on position 173, the pack option.
        modVecCom = StrDup(172, "0") & "1" & StrDup(77, "0")
        ' The pack factor of item 100001 becomes 0 for this test only, because the constructor
        ' reseeds it to 12.
        Ejecuta("UPDATE OpeIns SET OpeIns_Emp = 0 WHERE OpeIns_Cve = '100001'")
        Orden(strAno & "000001", "00010", Today, "0", 1D, "0", {"100001", 24, 10, 0})
        Dim frm = Modificar(strAno & "000001")
        ClicRenglon(frm.grdCdx, 0)
        ' Quantity and price are shown as stored, 24 and 10, with no pack conversion.
        Assert.Equal("24.0000 10.0000", frm.txtCan.Text & " " & frm.txtUni.Text)
        frm.Close()
    End Sub

    ' Con empaque, la orden impresa lleva la unidad de cada renglón según su propio factor.
    <Fact>
    Public Sub Modificar_con_empaque_imprime_la_unidad_de_cada_renglon()
        modVecCom = StrDup(172, "0") & "1" & StrDup(77, "0")
        ' Item 100001 has a pack of 12, and item 100002 has no pack.
        Orden(strAno & "000001", "00010", Today, "0", 1D, "0", {"100001", 24, 10, 0}, {"100002", 4, 50, 0})
        Dim frm = Modificar(strAno & "000001")
        ClicRenglon(frm.grdCdx, 0)
        ' The report's unit column is CAJA for item 100001 and PZA for item 100002, each line from
        ' its own item.
        Assert.Equal("37:CAJA,PZA", Imprime(frm.ImprimirToolStripButton, "aUco"))
        frm.Close()
    End Sub

    ' Con empaque (posición 173 de modVecCom), la rejilla de Modificar guarda piezas como OpeMoc: el clic muestra
    ' cajas y grabar sin cambios deja el renglón como estaba.
    <Fact>
    Public Sub Modificar_con_empaque_graba_el_renglon_en_piezas()
        modVecCom = StrDup(172, "0") & "1" & StrDup(77, "0")
        Orden(strAno & "000001", "00010", Today, "0", 1D, "0", {"100001", 24, 10, 0})
        Dim frm = Modificar(strAno & "000001")
        ClicRenglon(frm.grdCdx, 0)
        Assert.Equal("2.0000 120.0000", frm.txtCan.Text & " " & frm.txtUni.Text) ' 24 piezas a 10 = 2 cajas de 12 a 120
        frm.GuardarToolStripButton.PerformClick()
        ' After saving with no change, OpeMoc still holds 24 pieces at 10, not the 2 boxes at 120
        ' shown on screen.
        Assert.Equal("24:10", Format(Entorno.Consulta(modstrcnnBDOpe, "SELECT OpeMoc_Can FROM OpeMoc"), "0") & ":" & Format(Entorno.Consulta(modstrcnnBDOpe, "SELECT OpeMoc_Uni FROM OpeMoc"), "0"))
        Assert.Equal("", avi.Todos())
        frm.Close()
    End Sub

    <Fact>
    Public Sub Modificar_actualiza_el_status_de_todas_las_ordenes()
        ' Order 1 has 4 of 4 supplied. Order 2 has 1 of 2 supplied.
        Orden(strAno & "000001", "00010", Today, "0", 1D, "1", {"100002", 4, 50, 4})
        Orden(strAno & "000002", "00020", Today, "0", 1D, "1", {"100002", 2, 10, 1})
        Dim frm As New frmOrd_ManModOrdCom
        frm.Show()
        ' The status button counts all orders, not only the one being edited.
        frm.StatusToolStripButton1.PerformClick()
        ' 2 orders: order 1 fully supplied and order 2 pending.
        Assert.Contains("2 órdenes de compra. " & vbCr & "1 órdenes de compra surtidas totalmente." & vbCr & "1 órdenes de compra pendientes", avi.Todos())
        ' After the status pass, order 1, fully supplied, is stored with Sfa "0", while it was
        ' written as "1".
        Assert.Equal("0", Campo(strAno & "000001", "OpeOco_Sfa"))
        frm.Close()
    End Sub

    <Fact>
    Public Sub Modificar_borra_un_renglon_y_agrega_otro()
        Orden(strAno & "000001", "00010", Today, "0", 1D, "0", {"100002", 4, 50, 0}, {"100002", 1, 5, 0})
        Dim frm = Modificar(strAno & "000001")
        ClicRenglon(frm.grdCdx, 0)
        ' The first line (4 × 50) is deleted, so only the 1 × 5 line is left.
        frm.btnBorrar.PerformClick()
        frm.txtTipIns.Text = "1" : frm.txtIns.Text = "00002"
        frm.txtCan.Text = "3" : frm.txtUni.Text = "7"
        ' Enter on the quantity field adds the new line with quantity 3 and price 7.
        Tecla(frm.txtCan, Keys.Enter)
        frm.GuardarToolStripButton.PerformClick()
        Dim dav As New DataView(New DataTable)
        Using dap As New SqlDataAdapter("SELECT * FROM vwMoc ORDER BY aCon", modstrcnnBDOpe)
            dap.Fill(dav.Table)
        End Using
        ' El renglón agregado queda por surtir: surtido 0, no NULL (Borrar cuenta aSur < aCan).
        Assert.Equal({"1:5:0", "3:7:0"}, dav.Cast(Of DataRowView).Select(Function(r) CDec(r("aCan")).ToString("0") & ":" & CDec(r("aUni")).ToString("0") & ":" & Format(r("aSur"), "0")).ToArray)
        Assert.Equal("", avi.Todos())
        frm.Close()
    End Sub

    ' Borrar el último renglón: Mono lanzaba IndexOutOfRange al volver la rejilla al renglón 0 y luego
    ' ya no la seguía (los totales, y el iva que se graba, contaban el primero una vez por renglón);
    ' borrado el único, lanzaba con la rejilla vacía.
    <Fact>
    Public Sub Modificar_borra_el_ultimo_renglon_hasta_vaciar_la_orden()
        ' Three lines: 4 × 50, 1 × 5 and 3 × 10.
        Orden(strAno & "000001", "00010", Today, "0", 1D, "0", {"100002", 4, 50, 0}, {"100002", 1, 5, 0}, {"100001", 3, 10, 0})
        Dim frm = Modificar(strAno & "000001")
        Evento(frm.txtTabIva, "OnLostFocus") ' lee la tasa de la tabla 1 (16 %)
        ' Row 2, the last line, is clicked and deleted first.
        ClicRenglon(frm.grdCdx, 2)
        frm.btnBorrar.PerformClick()
        ' 4 × 50 + 1 × 5 = 205.00; IVA 16 % = 32.80.
        Assert.Equal({"2", "205.00", "32.80"}, {frm.lblReg.Text, frm.lblSub.Text, frm.txtIva.Text})
        ClicRenglon(frm.grdCdx, 1)
        ' After the grid shrinks, a click on row 1 loads that line, quantity 1, so the grid
        ' follows the click.
        Assert.Equal("1.0000", frm.txtCan.Text)
        frm.btnBorrar.PerformClick()
        ClicRenglon(frm.grdCdx, 0)
        frm.btnBorrar.PerformClick()
        ' Deleting rows 1 and 0 leaves no lines.
        Assert.Equal("0", frm.lblReg.Text)
        Assert.Equal("", avi.Todos())
        frm.Close()
    End Sub

    <Fact>
    Public Sub Consultar_filtro_que_vacia_la_lista()
        ' No orders exist yet, so the screen opens and closes on an empty list.
        Consultar().Close() ' sin órdenes, la lista abre vacía sin error
        Assert.Equal("", avi.Todos())
        Orden(strAno & "000001", "00010", Today, "0", 1D, "1", {"100001", 4, 50, 0})
        Orden(strAno & "000002", "00020", Today, "0", 1D, "1", {"100001", 2, 10, 0})
        Dim frm = Consultar()
        frm.txtNombre.Text = "NADIE"
        ' The name filter "NADIE" matches neither supplier.
        Assert.Equal("0", frm.lblDoc.Text)
        frm.txtNombre.Text = ""
        ' Clearing the filter brings back both orders.
        Assert.Equal("2", frm.lblDoc.Text)
        Elige(frm.grdDoc, strAno & "000002")
        Assert.Equal("FIERROS SA", frm.lblPrv.Text)
        Assert.Equal("", avi.Todos())
        frm.Close()
    End Sub

    ' Con la primera orden sin renglones, su rejilla vacía cerraba el programa al abrir (toma el foco), al dejarlo o
    ' al clic, ella mostraba los totales de la anterior y cada orden después sumaba su primer renglón una vez por
    ' renglón. Un clic en la lista vaciada por el filtro también lo cerraba.
    <Fact>
    Public Sub Consultar_y_borrar_con_la_primera_orden_sin_renglones_dan_los_totales_de_cada_una()
        ' Order 1 has no lines. Order 2 has two lines.
        Orden(strAno & "000001", "00010", Today, "0", 1D, "1")
        Orden(strAno & "000002", "00020", Today, "0", 1D, "1", {"100001", 2, 10, 0}, {"100002", 1, 5, 0})
        Dim frmC = Consultar()
        ' A click on the empty line grid right after opening must not fail.
        frmC.grdCdx.Focus() : Evento(frmC.grdCdx, "OnClick")
        frmC.grdDoc.Focus() : Elige(frmC.grdDoc, strAno & "000002")
        ' The line count and subtotal are recorded after each choice, and the final assert
        ' compares them all at once.
        Dim lst As New List(Of String) From {frmC.lblReg.Text & " " & frmC.lblSub.Text}
        Elige(frmC.grdDoc, strAno & "000001")
        lst.Add(frmC.lblReg.Text & " " & frmC.lblSub.Text)
        ' Folio filter "9" matches neither folio, so the next clicks fall on an emptied list.
        frmC.grdCdx.Focus() : Evento(frmC.grdCdx, "OnClick") : frmC.txtFactura.Focus() : frmC.txtFactura.Text = "9"
        frmC.grdDoc.Focus() : Evento(frmC.grdDoc, "OnClick") : Evento(frmC.grdDoc, "OnDoubleClick") : frmC.txtFactura.Focus() : frmC.Close()
        ' The same steps are repeated on the delete screen, which must give the same totals.
        Dim frmB = Borrar()
        frmB.grdCdx.Focus() : Evento(frmB.grdCdx, "OnClick")
        frmB.grdDoc.Focus() : Elige(frmB.grdDoc, strAno & "000002")
        lst.Add(frmB.lblReg.Text & " " & frmB.lblSub.Text)
        Elige(frmB.grdDoc, strAno & "000001")
        lst.Add(frmB.lblReg.Text & " " & frmB.lblSub.Text)
        frmB.grdCdx.Focus() : Evento(frmB.grdCdx, "OnClick") : frmB.txtFactura.Focus() : frmB.txtFactura.Text = "9"
        frmB.grdDoc.Focus() : Evento(frmB.grdDoc, "OnClick") : Evento(frmB.grdDoc, "OnDoubleClick") : frmB.txtFactura.Focus() : frmB.Close()
        ' 2 × 10 + 1 × 5 = 25.00
        Assert.Equal({"2 25.00", "0 0.00", "2 25.00", "0 0.00"}, lst)
        Assert.Equal("", avi.Todos())
    End Sub

    ' Sin nada que mostrar (y en las capturas, sin renglones), cada rejilla quedaba sin ligar o ligada a una vista
    ' vacía con renglón nuevo: en Mono tomar el foco (un clic, o al abrir) o dejarlo cerraba el programa.
    <Fact>
    Public Sub Pantallas_sin_nada_que_mostrar_toman_y_dejan_el_foco_en_sus_rejillas()
        ' These tables are emptied so the concursos, cotizaciones, grupos and stock screens open
        ' with nothing to show.
        For Each strTabla In {"OpeCon", "OpeMco", "OpePco", "OpeGpo", "OpeStk"}
            Ejecuta("DELETE FROM " & strTabla)
        Next
        ' Each screen is shown, every DataGrid on it is exercised, and the screen is closed before
        ' the next one.
        For Each frm As Form In {New frmOrd_ConsultarOrdCom, New frmOrd_ManBorOrdCom, New frmOrd_ManBorConc, New frmOrd_ConsultarConcPrv,
                New frmOrd_ConsultarComparativo, New frmOrd_ConsultaGrupos, New frmOrd_AltaAgrupaciones, New frmOrd_OrdenesDeCompra,
                New frmOrd_AltaConcursoIns, New frmOrd_AltaCotiza, New frmOrd_ManModOrdCom}
            frm.Show()
            ' Controles walks nested containers, so grids inside panels or tabs are reached as
            ' well.
            For Each grd In Controles(frm).OfType(Of DataGrid)
                grd.Focus() : Evento(grd, "OnClick") : Evento(grd, "OnDoubleClick")
                ' Moves focus forward from the grid, so the grid also loses the focus it just
                ' took.
                frm.SelectNextControl(grd, True, True, True, True)
            Next
            frm.Close()
        Next
        Assert.Equal("", avi.Todos())
    End Sub

    ' Teclas en una rejilla vacía con el foco: en Mono Tab, flecha derecha, Inicio, Fin, RePág y AvPág fallaban
    ' dentro del ciclo de mensajes y el programa terminaba. Tab pasa al control siguiente.
    <Fact>
    Public Sub Teclas_en_rejillas_vacias_no_cierran_el_programa()
        For Each strTabla In {"OpeGpo", "OpeStk"}
            Ejecuta("DELETE FROM " & strTabla)
        Next
        Dim frmMenu As New frmOrd_MenuPrincipal
        For Each frm As Form In {New frmOrd_AltaAgrupaciones, New frmOrd_ConsultaGrupos, New frmOrd_OrdenesDeCompra}
            frm.Show()
            ' Only grids that can take focus are tried, because the focus assert below needs the
            ' grid to have held it.
            For Each grd In Controles(frm).OfType(Of DataGrid).Where(Function(g) g.CanFocus)
                grd.Focus()
                ' Tab comes last, so the navigation keys run while the grid still has focus.
                For Each intTecla In {Keys.Right, Keys.Home, Keys.End, Keys.PageUp, Keys.PageDown, Keys.Tab}
                    TeclaDelCiclo(grd, intTecla)
                Next
                ' Tab must have moved focus out of the grid. The form name identifies which screen
                ' failed.
                Assert.False(grd.ContainsFocus, frm.Name)
            Next
            frm.Close()
        Next
        Assert.Equal("", avi.Todos())
    End Sub

    Private Shared Function Controles(ByVal ctl As Control) As IEnumerable(Of Control)
        ' Depth first: each control comes before its own children, and every level below it is
        ' included.
        Return ctl.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(Controles(c)))
    End Function

    <Fact>
    Public Sub Borrar_todo_vacia_la_lista()
        Orden(strAno & "000001", "00010", Today, "0", 1D, "1", {"100001", 2, 10, 2})
        Orden(strAno & "000002", "00020", Today, "0", 1D, "1", {"100001", 2, 10, 2})
        Dim frm = Borrar()
        Elige(frm.grdDoc, strAno & "000002")
        frm.BorrarTodoToolStripButton.PerformClick()
        Assert.Equal("0", frm.lblDoc.Text)
        ' Exactly two messages in order: the confirmation and the end of the process.
        Assert.Equal({"Confirmar...", "Fin de proceso..."}, avi.Textos.Select(Function(s) s.Split(":"c)(0)).ToArray)
        ' The final message reports the count of deleted orders: 2.
        Assert.EndsWith("Fueron borradas 2 órdenes de compra, que ya estaban surtidas totalmente.", avi.Todos())
        frm.Close()
    End Sub

    ' En Mono, el renglón que el clic marca (Select) seguía marcado al ligar la rejilla a otra lista, y el siguiente
    ' clic (OnMouseDown) en una más corta lanzaba IndexOutOfRange: el renglón 3 de una orden y el 1 de otra, de dos, en
    ' Consultar, Modificar y Borrar; en Borrar, también un clic en la lista tras borrar la última orden.
    <Fact>
    Public Sub Consultar_modificar_y_borrar_siguen_el_clic_en_una_lista_mas_corta_que_la_anterior()
        ' Order 1 has three lines and order 2 has two, so row 2 exists only in order 1.
        Orden(strAno & "000001", "00010", Today, "0", 1D, "1", {"100001", 4, 50, 0}, {"100002", 1, 5, 0}, {"100001", 3, 10, 0})
        Orden(strAno & "000002", "00020", Today, "0", 1D, "1", {"100002", 2, 10, 0}, {"100001", 1, 5, 0})
        Dim frmC = Consultar()
        ' Row 2 of order 1's lines is clicked first, then order 2 is loaded and its row 0 is
        ' clicked.
        ClicRenglon(frmC.grdDoc, 0) : ClicRenglon(frmC.grdCdx, 2)
        ClicRenglon(frmC.grdDoc, 1) : ClicRenglon(frmC.grdCdx, 0, 1)
        ' Folio 000002 with 2 lines shows the screen now follows order 2.
        Assert.Equal("000002 2", frmC.txtFac.Text & " " & frmC.lblReg.Text)
        frmC.Close()
        Dim frmM = Modificar(strAno & "000001")
        ClicRenglon(frmM.grdCdx, 2)
        ' Order 2 is loaded into the same edit form that last had row 2 of order 1 selected.
        Modificar(strAno & "000002", frmM)
        ClicRenglon(frmM.grdCdx, 0, 1)
        ' Row 0 of order 2 holds quantity 2.
        Assert.Equal("2.0000", frmM.txtCan.Text)
        frmM.Close()
        Dim frmB = Borrar()
        ClicRenglon(frmB.grdDoc, 0) : ClicRenglon(frmB.grdCdx, 2)
        ClicRenglon(frmB.grdDoc, 1) : ClicRenglon(frmB.grdCdx, 0, 1)
        Assert.Equal("000002 2", frmB.txtFac.Text & " " & frmB.lblReg.Text)
        Assert.Equal("", avi.Todos())
        ' The chosen order, order 2, is deleted. Order 1 with its three lines is left.
        frmB.BorrarToolStripButton.PerformClick()
        ClicRenglon(frmB.grdDoc, 0, 1)
        ' After the delete, the click on row 0 loads order 1 with all 3 of its lines.
        Assert.Equal("000001 3", frmB.txtFac.Text & " " & frmB.lblReg.Text)
        frmB.Close()
    End Sub
End Class
