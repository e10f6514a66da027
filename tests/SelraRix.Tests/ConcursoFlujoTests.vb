Imports System.Data.SqlClient
Imports SelraRix

''' <summary>
''' El concurso de punta a punta por sus pantallas (captura de insumos, proveedores, cotizaciones,
''' comparativo, borrado), como las abre el menú, sobre el catálogo de la licencia 000021.
''' </summary>
Public Class ConcursoFlujoTests
    Private ReadOnly strAno As String

    Public Sub New()
        Entorno.Preparar("000021")
        strAno = modAno
        modStaRep = 0 : modRep = 0 : ModBan = 0 : modTca = 1
        modMesOpe = CStr(Today.Month)
        ' Banderas de OpePrm: iva por insumo (3) y precio capturado (8).
        modVecCom = "001" & "0000" & "1" & StrDup(242, "0")
        modVecFac = StrDup(250, "0")
        For Each strTabla In {"OpeMoc", "OpeOco", "OpePco", "OpeMco", "OpeCon", "OpeMct", "OpeCot", "OpeIns", "OpePrv", "OpeCiu", "OpeIva", "OpeEnv"}
            Ejecuta("DELETE FROM " & strTabla)
        Next
        Ejecuta("UPDATE OpeFol SET OpeFol_Con = 0, OpeFol_Oco = 0")
        Ejecuta("INSERT INTO OpeIva (OpeIva_Clave, OpeIva_Por) VALUES ('1', 16)")
        Ejecuta("INSERT INTO OpeCiu (OpeCiu_Cve, OpeCiu_Ciu) VALUES ('0001', 'MONTERREY')")
        Ejecuta("INSERT INTO OpePrv (OpePrv_Cve, OpePrv_Nom, OpePrv_Ciu, OpePrv_Ema) VALUES ('00010', 'ACEROS SA', '0001', 'ventas@aceros.test')")
        Ejecuta("INSERT INTO OpePrv (OpePrv_Cve, OpePrv_Nom, OpePrv_Ciu, OpePrv_Ema) VALUES ('00020', 'FIERROS SA', '0001', 'ventas@fierros.test')")
        Ejecuta("INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uco, OpeIns_Pco, OpeIns_Iva) VALUES ('100001', 'TORNILLO', 'PZA', 9, '1')")
        Ejecuta("INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uco, OpeIns_Pco, OpeIns_Iva) VALUES ('100002', 'TUERCA', 'PZA', 11, '1')")
    End Sub

    ''' <summary>Renglones del SQL como textos "col1 col2 ..." (decimales sin ceros de sobra).</summary>
    Private Function Filas(ByVal strSql As String, ParamArray objValores() As Object) As String()
        Using cnn As New SqlConnection(modstrcnnBDOpe)
            Dim dap As New SqlDataAdapter(strSql, cnn)
            For intI = 0 To objValores.Length - 1
                dap.SelectCommand.Parameters.AddWithValue("@p" & intI, objValores(intI))
            Next
            Dim tab As New DataTable
            dap.Fill(tab)
            Return tab.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray.Select(Function(o) If(TypeOf o Is Decimal, CDec(o).ToString("0.##"), If(IsDBNull(o), "NULL", o.ToString.Trim))))).ToArray
        End Using
    End Function

    ''' <summary>Escribe en el campo y oprime Enter.</summary>
    Private Shared Sub Captura(ByVal ctl As Control, ByVal strTexto As String)
        ctl.Text = strTexto
        Tecla(ctl, Keys.Enter)
    End Sub

    ''' <summary>Lleva la rejilla al renglón (por su CurrencyManager, como el ratón) y le hace clic.</summary>
    Private Shared Sub Clic(ByVal grd As DataGrid, ByVal intRen As Integer)
        grd.BindingContext(grd.DataSource, grd.DataMember).Position = intRen
        Evento(grd, "OnClick")
    End Sub

    ''' <summary>Pulsa el botón y, en el diálogo de tipo T que abre, hace accion (que lo cierra).</summary>
    Private Shared Sub EnDialogo(Of T As Form)(ByVal btn As Object, ByVal accion As Action(Of T))
        Dim tmr As New Timer With {.Interval = 200}
        AddHandler tmr.Tick, Sub()
                                 For Each frm As Form In Application.OpenForms
                                     If TypeOf frm Is T Then
                                         tmr.Stop()
                                         accion(CType(frm, T))
                                         Exit For
                                     End If
                                 Next
                             End Sub
        tmr.Start()
        If TypeOf btn Is ToolStripItem Then CType(btn, ToolStripItem).PerformClick() Else CType(btn, MenuItem).PerformClick()
        tmr.Dispose()
    End Sub

    ''' <summary>Imprime con el botón y cierra frmOrd_ImpReportes; regresa la columna dada de modDataView.</summary>
    Private Shared Function Imprimir(ByVal btn As ToolStripItem, ByVal strCol As String) As String()
        EnDialogo(Of frmOrd_ImpReportes)(btn, Sub(f) f.Close())
        Return modDataView.Cast(Of DataRowView).Select(Function(r) r(strCol).ToString.Trim).ToArray
    End Function

    Private Shared Function UltimaBitacora(ByVal strInicio As String) As String
        Return CStr(Entorno.Consulta(modstrCnnBDSEG, "SELECT TOP 1 SegBitacora_Act FROM SegBitacora WHERE SegBitacora_Act LIKE '" & strInicio & "%' ORDER BY SegBitacora_Con DESC")).Trim
    End Function

    ''' <summary>Captura un renglón en la pantalla de concurso: tipo, insumo, cantidad, precio.</summary>
    Private Shared Sub Renglon(ByVal frm As frmOrd_AltaConcursoIns, ByVal strIns As String, ByVal strCan As String, ByVal strUni As String)
        frm.txtTipIns.Text = Mid(strIns, 1, 1)
        frm.txtIns.Text = Mid(strIns, 2)
        Captura(frm.txtCan, strCan)
        Captura(frm.txtUni, strUni)
    End Sub

    Private Shared Sub Elige_Concurso(ByVal frm As frmOrd_AltaConcursoIns, ByVal strFolio As String)
        EnDialogo(Of frmOrd_ConsultarConcursos)(frm.ConsultarToolStripButton, Sub(f)
                                                                                   f.txtFactura.Text = strFolio
                                                                                   f.InsertarToolStripButton.PerformClick()
                                                                               End Sub)
    End Sub

    ''' <summary>Abre la cotización del proveedor en el concurso (como el menú: sin globales).</summary>
    Private Shared Function Cotizacion(ByVal strConc As String, ByVal strPrv As String) As frmOrd_AltaCotiza
        Dim frm As New frmOrd_AltaCotiza
        frm.Show()
        Captura(frm.txtConc, strConc)
        Captura(frm.txtPrv, strPrv)
        frm.txtCot.Text = "C-" & strPrv
        Return frm
    End Function

    <Fact>
    Public Sub Concurso_completo_por_sus_pantallas_genera_una_orden_por_proveedor()
        ' Altas › Concurso › Insumos: dos renglones, folio de sp_FolioCon.
        Dim frmIns As New frmOrd_AltaConcursoIns
        frmIns.Show()
        Assert.Equal("000001", frmIns.txtFac.Text)
        Renglon(frmIns, "100001", "10", "10")
        Renglon(frmIns, "100002", "5", "10")
        frmIns.GuardarToolStripButton.PerformClick()
        frmIns.Close()
        Assert.Equal({strAno & "000001"}, Filas("SELECT OpeCon_Cve FROM OpeCon"))
        Assert.Equal({"100001 10 TORNILLO", "100002 5 TUERCA"}, Filas("SELECT OpeMco_Ins, OpeMco_Can, OpeMco_Txt FROM OpeMco WHERE OpeMco_Cve = @p0 ORDER BY OpeMco_Ins", strAno & "000001"))

        ' Altas › Concurso › Proveedores.
        Dim frmPrv As New frmOrd_AltaConcursoPrv
        frmPrv.Show()
        frmPrv.txtConc.Text = "1"
        frmPrv.txtPrv(1).Text = "10"
        frmPrv.txtPrv(2).Text = "20"
        frmPrv.GrabarToolStripButton.PerformClick()
        frmPrv.Close()

        ' Altas › Concurso › Cotizaciones: 00010 carga el concurso y cambia sus precios a 8 y 12.
        Dim frmCot = Cotizacion("1", "10")
        frmCot.mnuCarConc.PerformClick()
        Clic(frmCot.grdCdx, 0) : frmCot.txtUni.Text = "8" : frmCot.btnGrabar.PerformClick()
        Clic(frmCot.grdCdx, 1)
        Assert.Equal("1 11.0000", frmCot.grdCdx.CurrentRowIndex & " " & frmCot.txtUni.Text)
        frmCot.txtUni.Text = "12" : frmCot.btnGrabar.PerformClick()
        frmCot.GuardarToolStripButton.PerformClick()
        frmCot.Close()
        ' 00020 carga el concurso con los precios de lista (9 y 11) e imprime su cotización (15).
        frmCot = Cotizacion("1", "20")
        frmCot.mnuCarConc.PerformClick()
        Assert.Equal({"00020"}, Imprimir(frmCot.ImprimirToolStripButton, "aNum").Distinct.ToArray)
        Assert.Equal(15, modRep)
        Assert.Equal(4, Imprimir(frmCot.ImprimirTodasToolStripButton1, "aIns").Length)
        Assert.Equal(14, modRep)
        frmCot.Close()
        Assert.Equal({"00010 100001 8", "00010 100002 12", "00020 100001 9", "00020 100002 11"}, Filas("SELECT OpeCot_Prv, OpeMct_Ins, OpeMct_Uni FROM OpeCot INNER JOIN OpeMct ON OpeMct_Cve = OpeCot_CveCot ORDER BY OpeCot_Prv, OpeMct_Ins"))

        ' Reportes › Comparativo de precios, Generar: una orden por proveedor con sus renglones más baratos.
        Dim frmCmp = Comparativo()
        Generar(frmCmp)
        frmCmp.Close()
        Assert.Equal({"00010 100001 8", "00020 100002 11"}, Filas("SELECT OpeOco_Num, OpeMoc_Ins, OpeMoc_Uni FROM OpeOco INNER JOIN OpeMoc ON OpeMoc_Cve = OpeOco_Cve WHERE OpeOco_Conc = @p0 ORDER BY OpeOco_Num", strAno & "000001"))
        Assert.Equal({strAno & "000001", strAno & "000002"}, Filas("SELECT OpeOco_Cve FROM OpeOco ORDER BY OpeOco_Cve"))
    End Sub
    ''' <summary>Da de alta por la pantalla el concurso 000001 con un renglón y lo deja consultado (Consultar).</summary>
    Private Function Concurso_consultado() As frmOrd_AltaConcursoIns
        Dim frm As New frmOrd_AltaConcursoIns
        frm.Show()
        Renglon(frm, "100001", "10", "10")
        frm.GuardarToolStripButton.PerformClick()
        Elige_Concurso(frm, "000001")
        Assert.Equal("000001", frm.txtFac.Text)
        Return frm
    End Function

    ' Tras consultar un concurso, el siguiente nuevo tomaba el camino de modificación.
    <Fact>
    Public Sub Concurso_nuevo_tras_consultar_otro_se_da_de_alta()
        Dim frm = Concurso_consultado()
        frm.GuardarToolStripButton.PerformClick()
        Renglon(frm, "100002", "5", "10")
        frm.GuardarToolStripButton.PerformClick()
        frm.Close()
        Assert.Equal({strAno & "000001 100001", strAno & "000002 100002"}, Filas("SELECT OpeCon_Cve, OpeMco_Ins FROM OpeCon INNER JOIN OpeMco ON OpeMco_Cve = OpeCon_Cve ORDER BY OpeCon_Cve"))
    End Sub

    ' Imprimir un concurso consultado imprimía los renglones del folio siguiente.
    <Fact>
    Public Sub Imprimir_un_concurso_consultado_imprime_sus_renglones()
        Dim frm = Concurso_consultado()
        Assert.Equal({strAno & "000001"}, Imprimir(frm.ImprimirToolStripButton, "aCve"))
        Assert.Equal(10, modRep)
        frm.Close()
    End Sub

    ' La bitácora anotaba el folio que muestra la pantalla ya limpia, no el impreso.
    <Fact>
    Public Sub Bitacora_de_impresion_anota_el_concurso_impreso()
        Dim frm = Concurso_consultado()
        Imprimir(frm.ImprimirToolStripButton, "aCve")
        frm.Close()
        Assert.StartsWith("Reporte: Concurso 000001,", UltimaBitacora("Reporte: Concurso"))
    End Sub

    ' El renglón tecleado en la cotización se grababa sin descripción (OpeMct_Txt).
    <Fact>
    Public Sub Renglon_tecleado_en_la_cotizacion_guarda_su_descripcion()
        Ejecuta("INSERT INTO OpeCon (OpeCon_Cve, OpeCon_Fec, OpeCon_Mon, OpeCon_Tiv) VALUES (@p0, @p1, '0', '1')", strAno & "000001", Today)
        Dim frm = Cotizacion("1", "10")
        frm.txtTipIns.Text = "1" : frm.txtIns.Text = "00001"
        Captura(frm.txtCan, "10")
        Captura(frm.txtUni, "8")
        frm.GuardarToolStripButton.PerformClick()
        frm.Close()
        Assert.Equal({"100001 8 TORNILLO"}, Filas("SELECT OpeMct_Ins, OpeMct_Uni, OpeMct_Txt FROM OpeMct"))
    End Sub

    ' Los renglones que "Cargar concurso" trae se grababan con OpeMct_Iva NULL.
    <Fact>
    Public Sub Concurso_cargado_en_la_cotizacion_guarda_el_iva_de_sus_renglones()
        Ejecuta("INSERT INTO OpeCon (OpeCon_Cve, OpeCon_Fec, OpeCon_Mon, OpeCon_Tiv) VALUES (@p0, @p1, '0', '1')", strAno & "000001", Today)
        Ejecuta("INSERT INTO OpeMco (OpeMco_Cve, OpeMco_Ins, OpeMco_Can, OpeMco_Uni, OpeMco_Iva, OpeMco_Txt) VALUES (@p0, '100001', 10, 0, 0, 'TORNILLO')", strAno & "000001")
        Dim frm = Cotizacion("1", "10")
        frm.mnuCarConc.PerformClick()
        frm.GuardarToolStripButton.PerformClick()
        frm.Close()
        Assert.Equal({"100001 9 14.4"}, Filas("SELECT OpeMct_Ins, OpeMct_Uni, OpeMct_Iva FROM OpeMct"))
    End Sub

    ' En dólares el precio de cada renglón se grababa en pesos y su iva seguía en dólares.
    <Fact>
    Public Sub Concurso_y_cotizacion_en_dolares_graban_el_iva_de_sus_renglones_en_pesos()
        Mid(modVecCom, 4, 1) = "1" : modTca = 20
        Dim frm As New frmOrd_AltaConcursoIns
        frm.Show()
        Renglon(frm, "100001", "10", "8")
        frm.GuardarToolStripButton.PerformClick()
        frm.Close()
        Dim frmCot = Cotizacion("1", "10")
        frmCot.txtTipIns.Text = "1" : frmCot.txtIns.Text = "00001"
        Captura(frmCot.txtCan, "10")
        Captura(frmCot.txtUni, "8")
        frmCot.GuardarToolStripButton.PerformClick()
        frmCot.Close()
        ' 10 × 8 = 80 dólares, iva 16 % = 12.80; a 20 por dólar: 160 y 256 pesos, como el iva del encabezado.
        Assert.Equal({"160 256 256"}, Filas("SELECT OpeMco_Uni, OpeMco_Iva, OpeCon_Iva FROM OpeMco INNER JOIN OpeCon ON OpeCon_Cve = OpeMco_Cve"))
        Assert.Equal({"160 256 256"}, Filas("SELECT OpeMct_Uni, OpeMct_Iva, OpeCot_Iva FROM OpeMct INNER JOIN OpeCot ON OpeCot_CveCot = OpeMct_Cve"))
    End Sub

    ''' <summary>
    ''' Concurso 000001 del año dado (10 piezas de cada insumo) con sus proveedores invitados y cotizaciones,
    ''' escrito en la base: "00010,8,12" = el proveedor cotiza 8 el 100001 y 12 el 100002 ("" = no cotiza).
    ''' </summary>
    Private Sub Concurso_cotizado(ByVal strAnoConc As String, ParamArray strCots() As String)
        Ejecuta("INSERT INTO OpeCon (OpeCon_Cve, OpeCon_Fec, OpeCon_Tca, OpeCon_Mon, OpeCon_Tiv, OpeCon_CotOpt, OpeCon_CotAct) VALUES (@p0, @p1, 1, '0', '1', 0, 0)", strAnoConc & "000001", Today)
        For Each strIns In {"100001", "100002"}
            Ejecuta("INSERT INTO OpeMco (OpeMco_Cve, OpeMco_Ins, OpeMco_Can, OpeMco_Uni, OpeMco_Iva, OpeMco_Txt) VALUES (@p0, @p1, 10, 0, 0, @p1)", strAnoConc & "000001", strIns)
        Next
        For intP = 0 To strCots.Length - 1
            Dim v = strCots(intP).Split(","c)
            Ejecuta("INSERT INTO OpePco (OpePco_Cve, OpePco_Pos, OpePco_Prv) VALUES (@p0, @p1, @p2)", strAnoConc & "000001", Format(intP + 1, "00"), v(0))
            Ejecuta("INSERT INTO OpeCot (OpeCot_CveCot, OpeCot_Prv, OpeCot_Conc, OpeCot_Cot, OpeCot_FecCot, OpeCot_Mon, OpeCot_Tiv) VALUES (@p0, @p1, '000001', 'C1', @p2, '0', '1')", v(0) & strAnoConc & "000001", v(0), Today)
            For intI = 1 To 2
                If v(intI) <> "" Then Ejecuta("INSERT INTO OpeMct (OpeMct_Cve, OpeMct_Ins, OpeMct_Can, OpeMct_Uni, OpeMct_Iva) VALUES (@p0, @p1, 10, @p2, 0)", v(0) & strAnoConc & "000001", "10000" & intI, CDec(v(intI)))
            Next
        Next
    End Sub

    ''' <summary>Reportes › Comparativo de precios como lo abre el menú (carga el primer concurso).</summary>
    Private Shared Function Comparativo() As frmOrd_ConsultarComparativo
        modStaRep = 1 : ModBan = 0
        Dim frm As New frmOrd_ConsultarComparativo
        frm.Show()
        frm.txtAge.Text = "0001"
        frm.chkImp.Checked = False
        Return frm
    End Function

    ''' <summary>Pulsa Generar y confirma; regresa los avisos que se mostraron.</summary>
    Private Shared Function Generar(ByVal frm As frmOrd_ConsultarComparativo) As String
        Using avi As New Avisos
            frm.GenerarToolStripButton.PerformClick()
            Return avi.Todos()
        End Using
    End Function

    Private Function Ordenes() As String()
        Return Filas("SELECT OpeOco_Num, OpeMoc_Ins FROM OpeOco INNER JOIN OpeMoc ON OpeMoc_Cve = OpeOco_Cve ORDER BY OpeOco_Num, OpeMoc_Ins")
    End Function

    ' Un proveedor sin cotización al final de la lista dejaba el insumo sin proveedor.
    <Fact>
    Public Sub Insumo_que_el_ultimo_proveedor_no_cotiza_va_al_mas_barato()
        Concurso_cotizado(strAno, "00010,8,12", "00020,,11")
        Dim frm = Comparativo()
        Generar(frm)
        frm.Close()
        Assert.Equal({"00010 100001", "00020 100002"}, Ordenes())
    End Sub

    ' Un renglón cotizado sin precio ganaba con un precio de 9999: cuenta como no cotizado.
    <Fact>
    Public Sub Insumo_cotizado_sin_precio_no_va_a_ningun_proveedor()
        Concurso_cotizado(strAno, "00010,8,12", "00020,,11")
        Ejecuta("UPDATE OpeMct SET OpeMct_Uni = NULL WHERE OpeMct_Ins = '100001'")
        Dim frm = Comparativo()
        Generar(frm)
        frm.Close()
        Assert.Equal({"00020 100002"}, Ordenes())
    End Sub

    ' Un segundo "Generar" en la misma pantalla sumaba las órdenes del primero en OpeCon_NumOc.
    <Fact>
    Public Sub Segundo_generar_anota_solo_sus_ordenes()
        Concurso_cotizado(strAno, "00010,8,12", "00020,9,11")
        Dim frm = Comparativo()
        Generar(frm)
        Generar(frm)
        frm.Close()
        Assert.Equal({"2"}, Filas("SELECT OpeCon_NumOc FROM OpeCon"))
    End Sub

    ' Con iva por insumo, la tasa se buscaba con modTabIva y no con la tabla del insumo.
    <Fact>
    Public Sub Orden_generada_lleva_el_iva_de_la_tabla_del_insumo()
        Concurso_cotizado(strAno, "00010,8,12", "00020,9,11")
        Dim frm = Comparativo()
        Generar(frm)
        frm.Close()
        ' 10 × 8 = 80 y 10 × 11 = 110 al 16 %.
        Assert.Equal({"00010 12.8", "00020 17.6"}, Filas("SELECT OpeOco_Num, OpeOco_Iva FROM OpeOco ORDER BY OpeOco_Num"))
    End Sub

    ' El comparativo tomaba también los renglones del concurso del mismo número de otro año.
    <Fact>
    Public Sub Comparativo_solo_toma_el_concurso_del_año()
        Concurso_cotizado(strAno, "00010,8,12")
        Ejecuta("INSERT INTO OpeCon (OpeCon_Cve, OpeCon_Fec, OpeCon_Mon, OpeCon_Tiv) VALUES (@p0, @p1, '0', '1')", CStr(CInt(strAno) - 1) & "000001", Today.AddYears(-1))
        Ejecuta("INSERT INTO OpeMco (OpeMco_Cve, OpeMco_Ins, OpeMco_Can, OpeMco_Uni, OpeMco_Iva) VALUES (@p0, '100001', 99, 0, 0)", CStr(CInt(strAno) - 1) & "000001")
        Dim frm = Comparativo()
        Assert.Equal({"10", "10"}, CType(frm.grdCdx.DataSource, DataView).Cast(Of DataRowView).Select(Function(r) CDec(r("aCan")).ToString("0.##")).ToArray)
        frm.Close()
    End Sub

    ' Cada orden impresa lleva su importe con letra y el correo adjunta su PDF de la carpeta del año.
    <Fact>
    Public Sub Generar_imprime_cada_orden_con_su_importe_y_la_envia_por_correo()
        Concurso_cotizado(strAno, "00010,8,12", "00020,9,11")
        Dim strCorreos As String = If(Environment.GetEnvironmentVariable("SELRARIX_CORREO_DIR"), "/tmp/selrarix-correo")
        mSvrSmtp = "127.0.0.1" : mPtoSmtp = If(Environment.GetEnvironmentVariable("SELRARIX_SMTP_PORT"), "2525") : mSegSmtp = "1"
        mDeEmi = "compras@selrarix.test" : mPswEmi = "clave" : mDeEmiAlt = "" : mCopia = "copia.conc@selrarix.test" : modNombreEmpresa = "EMPRESA DE PRUEBA"
        mPathOrdCom = IO.Path.Combine(IO.Path.GetTempPath(), "concflujo-" & Guid.NewGuid.ToString("N")) & "/"
        Mid(modVecCom, 103, 1) = "1"
        Dim frm = Comparativo()
        frm.chkImp.Checked = True
        Dim lstImporte As New List(Of String)
        Dim tmr As New Timer With {.Interval = 150}
        AddHandler tmr.Tick, Sub()
                                 For Each f In Application.OpenForms.OfType(Of frmOrd_ImpReportes).ToList
                                     lstImporte.Add(modRep & " " & modImptxt)
                                     f.Close()
                                 Next
                             End Sub
        tmr.Start()
        Assert.Single(Generar(frm).Split("|"c))
        tmr.Dispose()
        frm.Close()
        Assert.Equal(2, lstImporte.Count)
        Assert.All(lstImporte, Sub(t) Assert.Matches("^37 \(.+ PESOS \d\d/100 ", t))
        Assert.Equal({"00010 ventas@aceros.test Documento PDF enviado - Ord.", "00020 ventas@fierros.test Documento PDF enviado - Ord."}, Filas("SELECT OpeEnv_Prv, OpeEnv_Ema, OpeEnv_Msg FROM OpeEnv ORDER BY OpeEnv_Prv"))
        Assert.Contains(IO.Directory.GetFiles(IO.Path.Combine(strCorreos, "new")).Select(Function(f) IO.File.ReadAllText(f)), Function(t) t.Contains("ventas@fierros.test") AndAlso t.Contains(".pdf") AndAlso t.Contains("copia.conc@selrarix.test"))
    End Sub

    ''' <summary>Cierra cada frmOrd_ImpReportes que se abra mientras corre accion; regresa "modRep:renglones de modDataView" de cada uno.</summary>
    Private Shared Function Reportes(ByVal accion As Action) As List(Of String)
        Dim lst As New List(Of String)
        Dim tmr As New Timer With {.Interval = 150}
        AddHandler tmr.Tick, Sub()
                                 For Each f In Application.OpenForms.OfType(Of frmOrd_ImpReportes).ToList
                                     lst.Add(modRep & ":" & modDataView.Count)
                                     f.Close()
                                 Next
                             End Sub
        tmr.Start()
        accion()
        tmr.Dispose()
        Return lst
    End Function

    ''' <summary>Concursos 000001 (cotizado) y 000002 (un insumo a 5 × 10).</summary>
    Private Sub Dos_concursos()
        Concurso_cotizado(strAno, "00010,8,12", "00020,9,11")
        Ejecuta("INSERT INTO OpeCon (OpeCon_Cve, OpeCon_Fec, OpeCon_Tca, OpeCon_Iva, OpeCon_Mon, OpeCon_Tiv, OpeCon_CotOpt) VALUES (@p0, @p1, 1, 8, '0', '1', 0)", strAno & "000002", Today)
        Ejecuta("INSERT INTO OpeMco (OpeMco_Cve, OpeMco_Ins, OpeMco_Can, OpeMco_Uni, OpeMco_Iva) VALUES (@p0, '100002', 5, 10, 8)", strAno & "000002")
    End Sub

    ''' <summary>Mantenimiento › Borrar concursos, como lo abre el menú una vez mendado (modRep 10).</summary>
    Private Shared Function Borrar_concursos() As frmOrd_ManBorConc
        modStaRep = 0 : modRep = 10
        Dim frm As New frmOrd_ManBorConc
        frm.Show()
        Return frm
    End Function

    <Fact>
    Public Sub Borrar_concurso_quita_su_encabezado_renglones_y_proveedores()
        Dos_concursos()
        Dim frm = Borrar_concursos()
        frm.txtFactura.Text = "000001"
        Assert.Equal({"10:2"}, Reportes(Sub() frm.ImprimirToolStripButton.PerformClick()))
        Assert.Equal({strAno & "000001"}, modDataView.Cast(Of DataRowView).Select(Function(r) r("aCve").ToString.Trim).Distinct.ToArray)
        Using avi As New Avisos
            frm.BorrarToolStripButton.PerformClick()
            Assert.StartsWith("Aviso!: Desea borrar el concurso:", avi.Todos())
        End Using
        frm.Close()
        Assert.Equal({strAno & "000002"}, Filas("SELECT OpeCon_Cve FROM OpeCon"))
        Assert.Equal({strAno & "000002"}, Filas("SELECT DISTINCT OpeMco_Cve FROM OpeMco"))
        Assert.Empty(Filas("SELECT * FROM OpePco"))
    End Sub

    ' Con el filtro puesto, "Calcular" ponía los subtotales de otros concursos.
    <Fact>
    Public Sub Calcular_con_filtro_da_el_subtotal_del_concurso_que_se_ve()
        Dos_concursos()
        Dim frm = Borrar_concursos()
        frm.txtFactura.Text = "000002"
        frm.CalcularToolStripButton.PerformClick()
        Dim dav = CType(frm.grdDoc.DataSource, DataView)
        Assert.Equal({"000002 50 58"}, dav.Cast(Of DataRowView).Select(Function(r) r("aFol").ToString & " " & CDec(r("aSub")).ToString("0.##") & " " & CDec(r("aTot")).ToString("0.##")).ToArray)
        frm.Close()
    End Sub

    ' Un concurso sin renglones, primero en la lista: su rejilla vacía cerraba el programa al tomar el foco (al
    ' abrir), al dejarlo o al clic, él mostraba los totales del anterior (subtotal y total aun en .NET) y cada concurso sumaba su primer renglón una vez por renglón.
    <Fact>
    Public Sub Borrar_concursos_con_un_concurso_sin_renglones_da_los_totales_de_cada_uno()
        For Each strFol In {"000001", "000002"}
            Ejecuta("INSERT INTO OpeCon (OpeCon_Cve, OpeCon_Fec, OpeCon_Tca, OpeCon_Iva, OpeCon_Mon, OpeCon_Tiv, OpeCon_CotOpt) VALUES (@p0, @p1, 1, 0, '0', '1', 0)", strAno & strFol, Today)
        Next
        Ejecuta("INSERT INTO OpeMco (OpeMco_Cve, OpeMco_Ins, OpeMco_Can, OpeMco_Uni, OpeMco_Iva) VALUES (@p0, '100001', 10, 3, 0)", strAno & "000002")
        Ejecuta("INSERT INTO OpeMco (OpeMco_Cve, OpeMco_Ins, OpeMco_Can, OpeMco_Uni, OpeMco_Iva) VALUES (@p0, '100002', 5, 20, 0)", strAno & "000002")
        Dim frm = Borrar_concursos()
        frm.grdCdx.Focus() : Evento(frm.grdCdx, "OnClick")
        frm.grdDoc.Focus() : frm.grdDoc.CurrentRowIndex = 1 : Evento(frm.grdDoc, "OnClick")
        ' 10 × 3 + 5 × 20 = 130.00
        Assert.Equal("2 130.00", frm.lblReg.Text & " " & frm.lblSub.Text)
        frm.grdDoc.CurrentRowIndex = 0 : Evento(frm.grdDoc, "OnClick")
        Assert.Equal("0 0.00", frm.lblReg.Text & " " & frm.lblSub.Text)
        frm.grdCdx.Focus() : Evento(frm.grdCdx, "OnClick") : frm.txtFactura.Focus()
        frm.Close()
    End Sub

    ' El menú abría Borrar concursos sin modRep, e Imprimir repetía el reporte anterior.
    <Fact>
    Public Sub Borrar_concursos_desde_el_menu_imprime_el_concurso()
        Dos_concursos()
        modRep = 37 : modStaRep = 0 ' lo que deja la última orden de compra impresa
        Dim avi As New Avisos ' cierra lo que el reporte equivocado llegue a mostrar
        Dim frmMenu As New frmOrd_MenuPrincipal
        Dim lst = Reportes(Sub() EnDialogo(Of frmOrd_ManBorConc)(frmMenu.BorrarConcursosToolStripMenuItem, Sub(f)
                                                                                                            f.txtFactura.Text = "000002"
                                                                                                            f.ImprimirToolStripButton.PerformClick()
                                                                                                            f.Close()
                                                                                                        End Sub))
        avi.Dispose()
        Assert.Equal({"10:1"}, lst)
        Assert.Equal("100002", modDataView(0)("aIns").ToString.Trim)
    End Sub

    ' La bitácora anotaba el folio de la última consulta (modClave), no el impreso.
    <Fact>
    Public Sub Bitacoras_de_impresion_anotan_el_concurso_mostrado()
        Dos_concursos()
        modClave = "ANTERIOR99"
        Dim frm = Borrar_concursos()
        frm.txtFactura.Text = "000002"
        Reportes(Sub() frm.ImprimirToolStripButton.PerformClick())
        frm.Close()
        Assert.StartsWith("Reporte: Concurso   000002,", UltimaBitacora("Reporte: Concurso   "))
        modStaRep = 1 : ModBan = 0
        Dim frmPrv As New frmOrd_ConsultarConcPrv
        frmPrv.Show()
        frmPrv.txtFactura.Text = "000002"
        Reportes(Sub() frmPrv.ImprimirToolStripButton.PerformClick())
        frmPrv.Close()
        Assert.StartsWith("Reporte: Proveedores en concurso   000002,", UltimaBitacora("Reporte: Proveedores en concurso "))
    End Sub

    <Fact>
    Public Sub Proveedores_en_concursos_imprime_los_del_concurso_y_los_de_todos()
        Dos_concursos()
        modStaRep = 1 : ModBan = 0
        Dim frm As New frmOrd_ConsultarConcPrv
        frm.Show()
        frm.txtFactura.Text = "000001"
        Dim lst = Reportes(Sub()
                               frm.ImprimirToolStripButton.PerformClick()
                               frm.ImprimirTodosToolStripButton.PerformClick()
                           End Sub)
        frm.Close()
        Assert.Equal({"12:2", "13:2"}, lst)
        Assert.Equal({"00010", "00020"}, modDataView.Cast(Of DataRowView).Select(Function(r) r("aPrv").ToString.Trim).ToArray)
    End Sub

    ' Un corchete o un comodín tecleados en el folio se buscan como letras (consulta y borrado de concursos).
    <Fact>
    Public Sub Proveedores_en_concursos_filtra_con_corchete_o_comodin()
        Dos_concursos()
        Dim frm As New frmOrd_ConsultarConcPrv
        frm.Show()
        Dim frmB = Borrar_concursos()
        For Each strTexto In {"0[", "0*1", "0%"}
            frm.txtFactura.Text = strTexto : frmB.txtFactura.Text = strTexto
            Assert.Equal(0, CType(frm.grdDoc.DataSource, DataView).Count + CType(frmB.grdDoc.DataSource, DataView).Count)
        Next
        frm.Close() : frmB.Close()
    End Sub

    ' Un concurso sin proveedores aún, primero en la lista: su rejilla vacía cerraba el programa al tomar el foco
    ' (al abrir), al dejarlo o al clic. Un filtro de folio que vacía la lista: un clic en ella cerraba el programa;
    ' quitado, la lista no mostraba nada.
    <Fact>
    Public Sub Proveedores_en_concursos_sin_proveedores_y_tras_un_filtro_sin_concursos_sigue_el_clic()
        Dos_concursos()
        Ejecuta("UPDATE OpePco SET OpePco_Cve = @p0", strAno & "000002")
        Dim frm As New frmOrd_ConsultarConcPrv
        frm.Show()
        frm.grdCdx.Focus() : Evento(frm.grdCdx, "OnClick")
        Assert.Equal("000001", frm.txtFac.Text)
        frm.grdDoc.Focus() : frm.grdDoc.CurrentRowIndex = 1 : Evento(frm.grdDoc, "OnClick")
        Assert.Equal("000002 2", frm.txtFac.Text & " " & CType(frm.grdCdx.DataSource, DataView).Count)
        frm.txtFactura.Focus() : frm.txtFactura.Text = "9"
        frm.grdDoc.Focus() : Evento(frm.grdDoc, "OnClick") : Evento(frm.grdDoc, "OnDoubleClick")
        frm.txtFactura.Focus() : frm.txtFactura.Text = ""
        frm.grdDoc.Focus() : frm.grdDoc.CurrentRowIndex = 1 : Evento(frm.grdDoc, "OnClick")
        Assert.Equal("000002", frm.txtFac.Text)
        frm.Close()
    End Sub

    <Fact>
    Public Sub Comparativo_imprime_la_tabla_y_la_grafica_del_insumo_elegido()
        Concurso_cotizado(strAno, "00010,8,12", "00020,9,11")
        Dim frm = Comparativo()
        Clic(frm.grdCdx, 1)
        Assert.Equal({"16:2", "17:1"}, Reportes(Sub()
                                                   frm.ImprimirToolStripButton.PerformClick()
                                                   frm.FraficaToolStripButton.PerformClick()
                                               End Sub))
        Assert.StartsWith("100002", modTit)
        Assert.Equal(2, CType(frm.grdCdx.DataSource, DataView).Count)
        frm.Close()
    End Sub
    ' Sin concursos, la Gráfica cerraba el programa; tras Generar o al elegir otro concurso, la rejilla de
    ' proveedores no mostraba sus renglones y tomar el foco la cerraba (Mono).
    <Fact>
    Public Sub Comparativo_muestra_los_proveedores_tras_generar_y_de_otro_concurso()
        Dim frm = Comparativo()
        frm.FraficaToolStripButton.PerformClick()
        Concurso_cotizado(strAno, "00010,8,12", "00020,9,11")
        Ejecuta("INSERT INTO OpeCon (OpeCon_Cve, OpeCon_Fec, OpeCon_Tca, OpeCon_Mon, OpeCon_Tiv, OpeCon_CotOpt) VALUES (@p0, @p1, 1, '0', '1', 0)", strAno & "000002", Today)
        Ejecuta("INSERT INTO OpePco (OpePco_Cve, OpePco_Pos, OpePco_Prv) VALUES (@p0, '01', '00020')", strAno & "000002")
        Captura(frm.txtConc, "1")
        Generar(frm)
        For Each intPrv In {2, 1}
            Assert.Equal(intPrv, frm.grdPrv.BindingContext(frm.grdPrv.DataSource, frm.grdPrv.DataMember).Count)
            Assert.True(frm.grdPrv.GetCellBounds(intPrv - 1, 0).Height > 0)
            frm.grdPrv.Focus() : Application.DoEvents()
            Assert.True(frm.grdPrv.Focused)
            Captura(frm.txtConc, "2")
        Next
        frm.Close()
    End Sub
    ' Copiar una orden sobre el renglón elegido dejaba el texto viejo (escribía aDes, se graba aTxt).
    <Fact>
    Public Sub Orden_copiada_sobre_un_renglon_elegido_graba_su_texto()
        Ejecuta("INSERT INTO OpeOco (OpeOco_Cve, OpeOco_Num, OpeOco_Fec, OpeOco_Tca, OpeOco_Mon, OpeOco_Tiv, OpeOco_Sta, OpeOco_Sfa) VALUES (@p0, '00010', @p1, 1, '0', '1', '0', '0')", strAno & "000001", Today)
        Ejecuta("INSERT INTO OpeMoc (OpeMoc_Cve, OpeMoc_Ins, OpeMoc_Can, OpeMoc_Uni, OpeMoc_Sur, OpeMoc_Iva, OpeMoc_Txt) VALUES (@p0, '100002', 5, 3, 0, 0, 'TUERCA ESPECIAL')", strAno & "000001")
        Dim frm As New frmOrd_AltaConcursoIns
        frm.Show()
        Renglon(frm, "100001", "10", "10")
        Clic(frm.grdCdx, 0)
        EnDialogo(Of frmOrd_ConsultarOrdCom)(frm.MenuItem4, Sub(f) f.InsertarToolStripButton.PerformClick())
        frm.GuardarToolStripButton.PerformClick()
        frm.Close()
        Assert.Equal({"100002 5 TUERCA ESPECIAL"}, Filas("SELECT OpeMco_Ins, OpeMco_Can, OpeMco_Txt FROM OpeMco"))
    End Sub

    ' Con dos renglones o más, el total contaba el primero una vez por renglón (y Mono
    ' dejaba de seguir la rejilla al entrar el primer renglón, también al consultar el concurso); borrado el
    ' último renglón, Mono lanzaba IndexOutOfRange al volver la rejilla al renglón 0 y luego ya no la seguía.
    <Fact>
    Public Sub Concurso_de_tres_renglones_borra_el_ultimo_suma_los_otros_y_al_consultarlo_se_elige_el_segundo()
        Dim frm As New frmOrd_AltaConcursoIns
        frm.Show()
        Renglon(frm, "100001", "100", "2.50")
        Renglon(frm, "100002", "10", "350")
        Renglon(frm, "100001", "2", "5")
        Clic(frm.grdCdx, 2)
        frm.btnBorrar.PerformClick()
        ' 100 × 2.50 + 10 × 350 = 3,750.00; IVA 16 % = 600.00.
        Assert.Equal("2 3,750.00 600.00", frm.lblReg.Text & " " & frm.lblSub.Text & " " & frm.txtIva.Text)
        Clic(frm.grdCdx, 1)
        Assert.Equal("100002 350.0000", frm.txtTipIns.Text & frm.txtIns.Text & " " & frm.txtUni.Text)
        frm.GuardarToolStripButton.PerformClick()
        Assert.Equal({"600"}, Filas("SELECT OpeCon_Iva FROM OpeCon"))
        Elige_Concurso(frm, "000001")
        Assert.Equal("3,750.00", frm.lblSub.Text)
        Clic(frm.grdCdx, 1)
        Assert.Equal("100002 350.0000", frm.txtTipIns.Text & frm.txtIns.Text & " " & frm.txtUni.Text)
        frm.Close()
    End Sub

    ' Una orden de dos renglones copiada al concurso sumaba el primero dos veces.
    <Fact>
    Public Sub Orden_de_dos_renglones_copiada_al_concurso_suma_ambos()
        Ejecuta("INSERT INTO OpeOco (OpeOco_Cve, OpeOco_Num, OpeOco_Fec, OpeOco_Tca, OpeOco_Mon, OpeOco_Tiv, OpeOco_Sta, OpeOco_Sfa) VALUES (@p0, '00010', @p1, 1, '0', '1', '0', '0')", strAno & "000001", Today)
        For Each strIns In {"100001", "100002"}
            Ejecuta("INSERT INTO OpeMoc (OpeMoc_Cve, OpeMoc_Ins, OpeMoc_Can, OpeMoc_Uni, OpeMoc_Sur, OpeMoc_Iva, OpeMoc_Txt) VALUES (@p0, @p1, 10, 3, 0, 0, @p1)", strAno & "000001", strIns)
        Next
        Dim frm As New frmOrd_AltaConcursoIns
        frm.Show()
        EnDialogo(Of frmOrd_ConsultarOrdCom)(frm.MenuItem4, Sub(f) f.InsertarToolStripButton.PerformClick())
        ' A precio de lista: 10 × 9 + 10 × 11 = 200.00; IVA 16 % = 32.00.
        Assert.Equal("200.00 32.00", frm.lblSub.Text & " " & frm.txtIva.Text)
        frm.Close()
    End Sub

    ' La cotización tecleada de dos renglones sumaba y grababa el iva del primero dos veces; borrado el último
    ' renglón, Mono lanzaba IndexOutOfRange y luego ya no seguía la rejilla.
    <Fact>
    Public Sub Cotizacion_de_tres_renglones_borra_el_ultimo_suma_y_graba_el_iva_de_los_otros()
        Ejecuta("INSERT INTO OpeCon (OpeCon_Cve, OpeCon_Fec, OpeCon_Mon, OpeCon_Tiv) VALUES (@p0, @p1, '0', '1')", strAno & "000001", Today)
        Dim frm = Cotizacion("1", "10")
        For Each strRen In {"00001,10,8", "00002,10,12", "00001,2,5"}
            Dim v = strRen.Split(","c)
            frm.txtTipIns.Text = "1" : frm.txtIns.Text = v(0)
            Captura(frm.txtCan, v(1))
            Captura(frm.txtUni, v(2))
        Next
        Clic(frm.grdCdx, 2)
        frm.btnBorrar.PerformClick()
        ' 10 × 8 + 10 × 12 = 200.00; IVA 16 % = 32.00.
        Assert.Equal("2 200.00 32.00", frm.lblReg.Text & " " & frm.lblSub.Text & " " & frm.txtIva.Text)
        Clic(frm.grdCdx, 1)
        Assert.Equal("100002 12.0000", frm.txtTipIns.Text & frm.txtIns.Text & " " & frm.txtUni.Text)
        frm.GuardarToolStripButton.PerformClick()
        frm.Close()
        Assert.Equal({"32"}, Filas("SELECT OpeCot_Iva FROM OpeCot"))
    End Sub

    ' Tras "Cargar concurso" el total cuenta cada renglón, el clic elige el renglón pulsado y, cambiado, se
    ' graba con su texto (aTxt).
    <Fact>
    Public Sub Cotizacion_cargada_del_concurso_elige_y_graba_el_segundo_renglon()
        Ejecuta("INSERT INTO OpeCon (OpeCon_Cve, OpeCon_Fec, OpeCon_Mon, OpeCon_Tiv) VALUES (@p0, @p1, '0', '1')", strAno & "000001", Today)
        For Each strIns In {"100001", "100002"}
            Ejecuta("INSERT INTO OpeMco (OpeMco_Cve, OpeMco_Ins, OpeMco_Can, OpeMco_Uni, OpeMco_Iva, OpeMco_Txt) VALUES (@p0, @p1, 10, 0, 0, @p2)", strAno & "000001", strIns, "ESPECIAL " & strIns)
        Next
        Dim frm = Cotizacion("1", "10")
        frm.mnuCarConc.PerformClick()
        Assert.Equal("200.00", frm.lblSub.Text)
        Clic(frm.grdCdx, 1)
        Assert.Equal("100002 11.0000", frm.txtTipIns.Text & frm.txtIns.Text & " " & frm.txtUni.Text)
        frm.txtUni.Text = "8" : frm.btnGrabar.PerformClick()
        frm.GuardarToolStripButton.PerformClick()
        frm.Close()
        Assert.Equal({"100002 8 ESPECIAL 100002"}, Filas("SELECT OpeMct_Ins, OpeMct_Uni, OpeMct_Txt FROM OpeMct WHERE OpeMct_Ins = '100002'"))
    End Sub

    ' La cotización grabada, abierta de nuevo, mostraba la rejilla vacía y el primer clic cerraba el programa.
    <Fact>
    Public Sub Cotizacion_grabada_abierta_de_nuevo_elige_su_segundo_renglon()
        Concurso_cotizado(strAno, "00010,8,12")
        Dim frm = Cotizacion("1", "10")
        Assert.Equal("200.00", frm.lblSub.Text)
        Clic(frm.grdCdx, 1)
        Assert.Equal("100002 12.0000", frm.txtTipIns.Text & frm.txtIns.Text & " " & frm.txtUni.Text)
        frm.Close()
    End Sub

    ' En Mono, el renglón que el clic marca (Select) seguía marcado al ligar la rejilla a otra lista, y el siguiente
    ' clic (OnMouseDown) en una más corta lanzaba IndexOutOfRange: en Insumos, el renglón 3, Guardar y el renglón 1
    ' del siguiente concurso, de dos; en Borrar concursos, el renglón 3 de un concurso y el 1 del otro, de dos, y un
    ' clic en la lista tras borrar el último concurso.
    <Fact>
    Public Sub Insumos_y_borrar_concursos_siguen_el_clic_en_una_lista_mas_corta_que_la_anterior()
        Dim frm As New frmOrd_AltaConcursoIns
        frm.Show()
        Renglon(frm, "100001", "100", "2.50") : Renglon(frm, "100002", "10", "350") : Renglon(frm, "100001", "2", "5")
        ClicRenglon(frm.grdCdx, 2)
        frm.GuardarToolStripButton.PerformClick()
        Renglon(frm, "100002", "1", "3") : Renglon(frm, "100001", "4", "5")
        ClicRenglon(frm.grdCdx, 0)
        Assert.Equal("100002 3.0000", frm.txtTipIns.Text & frm.txtIns.Text & " " & frm.txtUni.Text)
        frm.GuardarToolStripButton.PerformClick()
        frm.Close()
        Dim frmB = Borrar_concursos()
        ClicRenglon(frmB.grdDoc, 0) : ClicRenglon(frmB.grdCdx, 2)
        ClicRenglon(frmB.grdDoc, 1) : ClicRenglon(frmB.grdCdx, 0)
        Assert.Equal("000002 2", frmB.txtFac.Text & " " & frmB.lblReg.Text)
        Using avi As New Avisos
            frmB.BorrarToolStripButton.PerformClick()
        End Using
        ClicRenglon(frmB.grdDoc, 0, 1)
        Assert.Equal("000001 3", frmB.txtFac.Text & " " & frmB.lblReg.Text)
        frmB.Close()
    End Sub

    ' Lo mismo en la cotización, al pasar a otro proveedor (Esc en la cotización), y en Proveedores en concurso, al
    ' pasar a otro concurso; el clic, en otra columna del renglón 1 (en la celda actual Mono no quita lo marcado).
    <Fact>
    Public Sub Cotizacion_y_proveedores_en_concurso_siguen_el_clic_en_una_lista_mas_corta_que_la_anterior()
        Concurso_cotizado(strAno, "00010,8,12", "00020,9,")
        Ejecuta("INSERT INTO OpeCon (OpeCon_Cve, OpeCon_Fec, OpeCon_Mon, OpeCon_Tiv) VALUES (@p0, @p1, '0', '1')", strAno & "000002", Today)
        Ejecuta("INSERT INTO OpePco (OpePco_Cve, OpePco_Pos, OpePco_Prv) VALUES (@p0, '01', '00010')", strAno & "000002")
        Dim frm = Cotizacion("1", "10")
        ClicRenglon(frm.grdCdx, 1)
        Evento(frm.txtCot, "OnKeyUp", New KeyEventArgs(Keys.Escape))
        Captura(frm.txtPrv, "20")
        ClicRenglon(frm.grdCdx, 0, 1)
        Assert.Equal("100001 9.0000", frm.txtTipIns.Text & frm.txtIns.Text & " " & frm.txtUni.Text)
        frm.Close()
        Dim frmP As New frmOrd_ConsultarConcPrv
        frmP.Show()
        ClicRenglon(frmP.grdDoc, 0) : ClicRenglon(frmP.grdCdx, 1)
        ClicRenglon(frmP.grdDoc, 1) : ClicRenglon(frmP.grdCdx, 0, 1)
        Assert.Equal("000002 1", frmP.txtFac.Text & " " & CType(frmP.grdCdx.DataSource, DataView).Count)
        frmP.Close()
    End Sub
End Class
