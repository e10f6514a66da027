Imports System.Data.SqlClient
Imports SelraRix

''' <summary>
''' Pantallas de alta de catálogos: cada una se abre como la abre el menú, se captura por sus
''' controles, se guarda con su botón y se lee de vuelta como la leen las demás pantallas (SELECT *
''' por ordinal, o la vista que usan).
''' </summary>
Public Class AltasTests
    Public Sub New()
        Entorno.Preparar("000006")
    End Sub

    ''' <summary>
    ''' Salir del campo como el usuario: se entra al campo y se pasa al siguiente control, lo que
    ''' dispara su LostFocus; si la ventana no tiene el foco se dispara directamente.
    ''' </summary>
    Private Sub Salir(ByVal ctl As Control)
        ctl.Focus()
        ctl.FindForm().SelectNextControl(ctl, True, True, True, True)
        If ctl.Focused Then Evento(ctl, "OnLostFocus")
    End Sub

    ''' <summary>SELECT * por clave, como los lectores del programa; Nothing si no hay renglón.</summary>
    Private Function Renglon(ByVal strSql As String, ByVal strClave As String, Optional ByVal strCnn As String = Nothing) As Object()
        Using cnn As New SqlConnection(If(strCnn, modstrcnnBDOpe))
            cnn.Open()
            Dim cmd As New SqlCommand(strSql, cnn)
            cmd.Parameters.AddWithValue("@Cve", strClave)
            Using dar As SqlDataReader = cmd.ExecuteReader()
                If Not dar.Read() Then Return Nothing
                Dim v(dar.FieldCount - 1) As Object
                dar.GetValues(v)
                Return v
            End Using
        End Using
    End Function

    ''' <summary>Corre la acción; un timer elige strClave en la consulta que abra (modal) y la inserta.</summary>
    Private Sub Elegir(Of T As Form)(ByVal strCol As String, ByVal strClave As String, ByVal accion As Action)
        Dim tmr As New Timer With {.Interval = 100}
        AddHandler tmr.Tick, Sub()
                                 Dim frmC As Form = Application.OpenForms.OfType(Of T)().FirstOrDefault()
                                 If frmC Is Nothing Then Exit Sub
                                 tmr.Stop()
                                 Dim grd As DataGrid = frmC.Controls.Find("grdCat", True)(0)
                                 Dim dav As DataView = grd.DataSource
                                 For intI As Integer = 0 To dav.Count - 1
                                     If dav(intI)(strCol).ToString.Trim = strClave Then grd.CurrentRowIndex = intI
                                 Next
                                 CType(CType(frmC.Controls.Find("ToolStrip1", True)(0), ToolStrip).Items("InsertarToolStripButton"), ToolStripButton).PerformClick()
                             End Sub
        tmr.Start()
        accion()
        tmr.Dispose()
    End Sub

    Private Sub Tabla_Iva(ByVal strClave As String, ByVal strPor As String)
        Dim frm As New frmOrd_AltaIva : frm.Show()
        frm.txtTabIva.Text = strClave : Salir(frm.txtTabIva)
        frm.txtDes.Text = "Tabla " & strClave : frm.txtPor.Text = strPor
        frm.GuardarToolStripButton.PerformClick() : frm.Close()
    End Sub

    <Fact>
    Public Sub Almacen_alta_y_modificacion()
        Dim frm As New frmOrd_AltaAlm : frm.Show()
        frm.txtAlm.Text = "41" : Salir(frm.txtAlm)
        Assert.Equal("041", frm.txtAlm.Text)
        frm.txtDes.Text = "Almacén norte" : frm.txtCta.Text = "1150-001" : frm.txtNomCta.Text = "Inventario norte"
        frm.GuardarToolStripButton.PerformClick()
        Dim v = Renglon("SELECT * FROM OpeAlm WHERE OpeAlm_Clave = @Cve", "041")
        Assert.Equal("Almacén norte", CStr(v(1)).Trim)
        Assert.Equal("1150-001", CStr(v(2)).Trim)
        Assert.Equal("Inventario norte", CStr(v(3)).Trim)

        ' La clave existente se carga al salir del campo y Guardar la modifica.
        frm.txtAlm.Text = "041" : Salir(frm.txtAlm)
        Assert.True(frm.lblModif.Visible)
        Assert.Equal("Almacén norte", frm.txtDes.Text)
        frm.txtDes.Text = "Almacén norte 2"
        frm.GuardarToolStripButton.PerformClick()
        Assert.Equal("Almacén norte 2", CStr(Renglon("SELECT * FROM OpeAlm WHERE OpeAlm_Clave = @Cve", "041")(1)).Trim)
        Assert.Equal("", frm.txtAlm.Text)
        frm.Close()
        ' Cada grabación deja su entrada en la bitácora de seguridad.
        Dim b = Renglon("SELECT * FROM SegBitacora WHERE SegBitacora_Act = @Cve", "Modificación: Almacén 041 Almacén norte 2", modstrCnnBDSEG)
        Assert.NotNull(b)
        Assert.Equal("M", CStr(b(5)))
    End Sub

    <Fact>
    Public Sub Agente_grupo_y_seleccion_alta_y_modificacion()
        Dim frmA As New frmOrd_AltaAgente : frmA.Show()
        frmA.txtAge.Text = "7" : Salir(frmA.txtAge)
        frmA.txtNom.Text = "Juan Pérez" : frmA.GuardarToolStripButton.PerformClick()
        Assert.Equal("Juan Pérez", CStr(Renglon("SELECT * FROM OpeAge WHERE OpeAge_Cve = @Cve", "0007")(1)).Trim)
        frmA.txtAge.Text = "0007" : Salir(frmA.txtAge)
        frmA.txtNom.Text = "Juan Pérez López" : frmA.GuardarToolStripButton.PerformClick()
        Assert.Equal("Juan Pérez López", CStr(Renglon("SELECT * FROM OpeAge WHERE OpeAge_Cve = @Cve", "0007")(1)).Trim)
        frmA.Close()

        Dim frmG As New frmOrd_AltaGrupos : frmG.Show()
        frmG.txtGpo.Text = "12" : Salir(frmG.txtGpo)
        frmG.txtDes.Text = "Abarrotes" : frmG.GuardarToolStripButton.PerformClick()
        Assert.Equal("Abarrotes", CStr(Renglon("SELECT * FROM OpeGpo WHERE OpeGpo_Clave = @Cve", "012")(1)).Trim)
        frmG.txtGpo.Text = "012" : Salir(frmG.txtGpo)
        frmG.txtDes.Text = "Abarrotes secos" : frmG.GuardarToolStripButton.PerformClick()
        Assert.Equal("Abarrotes secos", CStr(Renglon("SELECT * FROM OpeGpo WHERE OpeGpo_Clave = @Cve", "012")(1)).Trim)
        frmG.Close()

        Dim frmS As New frmOrd_AltaSel2 : frmS.Show()
        frmS.txtSel.Text = "3" : Salir(frmS.txtSel)
        frmS.txtDes.Text = "Lácteos" : frmS.GuardarToolStripButton.PerformClick()
        Assert.Equal("Lácteos", CStr(Renglon("SELECT * FROM OpeSel WHERE OpeSel_Clave = @Cve", "003")(1)).Trim)
        frmS.txtSel.Text = "003" : Salir(frmS.txtSel)
        frmS.txtDes.Text = "Lácteos frescos" : frmS.GuardarToolStripButton.PerformClick()
        Assert.Equal("Lácteos frescos", CStr(Renglon("SELECT * FROM OpeSel WHERE OpeSel_Clave = @Cve", "003")(1)).Trim)
        frmS.Close()
    End Sub

    <Fact>
    Public Sub Ciudad_e_iva_alta_y_modificacion()
        Dim frmC As New frmOrd_AltaCiudades : frmC.Show()
        frmC.txtCiu.Text = "15" : Salir(frmC.txtCiu)
        frmC.txtNom.Text = "Hermosillo" : frmC.txtEdo.Text = "Sonora" : frmC.GuardarToolStripButton.PerformClick()
        Dim v = Renglon("SELECT * FROM OpeCiu WHERE OpeCiu_Cve = @Cve", "0015")
        Assert.Equal("Hermosillo", CStr(v(1)).Trim) : Assert.Equal("Sonora", CStr(v(2)).Trim)
        frmC.txtCiu.Text = "0015" : Salir(frmC.txtCiu)
        Assert.Equal("Sonora", frmC.txtEdo.Text)
        frmC.txtEdo.Text = "Son." : frmC.GuardarToolStripButton.PerformClick()
        Assert.Equal("Son.", CStr(Renglon("SELECT * FROM OpeCiu WHERE OpeCiu_Cve = @Cve", "0015")(2)).Trim)
        frmC.Close()

        ' Las pantallas de captura leen el porcentaje como ordinal 1 (GetDecimal).
        Tabla_Iva("2", "8")
        Assert.Equal(8D, CDec(Renglon("SELECT * FROM OpeIva WHERE OpeIva_Clave = @Cve", "2")(1)))
        Tabla_Iva("2", "16")
        Assert.Equal(16D, CDec(Renglon("SELECT * FROM OpeIva WHERE OpeIva_Clave = @Cve", "2")(1)))
    End Sub

    <Fact>
    Public Sub Proveedor_alta_y_modificacion_con_marca_de_bloqueo()
        Dim frmC As New frmOrd_AltaCiudades : frmC.Show()
        frmC.txtCiu.Text = "0021" : Salir(frmC.txtCiu)
        frmC.txtNom.Text = "Guaymas" : frmC.GuardarToolStripButton.PerformClick() : frmC.Close()

        Dim frm As New frmOrd_AltaProv : frm.Show()
        frm.txtPrv.Text = "305" : Salir(frm.txtPrv)
        frm.txtNom.Text = "Distribuidora del Mar" : frm.txtRfc.Text = "DMA010101AB1" : frm.txtDom.Text = "Calle 1"
        frm.txtCiu.Text = "21" : Salir(frm.txtCiu)
        frm.txtTel.Text = "6221234567" : frm.txtEma.Text = "ventas@mar.test" : frm.txtEma2.Text = "pagos@mar.test"
        frm.txtCta.Text = "2100-305" : frm.txtNomCta.Text = "Distribuidora del Mar"
        frm.GuardarToolStripButton.PerformClick()
        ' Ordinales que lee la orden de compra (Leer_Prv): 1 Rfc, 2 Nom, 3 Dom, 5 Ciu, 7 Tel, 9 Ema, 16-17 cuenta, 28 Ema2.
        Dim v = Renglon("SELECT * FROM OpePrv WHERE OpePrv_Cve = @Cve", "00305")
        Assert.Equal("DMA010101AB1", CStr(v(1)).Trim) : Assert.Equal("Distribuidora del Mar", CStr(v(2)).Trim)
        Assert.Equal("Calle 1", CStr(v(3)).Trim) : Assert.Equal("0021", CStr(v(5)).Trim)
        Assert.Equal("6221234567", CStr(v(7)).Trim) : Assert.Equal("ventas@mar.test", CStr(v(9)).Trim)
        Assert.Equal("2100-305", CStr(v(16)).Trim) : Assert.Equal("pagos@mar.test", CStr(v(28)).Trim)

        ' Bloquear: el nombre lleva "*" al principio y así se guarda; se conserva al cambiar otro campo.
        frm.txtPrv.Text = "00305" : Salir(frm.txtPrv)
        frm.txtNom.Text = "*" & frm.txtNom.Text : frm.GuardarToolStripButton.PerformClick()
        frm.txtPrv.Text = "00305" : Salir(frm.txtPrv)
        Assert.Equal("*Distribuidora del Mar", frm.txtNom.Text)
        frm.txtTel.Text = "6227654321" : frm.GuardarToolStripButton.PerformClick()
        v = Renglon("SELECT * FROM OpePrv WHERE OpePrv_Cve = @Cve", "00305")
        Assert.Equal("*", Mid(CStr(v(2)).Trim, 1, 1))
        Assert.Equal("6227654321", CStr(v(7)).Trim)
        frm.Close()
    End Sub

    <Fact>
    Public Sub Insumo_alta_y_modificacion_con_txtCms1()
        Tabla_Iva("1", "16")
        Dim frm As New frmOrd_AltaInsMp : frm.Show()
        frm.txtTipIns.Text = "1" : frm.txtIns.Text = "42" : Salir(frm.txtIns)
        Assert.Equal("00042", frm.txtIns.Text)
        frm.txtDes.Text = "Harina de trigo" : frm.txtUco.Text = "KG"
        frm.txtCms1.Text = "18.5" : Salir(frm.txtCms1)
        Assert.Equal("18.5000", frm.txtCms1.Text)
        frm.txtTabIva.Text = "1" : frm.txtGpo.Text = "12" : Salir(frm.txtGpo)
        frm.txtUem.Text = "BULTO" : frm.txtEmp.Text = "25"
        frm.GuardarToolStripButton.PerformClick()
        ' Ordinales que leen las capturas: 1 Des, 2 Uco, 4 costo, 14 tabla de iva, 37 Emp, 38 Uem; clave = tipo + 5 dígitos.
        Dim v = Renglon("SELECT * FROM OpeIns WHERE OpeIns_Cve = @Cve", "100042")
        Assert.Equal("Harina de trigo", CStr(v(1)).Trim) : Assert.Equal("KG", CStr(v(2)).Trim)
        Assert.Equal(18.5D, CDec(v(4))) : Assert.Equal("1", CStr(v(14)).Trim)
        Assert.Equal(25D, CDec(v(37))) : Assert.Equal("BULTO", CStr(v(38)).Trim)
        Assert.Equal("012", CStr(Renglon("SELECT OpeIns_Gpo, OpeIns_Tip FROM OpeIns WHERE OpeIns_Cve = @Cve", "100042")(0)).Trim)

        frm.txtTipIns.Text = "1" : frm.txtIns.Text = "00042" : Salir(frm.txtIns)
        Assert.True(frm.lblModif.Visible)
        Assert.Equal("18.5000", frm.txtCms1.Text)
        frm.txtDes.Text = "*Harina de trigo" : frm.txtCms1.Text = "19" : frm.GuardarToolStripButton.PerformClick()
        v = Renglon("SELECT * FROM OpeIns WHERE OpeIns_Cve = @Cve", "100042")
        Assert.Equal("*Harina de trigo", CStr(v(1)).Trim) : Assert.Equal(19D, CDec(v(4)))
        frm.Close()
    End Sub

    <Fact>
    Public Sub Agrupacion_alta_y_modificacion_vista_por_vwStk()
        Tabla_Iva("1", "16")
        Dim frmG As New frmOrd_AltaGrupos : frmG.Show()
        frmG.txtGpo.Text = "020" : Salir(frmG.txtGpo)
        frmG.txtDes.Text = "Panadería" : frmG.GuardarToolStripButton.PerformClick() : frmG.Close()
        Dim frmI As New frmOrd_AltaInsMp : frmI.Show()
        frmI.txtTipIns.Text = "0" : frmI.txtIns.Text = "00077" : Salir(frmI.txtIns)
        frmI.txtDes.Text = "Levadura" : frmI.txtTabIva.Text = "1" : frmI.GuardarToolStripButton.PerformClick() : frmI.Close()

        Dim frm As New frmOrd_AltaAgrupaciones : frm.Show()
        frm.txtGpo.Text = "20" : Salir(frm.txtGpo)
        Assert.Equal("Panadería", frm.lblGpo.Text)
        frm.txtTipIns.Text = "0" : frm.txtIns.Text = "77" : Salir(frm.txtIns)
        Assert.Equal("Levadura", frm.lblIns.Text)
        frm.txtMax.Text = "12" : frm.GuardarToolStripButton.PerformClick()
        ' Las capturas cargan el grupo de vwStk por aGpo y leen aIns y aCan.
        Dim v = Renglon("SELECT aIns, aCan FROM vwStk WHERE aGpo = @Cve", "020")
        Assert.Equal("000077", CStr(v(0)).Trim) : Assert.Equal(12D, CDec(v(1)))

        frm.txtTipIns.Text = "0" : frm.txtIns.Text = "00077" : Salir(frm.txtIns)
        Assert.True(frm.lblModif.Visible) : Assert.Equal("12.0000", frm.txtMax.Text)
        frm.txtMax.Text = "30" : frm.GuardarToolStripButton.PerformClick()
        Assert.Equal(30D, CDec(Renglon("SELECT aIns, aCan FROM vwStk WHERE aGpo = @Cve", "020")(1)))
        Assert.Equal(1, CInt(Entorno.Consulta(modstrcnnBDOpe, "SELECT COUNT(*) FROM OpeStk WHERE OpeStk_Gpo = '020'")))
        frm.Close()
    End Sub

    <Fact>
    Public Sub Campo_requerido_vacio_no_graba()
        Dim frm As New frmOrd_AltaAlm : frm.Show()
        frm.txtAlm.Text = "099" : Salir(frm.txtAlm)
        frm.txtCta.Text = "1150-099"
        frm.GuardarToolStripButton.PerformClick()
        Assert.Equal("Este campo requiere información", frm.ErrorProv.GetError(frm.txtDes))
        Assert.Equal("1150-099", frm.txtCta.Text)
        Assert.Null(Renglon("SELECT * FROM OpeAlm WHERE OpeAlm_Clave = @Cve", "099"))
        frm.Close()
    End Sub

    <Fact>
    Public Sub Claves_que_deben_existir()
        ' Proveedor con una ciudad que no está en OpeCiu.
        Dim frmP As New frmOrd_AltaProv : frmP.Show()
        frmP.txtPrv.Text = "00998" : Salir(frmP.txtPrv)
        frmP.txtNom.Text = "Sin ciudad" : frmP.txtCiu.Text = "9999"
        frmP.GuardarToolStripButton.PerformClick()
        Assert.Equal("No existe la clave de ciudad", frmP.ErrorProv.GetError(frmP.txtCiu))
        Assert.Null(Renglon("SELECT * FROM OpePrv WHERE OpePrv_Cve = @Cve", "00998"))
        frmP.Close()

        ' Insumo con una tabla de iva que no está en OpeIva.
        Dim frmI As New frmOrd_AltaInsMp : frmI.Show()
        frmI.txtTipIns.Text = "3" : frmI.txtIns.Text = "00998" : Salir(frmI.txtIns)
        frmI.txtDes.Text = "Sin iva" : frmI.txtTabIva.Text = "9"
        frmI.GuardarToolStripButton.PerformClick()
        Assert.Equal("No existe la tabla de iva", frmI.ErrorProv.GetError(frmI.txtTabIva))
        Assert.Null(Renglon("SELECT * FROM OpeIns WHERE OpeIns_Cve = @Cve", "300998"))
        frmI.Close()

        ' Agrupación de un grupo que no está en OpeGpo.
        Dim frmA As New frmOrd_AltaAgrupaciones : frmA.Show()
        frmA.txtGpo.Text = "998" : Salir(frmA.txtGpo)
        frmA.GuardarToolStripButton.PerformClick()
        Assert.Equal("No existe la agrupación", frmA.ErrorProv.GetError(frmA.txtGpo))
        frmA.Close()
    End Sub

    <Fact>
    Public Sub Consultar_y_mnuGpoPolCom_cargan_la_clave_elegida()
        Tabla_Iva("1", "16")
        Dim frmG As New frmOrd_AltaGrupos : frmG.Show()
        frmG.txtGpo.Text = "031" : Salir(frmG.txtGpo)
        frmG.txtDes.Text = "Limpieza" : frmG.GuardarToolStripButton.PerformClick() : frmG.Close()
        Dim frm As New frmOrd_AltaInsMp : frm.Show()
        frm.txtTipIns.Text = "3" : frm.txtIns.Text = "00031" : Salir(frm.txtIns)
        frm.txtDes.Text = "Jabón" : frm.txtTabIva.Text = "1" : frm.GuardarToolStripButton.PerformClick()

        ' La consulta regresa tipo + número; el alta lo parte en sus dos campos y carga el insumo.
        Elegir(Of frmOrd_ConsultaInsumos)("aIns", "300031", Sub() frm.ConsultarToolStripButton.PerformClick())
        Assert.Equal("3", frm.txtTipIns.Text) : Assert.Equal("00031", frm.txtIns.Text)
        Assert.Equal("Jabón", frm.txtDes.Text) : Assert.True(frm.lblModif.Visible)
        ' El menú del grupo consulta los grupos y deja el elegido en el campo.
        Elegir(Of frmOrd_ConsultaGrupos)("aGpo", "031", Sub() frm.mnuGpoPolCom.PerformClick())
        Assert.Equal("031", frm.txtGpo.Text)
        frm.GuardarToolStripButton.PerformClick()
        Assert.Equal("031", CStr(Renglon("SELECT OpeIns_Gpo FROM OpeIns WHERE OpeIns_Cve = @Cve", "300031")(0)).Trim)
        frm.Close()
    End Sub

    <Fact>
    Public Sub Guardar_graba_la_clave_tecleada_sin_salir_del_campo()
        ' Grupo 010 cargado y cambiado; se teclea 30 sin salir del campo: Guardar da de alta el 030.
        Dim frmG As New frmOrd_AltaGrupos : frmG.Show()
        frmG.txtGpo.Text = "10" : Salir(frmG.txtGpo)
        frmG.txtDes.Text = "Bebidas" : frmG.GuardarToolStripButton.PerformClick()
        frmG.txtGpo.Text = "10" : Salir(frmG.txtGpo)
        frmG.txtDes.Text = "Refrescos" : frmG.txtGpo.Text = "30" : frmG.GuardarToolStripButton.PerformClick()
        Assert.Equal("Refrescos", CStr(Renglon("SELECT * FROM OpeGpo WHERE OpeGpo_Clave = @Cve", "030")(1)).Trim)
        Assert.Equal("Bebidas", CStr(Renglon("SELECT * FROM OpeGpo WHERE OpeGpo_Clave = @Cve", "010")(1)).Trim)
        Assert.NotNull(Renglon("SELECT * FROM SegBitacora WHERE SegBitacora_Act = @Cve", "Alta: Grupo 030 Refrescos", modstrCnnBDSEG))
        frmG.Close()

        ' Insumo 300007 cargado y cambiado; se teclea 8: los datos van al 300008.
        Tabla_Iva("1", "16")
        Dim frm As New frmOrd_AltaInsMp : frm.Show()
        frm.txtTipIns.Text = "3" : frm.txtIns.Text = "7" : Salir(frm.txtIns)
        frm.txtDes.Text = "Cloro" : frm.txtTabIva.Text = "1" : frm.GuardarToolStripButton.PerformClick()
        frm.txtTipIns.Text = "3" : frm.txtIns.Text = "7" : Salir(frm.txtIns)
        frm.txtDes.Text = "Cloro en gel" : frm.txtIns.Text = "8" : frm.GuardarToolStripButton.PerformClick()
        Assert.Equal("Cloro en gel", CStr(Renglon("SELECT * FROM OpeIns WHERE OpeIns_Cve = @Cve", "300008")(1)).Trim)
        Assert.Equal("Cloro", CStr(Renglon("SELECT * FROM OpeIns WHERE OpeIns_Cve = @Cve", "300007")(1)).Trim)
        frm.Close()
    End Sub

    <Fact>
    Public Sub Guardar_toma_los_campos_tecleados_sin_salir_de_ellos()
        ' Agrupaciones: con el 100015 cargado se teclean el máximo y el insumo 00016: Guardar da de alta el 100016.
        Ejecuta("INSERT INTO OpeGpo (OpeGpo_Clave, OpeGpo_Desc) VALUES ('040', 'Ferretería')")
        Ejecuta("INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des) VALUES ('100015', 'Clavo')")
        Ejecuta("INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des) VALUES ('100016', 'Tornillo')")
        Ejecuta("INSERT INTO OpeStk (OpeStk_Gpo, OpeStk_Ins, OpeStk_Max) VALUES ('040', '100015', 10)")
        Dim frmA As New frmOrd_AltaAgrupaciones : frmA.Show()
        frmA.txtGpo.Text = "040" : Salir(frmA.txtGpo)
        frmA.txtTipIns.Text = "1" : frmA.txtIns.Text = "00015" : Salir(frmA.txtIns)
        frmA.txtMax.Text = "75" : frmA.txtIns.Text = "00016" : frmA.GuardarToolStripButton.PerformClick()
        Assert.Equal(10D, CDec(Consulta(modstrcnnBDOpe, "SELECT OpeStk_Max FROM OpeStk WHERE OpeStk_Gpo = '040' AND OpeStk_Ins = '100015'")))
        Assert.Equal(75D, CDec(Consulta(modstrcnnBDOpe, "SELECT OpeStk_Max FROM OpeStk WHERE OpeStk_Gpo = '040' AND OpeStk_Ins = '100016'")))
        frmA.Close()

        ' Insumos: Guardar con el foco en la clave, rechazado por la tabla de iva 9, deja en pantalla lo tecleado.
        Tabla_Iva("1", "16")
        Dim frmI As New frmOrd_AltaInsMp : frmI.Show()
        frmI.txtTipIns.Text = "3" : frmI.txtDes.Text = "Pija" : frmI.txtTabIva.Text = "9"
        frmI.txtIns.Text = "41" : frmI.txtIns.Focus() : frmI.GuardarToolStripButton.PerformClick()
        Assert.Equal("No existe la tabla de iva", frmI.ErrorProv.GetError(frmI.txtTabIva))
        Assert.Equal("Pija", frmI.txtDes.Text) : Assert.Equal("9", frmI.txtTabIva.Text)
        ' El grupo y la selección tecleados al último se graban con sus ceros.
        frmI.txtTabIva.Text = "1" : frmI.txtGpo.Text = "40" : frmI.txtSel.Text = "5" : frmI.GuardarToolStripButton.PerformClick()
        Dim v = Renglon("SELECT * FROM OpeIns WHERE OpeIns_Cve = @Cve", "300041")
        Assert.Equal("040", CStr(v(3)).Trim) : Assert.Equal("005", CStr(v(5)).Trim)
        frmI.Close()

        ' Proveedores: la ciudad 14 tecleada sin salir del campo es la 0014.
        Ejecuta("INSERT INTO OpeCiu (OpeCiu_Cve, OpeCiu_Ciu) VALUES ('0014', 'Navojoa')")
        Dim frmP As New frmOrd_AltaProv : frmP.Show()
        frmP.txtPrv.Text = "306" : Salir(frmP.txtPrv)
        frmP.txtNom.Text = "Herrajes del Valle" : frmP.txtCiu.Text = "14" : frmP.GuardarToolStripButton.PerformClick()
        Assert.Equal("", frmP.ErrorProv.GetError(frmP.txtCiu))
        Assert.Equal("0014", CStr(Renglon("SELECT * FROM OpePrv WHERE OpePrv_Cve = @Cve", "00306")(5)).Trim)
        frmP.Close()
    End Sub

    <Fact>
    Public Sub Agrupacion_Guardar_rechazado_conserva_lo_tecleado_y_rellena_las_claves()
        Ejecuta("INSERT INTO OpeGpo (OpeGpo_Clave, OpeGpo_Desc) VALUES ('050', 'Papelería')")
        Ejecuta("INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des) VALUES ('100051', 'Lápiz')")
        Ejecuta("INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des) VALUES ('100052', 'Goma')")
        Ejecuta("INSERT INTO OpeStk (OpeStk_Gpo, OpeStk_Ins, OpeStk_Max) VALUES ('050', '100051', 60)")
        Dim frm As New frmOrd_AltaAgrupaciones : frm.Show()
        ' Sin grupo, con el insumo cargado, el máximo tecleado y el foco de vuelta en el insumo: se rechaza y el 44 se queda.
        frm.txtTipIns.Text = "1" : frm.txtIns.Text = "00051" : Salir(frm.txtIns)
        frm.txtMax.Focus() : frm.txtMax.Text = "44" : frm.txtIns.Focus() : frm.GuardarToolStripButton.PerformClick()
        Assert.Equal("Este campo requiere información", frm.ErrorProv.GetError(frm.txtGpo))
        Assert.Equal("44.0000", frm.txtMax.Text)
        ' El grupo tecleado sin ceros es el 050: se modifica su renglón con el 44.
        frm.txtGpo.Text = "50" : frm.GuardarToolStripButton.PerformClick()
        Assert.Equal(44D, CDec(Consulta(modstrcnnBDOpe, "SELECT OpeStk_Max FROM OpeStk WHERE OpeStk_Gpo = '050' AND OpeStk_Ins = '100051'")))
        ' Máximo 5, sin insumo y el grupo tecleado al último: se rechaza con la marca en el insumo y el 5 se queda.
        frm.txtMax.Focus() : frm.txtMax.Text = "5" : frm.txtGpo.Focus() : frm.txtGpo.Text = "050" : frm.GuardarToolStripButton.PerformClick()
        Assert.Equal("Este campo requiere información", frm.ErrorProv.GetError(frm.txtIns))
        Assert.Equal("5.0000", frm.txtMax.Text)
        ' El insumo tecleado al último sin ceros es el 00052.
        frm.txtTipIns.Text = "1" : frm.txtIns.Text = "52" : frm.GuardarToolStripButton.PerformClick()
        Assert.Equal(5D, CDec(Consulta(modstrcnnBDOpe, "SELECT OpeStk_Max FROM OpeStk WHERE OpeStk_Gpo = '050' AND OpeStk_Ins = '100052'")))
        frm.Close()
    End Sub
End Class
