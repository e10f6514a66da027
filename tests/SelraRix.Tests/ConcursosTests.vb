Imports System.Data.SqlClient
Imports SelraRix

''' <summary>
''' Pantallas de concursos, cotizaciones y presupuestos abiertas como las abren sus llamadores,
''' sobre el catálogo de la licencia 000007.
''' </summary>
Public Class ConcursosTests
    Private ReadOnly strAno As String

    Public Sub New()
        Entorno.Preparar("000007")
        ' Every document key below is this year prefix followed by a six-digit folio, so strAno is
        ' captured once after Preparar sets modAno.
        strAno = modAno
        ' modStaRep 0 opens the consultation screens as their calling captures do; tests that
        ' print set it to 1 themselves.
        modStaRep = 0
        ' Empties every table these tests touch so each test sees only the rows it inserts; the
        ' city, provider and insumo catalogues are emptied last and refilled just below.
        For Each strTabla In {"OpeMoc", "OpeOco", "OpePco", "OpeMco", "OpeCon", "OpeMct", "OpeCot", "OpeMpr", "OpePre", "OpeIns", "OpePrv", "OpeCli", "OpeCiu"}
            Ejecuta("DELETE FROM " & strTabla)
        Next
        Ejecuta("INSERT INTO OpeCiu (OpeCiu_Cve, OpeCiu_Ciu) VALUES ('0001', 'MONTERREY')")
        Ejecuta("INSERT INTO OpePrv (OpePrv_Cve, OpePrv_Nom, OpePrv_Ciu, OpePrv_Ema) VALUES ('00010', 'ACEROS SA', '0001', 'ventas@aceros.test')")
        Ejecuta("INSERT INTO OpePrv (OpePrv_Cve, OpePrv_Nom, OpePrv_Ciu, OpePrv_Ema) VALUES ('00020', 'FIERROS SA', '0001', 'ventas@fierros.test')")
        Ejecuta("INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uco, OpeIns_Iva) VALUES ('100001', 'TORNILLO', 'PZA', '1')")
        Ejecuta("INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uco, OpeIns_Iva) VALUES ('100002', 'TUERCA', 'PZA', '1')")
    End Sub

    Private Function Tabla(ByVal strSql As String, ParamArray objValores() As Object) As DataTable
        Using cnn As New SqlConnection(modstrcnnBDOpe)
            Dim dap As New SqlDataAdapter(strSql, cnn)
            For intI = 0 To objValores.Length - 1
                dap.SelectCommand.Parameters.AddWithValue("@p" & intI, objValores(intI))
            Next
            Dim tab As New DataTable
            dap.Fill(tab)
            Return tab
        End Using
    End Function

    Private Sub Concurso(ByVal strFolio As String, ByVal datFec As Date, ByVal decOpt As Decimal, ParamArray strInsumos() As String)
        ' Every concurso gets the same header values, with only the folio, date and optimal
        ' quotation varying; Reporte_de_insumos_en_concurso expects Mon '1' to print as DOLARES
        ' and Iva 32 to reach modDecIva.
        Ejecuta("INSERT INTO OpeCon (OpeCon_Cve, OpeCon_Fec, OpeCon_Tca, OpeCon_Piv, OpeCon_Iva, OpeCon_Mon, OpeCon_Tiv, OpeCon_CotOpt, OpeCon_CotAct) VALUES (@p0, @p1, 1, 16, 32, '1', '1', @p2, 0)", strAno & strFolio, datFec, decOpt)
        For Each strIns In strInsumos
            ' Each listed insumo becomes one concurso line with quantity 10 and unit price 10, so
            ' a concurso with two insumos yields two rows in the reports.
            Ejecuta("INSERT INTO OpeMco (OpeMco_Cve, OpeMco_Ins, OpeMco_Can, OpeMco_Uni, OpeMco_Iva) VALUES (@p0, @p1, 10, 10, 16)", strAno & strFolio, strIns)
        Next
    End Sub

    ''' <summary>Pulsa el botón y, en el diálogo de tipo T que abre, hace accion (que lo cierra).</summary>
    Private Sub EnDialogo(Of T As Form)(ByVal btn As ToolStripItem, ByVal accion As Action(Of T))
        ' The button opens its dialog modally and PerformClick does not return until it closes, so
        ' this timer's Tick runs inside that dialog's message loop and is the only way to act on
        ' it.
        Dim tmr As New Timer With {.Interval = 200}
        AddHandler tmr.Tick, Sub()
                                 For Each frm As Form In Application.OpenForms
                                     If TypeOf frm Is T Then
                                         ' Stopped before the action runs so a second tick cannot
                                         ' fire while the action is still closing the form.
                                         tmr.Stop()
                                         accion(CType(frm, T))
                                         Exit For
                                     End If
                                 Next
                             End Sub
        tmr.Start()
        btn.PerformClick()
        ' Reached only after the dialog has closed; if no form of type T ever opened, accion never
        ' ran.
        tmr.Dispose()
    End Sub

    ''' <summary>Imprime con el botón dado y cierra frmOrd_ImpReportes; regresa su título.</summary>
    Private Function Imprimir(ByVal btn As ToolStripItem) As String
        ' Stays Nothing when frmOrd_ImpReportes never opens, which makes the title assertions fail
        ' rather than hang.
        Dim strTitulo As String = Nothing
        EnDialogo(Of frmOrd_ImpReportes)(btn, Sub(f)
                                                  strTitulo = f.Text
                                                  f.Close()
                                              End Sub)
        Return strTitulo
    End Function

    Private Function Columna(ByVal dav As DataView, ByVal strColumna As String) As String()
        ' Values come back trimmed and in the view's current order, so assertions compare both
        ' content and sort.
        Return dav.Cast(Of DataRowView).Select(Function(r) r(strColumna).ToString.Trim).ToArray
    End Function

    <Fact>
    Public Sub Proveedores_del_concurso_se_leen_en_vwPco()
        Concurso("000001", Today, 0, "100001")
        Dim frm As New frmOrd_AltaConcursoPrv
        frm.Show()
        ' The short folio "1" is expected to be stored as strAno & "000001", as the query below
        ' shows.
        frm.txtConc.Text = "1"
        ' Providers are typed in boxes 1 and 3, leaving box 2 empty, yet the view below lists them
        ' at positions "01" and "02": the gap is not stored.
        frm.txtPrv(1).Text = "10"
        frm.txtPrv(3).Text = "20"
        frm.GrabarToolStripButton.PerformClick()
        frm.Close()

        ' vwPco joins each saved provider with its name, e-mail and city name, so one query checks
        ' the join with OpeCiu as well.
        Dim tab = Tabla("SELECT * FROM vwPco WHERE aCve = @p0 ORDER BY aPos", strAno & "000001")
        Assert.Equal(2, tab.Rows.Count)
        Assert.Equal({"01", "00010", "ACEROS SA", "ventas@aceros.test", "MONTERREY"}, {tab.Rows(0)("aPos"), tab.Rows(0)("aPrv"), tab.Rows(0)("aNom"), tab.Rows(0)("aEma"), tab.Rows(0)("aCiu")}.Select(Function(o) o.ToString.Trim).ToArray)
        Assert.Equal({"02", "00020"}, {tab.Rows(1)("aPos").ToString, tab.Rows(1)("aPrv").ToString})

        ' Al volver a entrar al concurso sus proveedores aparecen en su posición.
        frm = New frmOrd_AltaConcursoPrv
        frm.Show()
        frm.txtConc.Text = "000001"
        ' Called directly, instead of leaving the field, to load the saved providers into the
        ' boxes.
        frm.Valida_Concurso()
        ' Provider 00020, typed in box 3, comes back in box 2 because it was saved at position
        ' "02".
        Assert.Equal("00020", frm.txtPrv(2).Text)
        Assert.Equal("FIERROS SA", frm.lblPrv(2).Text)
        frm.Close()
    End Sub

    <Fact>
    Public Sub Proveedor_inexistente_o_concurso_inexistente_no_graban()
        Concurso("000001", Today, 0, "100001")
        Dim frm As New frmOrd_AltaConcursoPrv
        frm.Show()
        frm.txtConc.Text = "1"
        frm.txtPrv(1).Text = "10"
        ' No provider 00099 exists, so the save must stop with the error on that box alone.
        frm.txtPrv(2).Text = "99"
        frm.GrabarToolStripButton.PerformClick()
        Assert.Equal("No existe el proveedor", frm.ErrorProv.GetError(frm.txtPrv(2)))
        ' With a valid provider but folio 000002 not inserted, the error moves to the concurso
        ' box.
        frm.txtConc.Text = "2"
        frm.txtPrv(1).Text = "10"
        frm.GrabarToolStripButton.PerformClick()
        Assert.Equal("No existe el concurso", frm.ErrorProv.GetError(frm.txtConc))
        frm.Close()
        ' Neither attempt stored anything, not even provider 00010 from the first one, which was
        ' valid.
        Assert.Equal(0, Tabla("SELECT * FROM OpePco").Rows.Count)
    End Sub

    <Fact>
    Public Sub Consulta_de_concursos_regresa_la_clave()
        Concurso("000001", Today, 0, "100001")
        Concurso("000002", Today, 0, "100002")
        ' Como la abre la captura de cotizaciones: modRep 10 y modClave sin limpiar.
        modRep = 10
        modClave = "VIEJA"
        Dim frm As New frmOrd_ConsultarConcursos
        frm.Show()
        ' Opening the screen clears the key left by an earlier choice, so a caller closing without
        ' choosing gets an empty string.
        Assert.Equal("", modClave)
        ' With modStaRep 0 the screen is a picker, so printing is disabled.
        Assert.False(frm.ImprimirToolStripButton.Enabled)
        ' La lista vaciada por el filtro con el foco: volver al filtro cerraba el programa.
        frm.txtFactura.Focus() : frm.txtFactura.Text = "9" : frm.grdDoc.Focus()
        ' El folio tecleado letra por letra se queda entero en el filtro; el doble clic en la lista toma el renglón.
        frm.txtFactura.Focus() : frm.txtFactura.Text = ""
        For Each strLetra In "000002"
            ' SelectedText inserts one character at the caret as typing would, and DoEvents lets
            ' the filter refresh run before the focus check.
            frm.txtFactura.SelectedText = strLetra : Application.DoEvents()
            Assert.True(frm.txtFactura.Focused)
        Next
        ClicRenglon(frm.grdDoc, 0, 1)
        Assert.True(frm.grdDoc.Focused)
        Evento(frm.grdDoc, "OnDoubleClick")
        ' The double click returns the full key, year prefix included, and closes the form.
        Assert.Equal(strAno & "000002", modClave)
        Assert.True(frm.IsDisposed)
    End Sub

    ' Un corchete o un comodín tecleados en el filtro se buscan como letras: el patrón inválido lanzaba.
    <Fact>
    Public Sub Consultas_filtran_con_corchete_o_comodin()
        Concurso("000001", Today, 0, "100001")
        ' A quotation key is provider + year + folio, while OpeCot_Conc holds the folio alone.
        Ejecuta("INSERT INTO OpeCot (OpeCot_CveCot, OpeCot_Prv, OpeCot_Conc, OpeCot_Cot, OpeCot_FecCot) VALUES (@p0, '00010', '000001', 'C1', @p1)", "00010" & strAno & "000001", Today)
        Ejecuta("INSERT INTO OpePre (OpePre_Cve, OpePre_Num, OpePre_Fec, OpePre_Mon) VALUES (@p0, '00001', @p1, '0')", strAno & "000001", Today)
        modAut = 0
        Dim Filtra = Sub(frm As Form, txt As TextBox, grd As DataGrid)
                         frm.Show()
                         ' No key contains these characters, so an empty list proves "[", "*" and
                         ' "%" are matched literally; as wildcards "0*1" or "0%" would match
                         ' 000001.
                         For Each strTexto In {"0[", "0*1", "0%"}
                             txt.Text = strTexto
                             Assert.Equal(0, CType(grd.DataSource, DataView).Count)
                         Next
                         frm.Close()
                     End Sub
        Dim frmConc As New frmOrd_ConsultarConcursos : Filtra(frmConc, frmConc.txtFactura, frmConc.grdDoc)
        Dim frmCot As New frmOrd_ConsultarCotizaciones : Filtra(frmCot, frmCot.txtConc, frmCot.grdDoc)
        Dim frmPre As New frmOrd_ConsultarPresupuestos : Filtra(frmPre, frmPre.txtFactura, frmPre.grdDoc)
        ' The provider catalogue shares the same filter, so it is checked alongside the three
        ' document consultations.
        Dim frmPrv As New frmOrd_ConsultaProveedores : Filtra(frmPrv, frmPrv.txtNombre, frmPrv.grdCat)
    End Sub

    <Fact>
    Public Sub Reporte_de_insumos_en_concurso()
        Concurso("000001", Today, 0, "100001")
        ' Concurso 000002 has both insumos, so the report must list two rows while 000001 has one.
        Concurso("000002", Today, 0, "100001", "100002")
        modStaRep = 1
        modRep = 10
        Dim frm As New frmOrd_ConsultarConcursos
        frm.Show()
        frm.txtFactura.Text = "000002"
        Assert.Equal("CONCURSO", Imprimir(frm.ImprimirToolStripButton))
        ' Printing from this screen leaves modRep at the value set for the concurso report.
        Assert.Equal(10, modRep)
        Assert.Equal({"100001", "100002"}, Columna(modDataView, "aIns"))
        Assert.Equal("DOLARES", modMoneda)
        Assert.Equal(32D, modDecIva)
        frm.Close()
    End Sub

    <Fact>
    Public Sub Analisis_de_concursos_del_rango_de_fechas()
        ' Dates and optimal quotations are chosen so each filter drops one folio: 000001 falls
        ' before the start date, 000003 has CotOpt 0.
        Concurso("000001", Today.AddDays(-10), 500, "100001")
        Concurso("000002", Today, 900, "100001")
        Concurso("000003", Today, 0, "100002")
        modStaRep = 1
        modRep = 18
        Dim frm As New frmOrd_ConsultarConcursos
        frm.Show()
        ' With the start date at yesterday, 000001, dated ten days ago, is left out; 000002 and
        ' 000003 are today.
        frm.dtpFechaIni.Value = Today.AddDays(-1)
        Assert.Equal("ANALISIS DE CONCURSOS", Imprimir(frm.ImprimirToolStripButton))
        Assert.Equal({"000002", "000003"}, Columna(modDataView, "aFol"))
        ' "Sin concursos en cero" deja fuera los que no tienen cotización óptima.
        frm.chkZro.Checked = True
        Imprimir(frm.ImprimirToolStripButton)
        Assert.Equal({"000002"}, Columna(modDataView, "aFol"))
        frm.Close()
    End Sub

    <Fact>
    Public Sub Cotizaciones_consulta_y_reporte()
        Concurso("000001", Today, 0, "100001", "100002")
        For Each strPrv In {"00010", "00020"}
            Ejecuta("INSERT INTO OpeCot (OpeCot_CveCot, OpeCot_Prv, OpeCot_Conc, OpeCot_Cot, OpeCot_FecCot, OpeCot_Mon, OpeCot_Tiv) VALUES (@p0, @p1, '000001', 'C1', @p2, '0', '1')", strPrv & strAno & "000001", strPrv, Today)
            ' Both providers quote only insumo 100001, ten units at 9, so each quotation has one
            ' line.
            Ejecuta("INSERT INTO OpeMct (OpeMct_Cve, OpeMct_Ins, OpeMct_Can, OpeMct_Uni, OpeMct_Iva) VALUES (@p0, '100001', 10, 9, 16)", strPrv & strAno & "000001")
        Next
        ' Como la abre la captura de cotizaciones: sin globales.
        Dim frm As New frmOrd_ConsultarCotizaciones
        frm.Show()
        ' Row index 1 is the second quotation, from 00020, whose full key is expected in modClave.
        frm.grdDoc.CurrentRowIndex = 1
        frm.InsertarToolStripButton.PerformClick()
        Assert.Equal("00020" & strAno & "000001", modClave)

        ' Desde el menú de reportes: todas las cotizaciones.
        modStaRep = 1
        frm = New frmOrd_ConsultarCotizaciones
        frm.Show()
        Assert.Equal("COTIZACIONES", Imprimir(frm.ImprimirToolStripButton))
        Assert.Equal(14, modRep)
        Assert.Equal("Concursos del año " & strAno, modFecha)
        Assert.Equal({"ACEROS SA", "FIERROS SA"}, Columna(modDataView, "aNom"))
        frm.Close()
    End Sub

    <Fact>
    Public Sub Presupuesto_elegido_regresa_su_clave()
        Ejecuta("INSERT INTO OpeCli (OpeCli_Cve, OpeCli_Nom, OpeCli_Ciu) VALUES ('00001', 'CLIENTE SA', '0001')")
        ' Autorizado y pendiente, autorizado ya surtido, y sin autorizar.
        For Each strPre In {"000001,1,0", "000002,1,1", "000003,0,0"}
            Dim v = strPre.Split(","c)
            Ejecuta("INSERT INTO OpePre (OpePre_Cve, OpePre_Num, OpePre_Fec, OpePre_Mon, OpePre_Sfa, OpePre_Sta) VALUES (@p0, '00001', @p1, '0', @p2, @p3)", strAno & v(0), Today, v(1), v(2))
            Ejecuta("INSERT INTO OpeMpr (OpeMpr_Cve, OpeMpr_Ins, OpeMpr_Can, OpeMpr_Uni, OpeMpr_Sur, OpeMpr_Iva) VALUES (@p0, '100001', 5, 10, 0, 16)", strAno & v(0))
        Next
        ' Como la abre la orden de compra.
        modTip = 0 : modFac = 1 : modAut = 1 : mTipPre = 0 : modClave = ""
        Dim frm As New frmOrd_ConsultarPresupuestos
        frm.Show()
        ' Only 000001, authorized and still pending, is offered; the delivered and the
        ' unauthorized ones are filtered out, and lblReg shows the count.
        Assert.Equal(1, CType(frm.grdDoc.DataSource, DataView).Count)
        Assert.Equal("1", frm.lblReg.Text)
        frm.InsertarToolStripButton.PerformClick()
        ' modAut is a shared global, so it is put back to 0 before the assertion so later tests do
        ' not inherit it.
        modAut = 0
        Assert.Equal(strAno & "000001", modClave)
    End Sub

    <Fact>
    Public Sub Comparativo_con_los_proveedores_grabados_genera_una_orden_por_proveedor()
        Concurso("000001", Today, 0, "100001", "100002")
        Dim frmPrv As New frmOrd_AltaConcursoPrv
        frmPrv.Show()
        frmPrv.txtConc.Text = "1"
        frmPrv.txtPrv(1).Text = "10"
        frmPrv.txtPrv(2).Text = "20"
        ' The comparative reads the providers saved here, so 00010 and 00020 must be registered
        ' before the quotations.
        frmPrv.GrabarToolStripButton.PerformClick()
        frmPrv.Close()
        ' 00010 cotiza 8 y 12, 00020 cotiza 9 y 11.
        For Each strCot In {"00010,8,12", "00020,9,11"}
            Dim v = strCot.Split(","c)
            Ejecuta("INSERT INTO OpeCot (OpeCot_CveCot, OpeCot_Prv, OpeCot_Conc, OpeCot_Cot, OpeCot_FecCot, OpeCot_Mon, OpeCot_Tiv) VALUES (@p0, @p1, '000001', 'C1', @p2, '0', '1')", v(0) & strAno & "000001", v(0), Today)
            ' Each provider quotes both insumos, ten units each, at the prices from the list
            ' above.
            Ejecuta("INSERT INTO OpeMct (OpeMct_Cve, OpeMct_Ins, OpeMct_Can, OpeMct_Uni, OpeMct_Iva) VALUES (@p0, '100001', 10, @p1, 16)", v(0) & strAno & "000001", CDec(v(1)))
            Ejecuta("INSERT INTO OpeMct (OpeMct_Cve, OpeMct_Ins, OpeMct_Can, OpeMct_Uni, OpeMct_Iva) VALUES (@p0, '100002', 10, @p1, 16)", v(0) & strAno & "000001", CDec(v(2)))
        Next
        ' Como lo abre el menú: el primer concurso se carga solo.
        modStaRep = 1 : ModBan = 0
        modVecCom = "001" & StrDup(247, "0") ' banderas de OpePrm que deja el arranque: iva por insumo, pesos
        Dim frm As New frmOrd_ConsultarComparativo
        frm.Show()
        Assert.Equal("000001", frm.txtConc.Text)
        Assert.Equal("00010 ACEROS SA", modPrv(1).Trim)
        Assert.Equal("00020 FIERROS SA", modPrv(2).Trim)
        ' modTot holds each provider's total over the lines it wins at the lowest price: 00010
        ' wins 100001 at 8 (10 × 8 = 80) and 00020 wins 100002 at 11 (10 × 11 = 110).
        Assert.Equal(80D, modTot(1))
        Assert.Equal(110D, modTot(2))

        ' Generar, sin imprimir, confirmando el aviso: una orden por proveedor con sus renglones.
        frm.txtAge.Text = "0001"
        ' Unchecking printing lets generation finish without opening a print dialog.
        frm.chkImp.Checked = False
        Using avi As New Avisos
            frm.GenerarToolStripButton.PerformClick()
            ' Exactly one message is expected, the confirmation, and Avisos answers it so
            ' generation continues.
            Assert.StartsWith("Confirmar!", avi.Todos())
            Assert.Single(avi.Textos)
        End Using
        frm.Close()
        Dim tab = Tabla("SELECT OpeOco_Num, OpeMoc_Ins, OpeMoc_Uni FROM OpeOco INNER JOIN OpeMoc ON OpeMoc_Cve = OpeOco_Cve WHERE OpeOco_Conc = @p0 ORDER BY OpeOco_Num", strAno & "000001")
        ' Each provider's order carries only the line it won, at the winning price; "0.##" prints
        ' 8.00 as "8".
        Assert.Equal({"00010 100001 8", "00020 100002 11"}, tab.Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString.Trim & " " & r(1).ToString.Trim & " " & CDec(r(2)).ToString("0.##")).ToArray)
    End Sub

    <Fact>
    Public Sub Concurso_elegido_en_la_consulta_se_carga_en_la_captura_de_insumos()
        Concurso("000001", Today, 0, "100001")
        Concurso("000002", Today, 0, "100001", "100002")
        ' The month matches the concursos dated today, and the flag vector is the same as in the
        ' comparative test.
        modMesOpe = CStr(Today.Month) : modVecCom = "001" & StrDup(247, "0")
        Dim frm As New frmOrd_AltaConcursoIns
        frm.Show()
        EnDialogo(Of frmOrd_ConsultarConcursos)(frm.ConsultarToolStripButton, Sub(f)
                                                                                   f.txtFactura.Text = "000002"
                                                                                   ' Inserting with the filter on 000002 returns that
                                                                                   ' key and closes the consultation, which ends the
                                                                                   ' modal call.
                                                                                   f.InsertarToolStripButton.PerformClick()
                                                                               End Sub)
        Assert.Equal(strAno & "000002", modClave)
        Assert.Equal("000002", frm.txtFac.Text)
        ' The capture then loads the chosen concurso's two insumo lines.
        Assert.Equal(2, CType(frm.grdCdx.DataSource, DataView).Count)
        frm.Close()
    End Sub

    <Fact>
    Public Sub Presupuesto_elegido_se_carga_en_la_orden_de_compra()
        Ejecuta("INSERT INTO OpeCli (OpeCli_Cve, OpeCli_Nom, OpeCli_Ciu) VALUES ('00001', 'CLIENTE SA', '0001')")
        Ejecuta("INSERT INTO OpePre (OpePre_Cve, OpePre_Num, OpePre_Fec, OpePre_Mon, OpePre_Tiv, OpePre_Sfa, OpePre_Sta) VALUES (@p0, '00001', @p1, '0', '1', '1', '0')", strAno & "000001", Today)
        Ejecuta("INSERT INTO OpeMpr (OpeMpr_Cve, OpeMpr_Ins, OpeMpr_Can, OpeMpr_Uni, OpeMpr_Sur, OpeMpr_Iva, OpeMpr_Txt) VALUES (@p0, '100001', 5, 10, 0, 16, 'TORNILLO')", strAno & "000001")
        modMesOpe = CStr(Today.Month) : modVecCom = StrDup(250, "0") : modVecFac = StrDup(250, "0")
        Dim frm As New frmOrd_OrdenesDeCompra
        frm.Show()
        ' Pressing Insertar with no filter picks the only listed budget, the authorized and still
        ' pending 000001.
        EnDialogo(Of frmOrd_ConsultarPresupuestos)(frm.ConsultarPreupuestosToolStripMenuItem, Sub(f) f.InsertarToolStripButton.PerformClick())
        Assert.Equal(strAno & "000001", modClave)
        ' After the choice modAut is back to 0.
        Assert.Equal(0, modAut)
        ' The order screen shows the chosen budget's folio without the year prefix.
        Assert.Equal("000001", frm.lblOc.Text)
        Assert.Equal({"100001"}, Columna(CType(frm.grdCdx.DataSource, DataView), "aIns"))
        frm.Close()
    End Sub
End Class
