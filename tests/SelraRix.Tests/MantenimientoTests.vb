Imports System.Linq
Imports SelraRix

''' <summary>
''' Each test runs on license 000008's catalogs, prepared again by Entorno.Preparar.
''' </summary>
Public Class MantenimientoTests
    Public Sub New()
        Entorno.Preparar("000008")
    End Sub

    ''' <summary>Lee OpePrm "0001" con SELECT * y el ordinal, como Leer_Parametros.</summary>
    Private Function Parametro(ByVal intOrd As Integer) As Object
        Using cnn As New System.Data.SqlClient.SqlConnection(modstrcnnBDOpe)
            cnn.Open()
            ' Reads the column by ordinal from SELECT *, so these checks depend on OpePrm's column
            ' order. Only the row with key '0001' is used.
            Dim dar = New System.Data.SqlClient.SqlCommand("SELECT * FROM OpePrm WHERE OpePrm_Cve = '0001'", cnn).ExecuteReader()
            ' The Read result is not checked, so a missing row makes GetValue throw and the test
            ' fail.
            dar.Read()
            Return dar.GetValue(intOrd)
        End Using
    End Function

    <Fact>
    Public Sub Parametros_grabados_se_leen_donde_los_lee_el_programa()
        Dim frm As New frmOrd_ManParametros
        frm.Show()
        frm.txtSvrSmtp.Text = "127.0.0.1"
        frm.txtTca.Text = "19.25"
        frm.btnGrabar.PerformClick()

        ' Ordinal 94 holds the SMTP server, and ordinal 13 holds the rate typed in txtTca.
        Assert.Equal("127.0.0.1", Parametro(94).ToString.Trim)
        Assert.Equal(19.25D, CDec(Parametro(13)))
        ' Saving also updates the global in memory, not only the table.
        Assert.Equal("127.0.0.1", mSvrSmtp)
        Dim frm2 As New frmOrd_ManParametros
        frm2.Show()
        ' Comparing through Decimal with "0.00" keeps the check independent of how many decimals
        ' the form displays.
        Assert.Equal("19.25", CDec(frm2.txtTca.Text).ToString("0.00"))
        frm2.Close()
    End Sub

    <Fact>
    Public Sub Periodo_elegido_llega_a_modMesOpe_y_OpePrm()
        modMesOpe = "01"
        Dim frm As New frmOrd_ManPeriodo
        frm.Show()
        ' Index 4 is the fifth month, so both the global and OpePrm ordinal 7 must read "05".
        frm.cboMes.SelectedIndex = 4
        frm.btnAceptar.PerformClick()

        Assert.Equal("05", modMesOpe)
        Assert.Equal("05", Parametro(7).ToString.Trim)
    End Sub

    <Fact>
    Public Sub Bitacora_registrada_se_lista_y_se_borra()
        ' A fixed user key of 0808 lets the delete below target only this test's entries.
        modClaveUsuarioAcceso = "0808"
        strTipo = "P"
        ' The GUID in the activity text means the listing and the zero count match only this
        ' entry.
        strActividad = "Prueba de bitacora " & Guid.NewGuid.ToString("N")
        Registra_seguridad()

        Dim frmCon As New frmOrd_ConsultaSeguridad
        frmCon.Show()
        Assert.Contains(frmCon.davSeg.Cast(Of DataRowView), Function(r) r("aAct").ToString = strActividad)
        frmCon.Close()

        ' The text is kept in a local before the delete runs, so the later count uses this test's
        ' text whatever the global holds by then.
        Dim strAct As String = strActividad
        Using avisos As New Avisos
            Dim frmBor As New frmOrd_BorrarSeguridad
            frmBor.Show()
            frmBor.txtUsr.Text = "0808"
            frmBor.btnBorrar.PerformClick()
            ' The confirmation question is gathered by Avisos, and the count below shows that the
            ' deletion went ahead.
            Assert.Contains("Desea borrar", avisos.Todos())
        End Using
        Dim strSeg As String = "SELECT COUNT(*) FROM SegBitacora WHERE SegBitacora_Act = '" & strAct & "'"
        Assert.Equal(0, CInt(Consulta(modstrCnnBDSEG, strSeg)))
        ' El borrado queda a su vez en la bitácora.
        Assert.Equal(1, CInt(Consulta(modstrCnnBDSEG, "SELECT COUNT(*) FROM SegBitacora WHERE SegBitacora_Usr = '0808' AND SegBitacora_Tip = 'B' AND SegBitacora_Act LIKE 'Baja: Seguridad%'")))
    End Sub

    <Fact>
    Public Sub Borrar_sin_registros_en_el_rango_lo_dice()
        Using avisos As New Avisos
            Dim frm As New frmOrd_BorrarSeguridad
            frm.Show()
            ' January 2001 holds no entries, so the form must say so instead of deleting.
            frm.dtpIni.Value = New Date(2001, 1, 1)
            frm.dtpFin.Value = New Date(2001, 1, 31)
            frm.btnBorrar.PerformClick()
            Assert.Contains("No hay registros de seguridad", avisos.Todos())
        End Using
    End Sub

    <Fact>
    Public Sub Borrar_concursos_sigue_el_clic_tras_un_filtro_sin_concursos()
        ' The tables are emptied first, so the two concursos inserted below are the only rows the
        ' grid can list.
        For Each strTabla In {"OpeCon", "OpeMco", "OpeIns"}
            Ejecuta("DELETE FROM " & strTabla)
        Next
        Ejecuta("INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uco, OpeIns_Iva) VALUES ('100001', 'TORNILLO', 'PZA', '1')")
        For Each strFol In {"000001", "000002"}
            ' Keys are the year followed by a six-digit folio, and txtFac shows the folio without
            ' the year.
            Ejecuta("INSERT INTO OpeCon (OpeCon_Cve, OpeCon_Fec, OpeCon_Tca, OpeCon_Iva, OpeCon_Mon, OpeCon_Tiv, OpeCon_CotOpt) VALUES (@p0, @p1, 1, 0, '0', '1', 0)", modAno & strFol, Today)
            Ejecuta("INSERT INTO OpeMco (OpeMco_Cve, OpeMco_Ins, OpeMco_Can, OpeMco_Uni, OpeMco_Iva) VALUES (@p0, '100001', 10, 10, 0)", modAno & strFol)
        Next
        modStaRep = 0 : modRep = 10
        Dim frm As New frmOrd_ManBorConc
        frm.Show()
        ' The filter "9" matches none. Clearing it and then clicking row 1 must still load the
        ' second concurso, 000002.
        frm.txtFactura.Text = "9"
        Evento(frm.grdDoc, "OnClick")
        frm.txtFactura.Text = ""
        frm.grdDoc.CurrentRowIndex = 1
        Evento(frm.grdDoc, "OnClick")
        Assert.Equal("000002", frm.txtFac.Text)
        frm.Close()
    End Sub
End Class
