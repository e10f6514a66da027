Imports System.Data.SqlClient
Imports SelraRix

''' <summary>
''' Las diez pantallas de consulta, abiertas como las abren sus llamadores (globales antes, Show en
''' lugar de ShowDialog): la clave elegida en la rejilla llega a la global que lee el llamador, y
''' desde el menú (modStaRep = 1) Imprimir lleva la lista filtrada a frmOrd_ImpReportes.
''' </summary>
Public Class ConsultasTests
    Public Sub New()
        Entorno.Preparar("000005")
        ' Defaults for the picker case: not from the menu, no concurso restriction, modTip 4;
        ' tests override these as needed.
        modStaRep = 0 : modStaConc = 0 : modTip = 4
    End Sub

    ''' <summary>Deja la tabla sólo con los renglones dados (valores como parámetros).</summary>
    Private Sub Llena(ByVal strTabla As String, ByVal strColumnas As String, ParamArray renglones()() As Object)
        ' Rows are inserted positionally: for columns "OpeIva_Clave,OpeIva_Por" the command reads
        ' VALUES (@p0, @p1), and each row needs at least as many values as columns.
        Using cnn As New SqlConnection(modstrcnnBDOpe)
            cnn.Open()
            Call New SqlCommand("DELETE FROM " & strTabla, cnn).ExecuteNonQuery()
            Dim strCols() As String = strColumnas.Split(","c)
            For Each objRen As Object() In renglones
                Dim cmd As New SqlCommand("INSERT INTO " & strTabla & " (" & strColumnas & ") VALUES (@p" & _
                    String.Join(", @p", Enumerable.Range(0, strCols.Length)) & ")", cnn)
                For intI As Integer = 0 To strCols.Length - 1
                    cmd.Parameters.AddWithValue("@p" & intI, objRen(intI))
                Next
                cmd.ExecuteNonQuery()
            Next
        End Using
    End Sub

    Private Shared Function Ctl(ByVal frm As Form, ByVal strNombre As String) As Object
        ' ToolStrip items are not controls, so Controls.Find cannot reach them; they are looked up
        ' in the items of the control named ToolStrip1, and a missing name throws.
        If strNombre.EndsWith("ToolStripButton") Then Return CType(frm.Controls.Find("ToolStrip1", True)(0), ToolStrip).Items(strNombre)
        Return frm.Controls.Find(strNombre, True)(0)
    End Function

    Private Shared Function Vista(ByVal grd As DataGrid, ByVal strCol As String) As String()
        Return CType(grd.DataSource, DataView).Cast(Of DataRowView).Select(Function(r) r(strCol).ToString.Trim).ToArray
    End Function

    ''' <summary>Pulsa Imprimir; un timer toma lo que recibe frmOrd_ImpReportes y lo cierra.</summary>
    Private Shared Function Imprime(ByVal boton As ToolStripButton, ByVal strCol As String) As String()
        Dim strVistos() As String = Nothing
        ' Same approach as EnDialogo: the print button blocks while frmOrd_ImpReportes is open, so
        ' the timer reads modDataView from within that form's message loop.
        Dim tmr As New Timer With {.Interval = 100}
        AddHandler tmr.Tick, Sub()
                                 Dim frmImp = Application.OpenForms.OfType(Of frmOrd_ImpReportes)().FirstOrDefault()
                                 If frmImp Is Nothing Then Exit Sub
                                 tmr.Stop()
                                 ' Read before closing, from the global the report form receives,
                                 ' so the result is the filtered list that was printed.
                                 strVistos = modDataView.Cast(Of DataRowView).Select(Function(r) r(strCol).ToString.Trim).ToArray
                                 frmImp.Close()
                             End Sub
        tmr.Start()
        boton.PerformClick()
        tmr.Dispose()
        Return strVistos
    End Function

    <Fact>
    Public Sub Catalogos_del_menu_imprimen_su_lista_filtrada()
        Llena("OpeIns", "OpeIns_Cve,OpeIns_Des", {"000001", "CEMENTO"}, {"100001", "TORNILLO 1/4"}, {"100002", "TORNILLO 1/2"})
        Llena("OpePrv", "OpePrv_Cve,OpePrv_Nom", {"00010", "ACEROS SA"}, {"00020", "PINTURAS SA"})
        Llena("OpeAlm", "OpeAlm_Clave,OpeAlm_Desc", {"001", "CENTRAL"}, {"002", "NORTE"})
        Llena("OpeCiu", "OpeCiu_Cve,OpeCiu_Ciu", {"0001", "TORREON"}, {"0002", "SALTILLO"})
        Llena("OpeIva", "OpeIva_Clave,OpeIva_Por,OpeIva_Desc", {"0", 0, "EXENTO"}, {"1", 16, "GENERAL"})
        Llena("OpeGpo", "OpeGpo_Clave,OpeGpo_Desc", {"010", "FERRETERIA"}, {"020", "PAPELERIA"})
        Llena("OpeSel", "OpeSel_Clave,OpeSel_Desc", {"A01", "CONTADO"}, {"A02", "CREDITO"})
        Llena("OpeStk", "OpeStk_Gpo,OpeStk_Ins,OpeStk_Max", {"010", "100001", 5}, {"010", "100002", 7}, {"020", "000001", 1})
        modStaRep = 1
        ' Each case holds the form, expected modRep, key column, filter text and expected keys;
        ' for example "TORNILLO" keeps 100001 and 100002 of the three insumos, and Agrupaciones
        ' with "FERRE" lists group 010's insumos from OpeStk.
        Dim casos() As Object = { _
            New Object() {New frmOrd_ConsultaInsumos, 1, "aIns", "TORNILLO", "100001,100002"}, _
            New Object() {New frmOrd_ConsultaProveedores, 2, "aPrv", "PINT", "00020"}, _
            New Object() {New frmord_ConsultaAlmacen, 3, "aAlm", "NOR", "002"}, _
            New Object() {New frmOrd_ConsultaCiudades, 4, "aCiu", "SALT", "0002"}, _
            New Object() {New frmOrd_ConsultarIvas, 5, "aIva", "GENERAL", "1"}, _
            New Object() {New frmOrd_ConsultaGrupos, 6, "aGpo", "PAPEL", "020"}, _
            New Object() {New frmOrd_ConsultaSelecciones, 7, "aSel", "CRED", "A02"}, _
            New Object() {New frmOrd_ConsultarAgrupaciones, 8, "aIns", "FERRE", "100001,100002"}}
        For Each caso As Object() In casos
            Dim frm As Form = caso(0)
            frm.Show()
            Ctl(frm, "txtNombre").Text = caso(3)
            Assert.Equal(CStr(caso(4)).Split(","c), Imprime(Ctl(frm, "ImprimirToolStripButton"), caso(2)))
            ' Each menu catalogue sets its own report number in modRep, 1 to 8 in the order of the
            ' cases.
            Assert.Equal(CInt(caso(1)), modRep)
            frm.Close()
        Next
    End Sub

    <Fact>
    Public Sub Insumos_solo_del_tipo_pedido()
        Llena("OpeIns", "OpeIns_Cve,OpeIns_Des", {"000001", "CEMENTO"}, {"100001", "TORNILLO 1/4"}, {"100002", "TUERCA"}, {"300001", "SERVICIO"})
        ' With modTip 1 only 100001 and 100002 are expected, leaving out 000001 and 300001.
        modTip = 1
        Dim frm As New frmOrd_ConsultaInsumos
        frm.Show()
        Assert.Equal({"100001", "100002"}, Vista(frm.grdCat, "aIns"))
        Assert.False(frm.ImprimirToolStripButton.Enabled)
        frm.grdCat.CurrentRowIndex = 1
        frm.InsertarToolStripButton.PerformClick()
        Assert.Equal("100002", modClaveIns)
        ' The chosen key goes to modClaveIns and the form is hidden rather than closed.
        Assert.False(frm.Visible)
    End Sub

    <Fact>
    Public Sub Proveedores_solo_los_del_concurso()
        Llena("OpePrv", "OpePrv_Cve,OpePrv_Nom", {"00010", "ACEROS SA"}, {"00020", "PINTURAS SA"}, {"00030", "FIERROS SA"})
        Llena("OpeCon", "OpeCon_Cve,OpeCon_Fec", {modAno & "000007", Today})
        Llena("OpePco", "OpePco_Cve,OpePco_Pos,OpePco_Prv", {modAno & "000007", "01", "00010"}, {modAno & "000007", "02", "00030"})
        ' modConc is the folio without year; with modStaConc 1 only 00010 and 00030, registered to
        ' concurso 000007, are listed and 00020 is not.
        modConc = "000007" : modStaConc = 1
        Dim frm As New frmOrd_ConsultaProveedores
        frm.Show()
        Assert.Equal({"00010", "00030"}, Vista(frm.grdCat, "aPrv"))
        frm.grdCat.CurrentRowIndex = 1
        frm.InsertarToolStripButton.PerformClick()
        Assert.Equal("00030", modClavePrv)
    End Sub

    <Fact>
    Public Sub Agrupaciones_ofrece_el_catalogo_completo()
        Llena("OpeGpo", "OpeGpo_Clave,OpeGpo_Desc", {"010", "FERRETERIA"})
        Dim frm As New frmOrd_ConsultarAgrupaciones
        frm.Show()
        ' 999 is offered after the stored groups even though OpeGpo does not hold it, and typing
        ' "9" picks it.
        Assert.Equal({"010", "999"}, Vista(frm.grdCat, "aGpo"))
        frm.txtClave.Text = "9"
        frm.InsertarToolStripButton.PerformClick()
        Assert.Equal("999", modClaveGpo)
    End Sub

    ''' <summary>
    ''' Las demás consultas: la clave tecleada en el filtro deja un renglón y Enter lo inserta.
    ''' </summary>
    <Fact>
    Public Sub Cada_consulta_deja_la_clave_elegida_en_su_global()
        Llena("OpeAlm", "OpeAlm_Clave,OpeAlm_Desc", {"001", "CENTRAL"}, {"002", "NORTE"})
        Llena("OpeCiu", "OpeCiu_Cve,OpeCiu_Ciu", {"0001", "TORREON"}, {"0002", "SALTILLO"})
        Llena("OpeIva", "OpeIva_Clave,OpeIva_Por", {"0", 0}, {"1", 16})
        Llena("OpeGpo", "OpeGpo_Clave,OpeGpo_Desc", {"010", "FERRETERIA"}, {"020", "PAPELERIA"})
        Llena("OpeSel", "OpeSel_Clave,OpeSel_Desc", {"A01", "CONTADO"}, {"A02", "CREDITO"})
        Llena("OpeAge", "OpeAge_Cve,OpeAge_Nom", {"0001", "JUAN"}, {"0007", "PEDRO"})
        Llena("OpeCli", "OpeCli_Cve,OpeCli_Nom", {"00001", "SUCURSAL CENTRO"}, {"00002", "SUCURSAL NORTE"})
        Dim casos() As Object = { _
            New Object() {New frmord_ConsultaAlmacen, "002", New Func(Of String)(Function() modClaveAlm)}, _
            New Object() {New frmOrd_ConsultaCiudades, "0002", New Func(Of String)(Function() modClaveCiudad)}, _
            New Object() {New frmOrd_ConsultarIvas, "1", New Func(Of String)(Function() modClaveIva)}, _
            New Object() {New frmOrd_ConsultaGrupos, "020", New Func(Of String)(Function() modClaveGpo)}, _
            New Object() {New frmOrd_ConsultaSelecciones, "A02", New Func(Of String)(Function() modClaveSel)}, _
            New Object() {New frmOrd_ConsultarAgentes, "0007", New Func(Of String)(Function() modClaveAge)}, _
            New Object() {New frmOrd_ConsultaClientes, "00002", New Func(Of String)(Function() modClaveCli)}}
        For Each caso As Object() In casos
            Dim frm As Form = caso(0)
            frm.Show()
            Ctl(frm, "txtClave").Text = caso(1)
            Dim grd As DataGrid = Ctl(frm, "grdCat")
            ' &H100 is the Windows WM_KEYDOWN message; passing Enter through PreProcessMessage
            ' gives the grid the keystroke before normal handling, as a real key press would.
            Dim msg As Message = Message.Create(grd.Handle, &H100, New IntPtr(Keys.Enter), IntPtr.Zero)
            grd.PreProcessMessage(msg)
            ' The delegate reads the global after the insertion, so it sees the value each form
            ' has just written.
            Assert.Equal(CStr(caso(1)), CType(caso(2), Func(Of String))())
            Assert.False(frm.Visible)
        Next
    End Sub

    <Fact>
    Public Sub Cerrar_sin_elegir_deja_la_global_vacia()
        Llena("OpeAlm", "OpeAlm_Clave,OpeAlm_Desc", {"001", "CENTRAL"})
        modClaveAlm = "001"
        Dim frm As New frmord_ConsultaAlmacen
        frm.Show()
        ' No warehouse key starts with 9, so Insertar finds nothing and leaves the form open.
        frm.txtClave.Text = "9"
        frm.InsertarToolStripButton.PerformClick()
        Assert.True(frm.Visible)
        frm.Close()
        ' Closing without a choice clears the "001" set before opening.
        Assert.Equal("", modClaveAlm)
    End Sub
End Class
