Imports System.Reflection
Imports SelraRix

''' <summary>
''' El arranque (frmOrd_MenuPrincipal): sin archivos de licencia se niega y cierra; detrás de las
''' verificaciones, con las globales como las deja el arranque: acceso, año, permisos y menú.
''' </summary>
Public Class ArranqueTests
    ''' <summary>
    ''' xUnit builds a new instance of the class for every Fact, so this preparation with "000011"
    ''' runs before each test. The database names asserted later, such as BDOpe_000011_2019, carry
    ''' the same code.
    ''' </summary>
    Public Sub New()
        Entorno.Preparar("000011")
    End Sub

    ''' <summary>
    ''' Corre la acción cerrando desde un timer cada ventana que abra; regresa sus nombres (tipo:título),
    ''' también los de las que quedaron abiertas si la acción falló (lstVistas, cuando se pasa).
    ''' </summary>
    Private Function Ventanas(ByVal accion As Action, Optional ByVal lstVistas As List(Of String) = Nothing) As List(Of String)
        ' When the caller passes its own list, each name lands in it as soon as it is recorded.
        ' Those names then survive even if the action throws and Ventanas never reaches its
        ' Return.
        Dim lst As List(Of String) = If(lstVistas, New List(Of String))
        ' A WinForms Timer ticks on the UI thread whenever messages are pumped, including inside a
        ' modal dialog's loop. That lets Tick close the very dialog that is keeping accion from
        ' returning.
        Dim tmr As New Timer With {.Interval = 200}
        AddHandler tmr.Tick, Sub()
                                 ' OpenForms is copied to a list first, because closing a form
                                 ' while iterating the live collection would change it mid-loop.
                                 For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                     ' The menu is the form under test and stays open. Disposed or
                                     ' hidden forms are skipped so that a window already closed on
                                     ' an earlier tick is not recorded again.
                                     If TypeOf f Is frmOrd_MenuPrincipal OrElse f.IsDisposed OrElse Not f.Visible Then Continue For
                                     ' Each entry is the type name and the window title, e.g. a
                                     ' message box titled "No autorizado" becomes
                                     ' "MessageBoxForm:No autorizado".
                                     lst.Add(f.GetType().Name & ":" & f.Text)
                                     Try
                                         ' A form may already be tearing itself down by the time
                                         ' Close reaches it. The ObjectDisposedException is
                                         ' swallowed so the rest of the snapshot is still handled.
                                         f.Close()
                                     Catch ex As ObjectDisposedException
                                     End Try
                                 Next
                             End Sub
        tmr.Start()
        Try
            accion()
        Finally
            ' After the action returns or throws, messages are pumped for one more second, about
            ' five ticks at 200 ms. Windows opened at the very end are recorded and closed in that
            ' time, before the timer stops.
            Dim dtmFin As Date = Now.AddSeconds(1)
            Do While Now < dtmFin
                Application.DoEvents()
            Loop
            ' The timer is stopped inside Finally, so a failing action cannot leave it closing
            ' forms during later tests.
            tmr.Stop()
        End Try
        Return lst
    End Function

    <Fact>
    Public Sub Sin_licencias_el_arranque_se_niega_y_cierra()
        Dim frm As New frmOrd_MenuPrincipal
        ' Show runs the menu's startup. The expected array is compared in order, so the refusal
        ' message must appear before the logout form.
        Dim lst As List(Of String) = Ventanas(Sub() frm.Show())
        Assert.Equal({"MessageBoxForm:No autorizado", "frmOrd_CerrarSesion:Cerrar sesión"}, lst.ToArray())
        Assert.False(frm.Visible)
        Assert.False(modAccesoAutorizado)
    End Sub

    <Fact>
    Public Sub Cerrar_sesion_borra_el_acceso_guardado()
        ' El acceso del día se guarda en SierraDocs\User.dat; "Sí" en Cerrar sesión lo borra.
        Dim strUsuario As String = Mid(CurDir(), 1, 2) & "\SierraDocs\User.dat"
        IO.Directory.CreateDirectory(Mid(CurDir(), 1, 2) & "\SierraDocs")
        ' The content is the user key, today's date in the current culture's short format, and the
        ' name, joined with no separators. Mid(CurDir(), 1, 2) gives the drive, e.g. "C:" from
        ' "C:\work".
        IO.File.WriteAllText(strUsuario, "0T11" & Today.ToShortDateString & "COMPRAS PRUEBA")
        Dim frm As New frmOrd_MenuPrincipal
        Dim tmr As New Timer With {.Interval = 200}
        AddHandler tmr.Tick, Sub()
                                 For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                     If TypeOf f Is frmOrd_CerrarSesion Then
                                         ' The logout form is answered with its Sí button. Any
                                         ' other visible window except the menu is simply closed
                                         ' so startup can continue.
                                         CType(f, frmOrd_CerrarSesion).btnSi.PerformClick()
                                     ElseIf Not TypeOf f Is frmOrd_MenuPrincipal AndAlso f.Visible Then
                                         f.Close()
                                     End If
                                 Next
                             End Sub
        tmr.Start()
        frm.Show()
        ' The timer is stopped only after Show returns, because the dialogs it answers are opened
        ' during Show.
        tmr.Stop()
        Assert.False(IO.File.Exists(strUsuario))
    End Sub

    <Fact>
    Public Sub Acceso_acepta_usuario_de_BDSeg_y_rechaza_contrasena_equivocada()
        ' Deleting before inserting makes the test repeatable without a duplicate-key failure on
        ' '0T11'.
        Entorno.Consulta(modstrCnnBDSEG, "DELETE FROM SegUsuarios WHERE SegUsuarios_Clave = '0T11'")
        Entorno.Consulta(modstrCnnBDSEG, "INSERT INTO SegUsuarios (SegUsuarios_Clave, SegUsuarios_Nom, SegUsuarios_Psw) VALUES ('0T11', 'COMPRAS PRUEBA', 'abc123')")
        ' The globals are cleared so the later asserts prove that this login set them.
        modClaveUsuario = "" : modNombreUsuarioAcceso = ""
        Dim frm As New frmOrd_Acceso
        ' Button.PerformClick only fires when the button can be selected, which requires its form
        ' to be visible.
        frm.Show()
        frm.txtUsuario.Text = "0T11"
        frm.txtPassword.Text = "otra"
        frm.btnAceptar.PerformClick()
        ' modPassword holds the text "False" or "True", so the assertions compare strings rather
        ' than Booleans.
        Assert.Equal("False", modPassword)
        Assert.True(frm.Visible)
        Assert.NotEqual("", frm.lblMensaje.Text)
        frm.txtPassword.Text = "abc123"
        frm.btnAceptar.PerformClick()
        Assert.Equal("True", modPassword)
        Assert.Equal("0T11", modClaveUsuario)
        Assert.Equal("0T11", modClaveUsuarioAcceso)
        Assert.Equal("COMPRAS PRUEBA", modNombreUsuarioAcceso)
        Assert.False(frm.Visible)
    End Sub

    <Fact>
    Public Sub Ano_de_operacion_cambia_modAno_y_las_bases()
        Entorno.Consulta(modstrCnnBDSEG, "DELETE FROM SegAnos WHERE SegAnos_Clave = 'T011'")
        ' Replace over Space(20) turns each of the 20 spaces into "2019", giving an 80-character
        ' vector that repeats that year.
        Entorno.Consulta(modstrCnnBDSEG, "INSERT INTO SegAnos (SegAnos_Clave, SegAnos_Vector) VALUES ('T011', '" & Replace(Space(20), " ", "2019") & "')")
        ' These two names are preset with the current year so that the switch to 2019 is
        ' observable. modstrBDOpe is not preset, yet it must also be rebuilt.
        modstrBDCnt = "BDCnt_000011_" & modAno
        modstrBDCxp = "BDCxp_000011_" & modAno
        Dim frm As New frmOrd_AnoOperacion
        frm.Show()
        Assert.Equal(modAno, frm.cboAno.Text)
        frm.cboAno.SelectedItem = "2019"
        frm.btnAceptar.PerformClick()
        Assert.Equal("2019", modAno)
        Assert.Equal("BDOpe_000011_2019", modstrBDOpe)
        Assert.Equal("BDCnt_000011_2019", modstrBDCnt)
        Assert.Equal("BDCxp_000011_2019", modstrBDCxp)
        ' This cleanup runs only when every assert passes. The delete at the top of the test
        ' removes any row left behind by a failed run.
        Entorno.Consulta(modstrCnnBDSEG, "DELETE FROM SegAnos WHERE SegAnos_Clave = 'T011'")
    End Sub

    ''' <summary>Los 33 renglones del menú en el orden de las posiciones del vector de opciones.</summary>
    Private Function Opciones(ByVal frm As frmOrd_MenuPrincipal) As ToolStripMenuItem()
        ' The item at index i answers to position i + 1 of the vector, so the array has exactly 33
        ' entries.
        Return {frm.OrdenesDeCompraToolStripMenuItem, frm.InsumosEnConcursoAltToolStripMenuItem, frm.ProveedoresEnConcursoAltToolStripMenuItem,
            frm.CotizacionesDeConsursoAltToolStripMenuItem, frm.InsumosToolStripMenuItem, frm.ProveedoresToolStripMenuItem, frm.AlmacenesToolStripMenuItem,
            frm.CiudadesToolStripMenuItem, frm.TablasDeIvaToolStripMenuItem, frm.GruposToolStripMenuItem, frm.SeleccionesToolStripMenuItem,
            frm.AgrupacionesToolStripMenuItem, frm.InsumosToolStripMenuItem1, frm.ProveedoresToolStripMenuItem1, frm.AlmacenesToolStripMenuItem1,
            frm.CiudadesToolStripMenuItem1, frm.TablasDeIvaToolStripMenuItem1, frm.GruposToolStripMenuItem1, frm.SeleccionesToolStripMenuItem1,
            frm.AgrupacionesToolStripMenuItem1, frm.InsumosEnConcursoRepToolStripMenuItem, frm.ProveedoresEnConcursoRepToolStripMenuItem,
            frm.CotizacionesDeProveedoresRepToolStripMenuItem, frm.ComparativoDePreciosToolStripMenuItem, frm.OrdenesDeCompraRepToolStripMenuItem,
            frm.AnalisisDeConcursosToolStripMenuItem, frm.ParámetrosToolStripMenuItem, frm.DefinirToolStripMenuItem, frm.ModificarOCToolStripMenuItem1,
            frm.BorrarOcToolStripMenuItem1, frm.BorrarConcursosToolStripMenuItem, frm.ConsultarSeguridadToolStripMenuItem, frm.BorrarSeguridadToolStripMenuItem}
    End Function

    ''' <summary>Corre, como el arranque tras las verificaciones, los pasos privados nombrados del menú.</summary>
    Private Sub Arrancar(ByVal frm As frmOrd_MenuPrincipal, ByVal strVector As String, ByVal ParamArray pasos As String())
        ' The private field is set through reflection, as the startup would set it after its
        ' checks. A renamed field makes GetField return Nothing, and the test then fails with a
        ' NullReferenceException.
        GetType(frmOrd_MenuPrincipal).GetField("strVectorOpciones", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(frm, strVector)
        For Each strPaso As String In pasos
            ' The steps are private, parameterless instance methods, invoked in the order given.
            ' Invoke receives Nothing as its argument list.
            GetType(frmOrd_MenuPrincipal).GetMethod(strPaso, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, Nothing)
        Next
    End Sub

    <Fact>
    Public Sub Autoriza_Opciones_habilita_solo_lo_que_permite_el_vector()
        ' Posición 1: captura de órdenes; 25: su reporte, distintas; las demás alternadas.
        Dim strVector As String = "1010010011000100101100000101001010000"
        Dim frm As New frmOrd_MenuPrincipal
        Arrancar(frm, strVector, "Autoriza_Opciones")
        Dim itms As ToolStripMenuItem() = Opciones(frm)
        For intPos As Integer = 1 To 33
            ' Position 1 is "1", so item 0 must be enabled; position 25 is "0", so item 24 must be
            ' disabled. The "posición n" message names the failing slot.
            Assert.True(itms(intPos - 1).Enabled = (Mid(strVector, intPos, 1) = "1"), "posición " & intPos)
        Next
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub Cada_renglon_del_menu_abre_su_pantalla()
        mVecCnx = StrDup(10, "0")
        Dim frm As New frmOrd_MenuPrincipal
        ' A vector of 100 "1" characters enables every position. The five steps run in the same
        ' order the startup uses.
        Arrancar(frm, StrDup(100, "1"), "Autoriza_Opciones", "Leer_Parametros", "Nombre_Mes", "Calcular_UltDia", "Autoriza_botones")
        Dim esperado As New Dictionary(Of ToolStripMenuItem, String) From {
            {frm.OrdenDeCompraToolStripMenuItem, "frmOrd_OrdenesDeCompra"}, {frm.InsumosEnConcursoAltToolStripMenuItem, "frmOrd_AltaConcursoIns"},
            {frm.ProveedoresEnConcursoAltToolStripMenuItem, "frmOrd_AltaConcursoPrv"}, {frm.CotizacionesDeConsursoAltToolStripMenuItem, "frmOrd_AltaCotiza"},
            {frm.InsumosToolStripMenuItem, "frmOrd_AltaInsMp"}, {frm.ProveedoresToolStripMenuItem, "frmOrd_AltaProv"}, {frm.AlmacenesToolStripMenuItem, "frmOrd_AltaAlm"},
            {frm.CiudadesToolStripMenuItem, "frmOrd_AltaCiudades"}, {frm.TablasDeIvaToolStripMenuItem, "frmOrd_AltaIva"}, {frm.GruposToolStripMenuItem, "frmOrd_AltaGrupos"},
            {frm.SeleccionesToolStripMenuItem, "frmOrd_AltaSel2"}, {frm.AgrupacionesToolStripMenuItem, "frmOrd_AltaAgrupaciones"},
            {frm.InsumosToolStripMenuItem1, "frmOrd_ConsultaInsumos"}, {frm.ProveedoresToolStripMenuItem1, "frmOrd_ConsultaProveedores"},
            {frm.AlmacenesToolStripMenuItem1, "frmord_ConsultaAlmacen"}, {frm.CiudadesToolStripMenuItem1, "frmOrd_ConsultaCiudades"},
            {frm.TablasDeIvaToolStripMenuItem1, "frmOrd_ConsultarIvas"}, {frm.GruposToolStripMenuItem1, "frmOrd_ConsultaGrupos"},
            {frm.SeleccionesToolStripMenuItem1, "frmOrd_ConsultaSelecciones"}, {frm.AgrupacionesToolStripMenuItem1, "frmOrd_ConsultarAgrupaciones"},
            {frm.InsumosEnConcursoRepToolStripMenuItem, "frmOrd_ConsultarConcursos"}, {frm.ProveedoresEnConcursoRepToolStripMenuItem, "frmOrd_ConsultarConcPrv"},
            {frm.CotizacionesDeProveedoresRepToolStripMenuItem, "frmOrd_ConsultarCotizaciones"}, {frm.ComparativoDePreciosToolStripMenuItem, "frmOrd_ConsultarComparativo"},
            {frm.OrdenesDeCompraRepToolStripMenuItem, "frmOrd_ConsultarOrdCom"}, {frm.AnalisisDeConcursosToolStripMenuItem, "frmOrd_ConsultarConcursos"},
            {frm.ParámetrosToolStripMenuItem, "frmOrd_ManParametros"}, {frm.DefinirToolStripMenuItem, "frmOrd_ManPeriodo"},
            {frm.ModificarOCToolStripMenuItem1, "frmOrd_ManModOrdCom"}, {frm.BorrarOcToolStripMenuItem1, "frmOrd_ManBorOrdCom"},
            {frm.BorrarConcursosToolStripMenuItem, "frmOrd_ManBorConc"}, {frm.ConsultarSeguridadToolStripMenuItem, "frmOrd_ConsultaSeguridad"},
            {frm.BorrarSeguridadToolStripMenuItem, "frmOrd_BorrarSeguridad"}, {frm.ACercaDeToolStripMenuItem, "frmOrd_AcercaDe"},
            {frm.OrdenesDeCompraToolStripMenuItem, "frmOrd_OrdenesDeCompra"}, {frm.PeríodoToolStripMenuItem1, "frmOrd_ManPeriodo"}}
        Dim lstFaltan As New List(Of String)
        For Each kv In esperado
            Dim lst As New List(Of String)
            Try
                ' Each click gets its own list, so the windows recorded before an exception are
                ' still checked.
                Ventanas(Sub() kv.Key.PerformClick(), lst)
            Catch ex As Exception
                ' Una falla dentro de la pantalla ya abierta (en Mono, p. ej. el DataGrid vacío) no es de este menú.
            End Try
            ' Only the "type:" prefix is matched, so window titles don't matter. StartsWith is
            ' case-sensitive, which is why "frmord_ConsultaAlmacen" is written with its exact
            ' casing.
            If Not lst.Any(Function(v) v.StartsWith(kv.Value & ":")) Then lstFaltan.Add(kv.Key.Name & " -> " & String.Join(", ", lst))
        Next
        frm.Dispose()
        ' Failures are collected rather than asserted one by one, so a single run lists every row
        ' that missed, one per line.
        Assert.True(lstFaltan.Count = 0, String.Join(vbLf, lstFaltan))
    End Sub

    <Fact>
    Public Sub Definir_periodo_deja_el_mes_como_Periodo()
        ' Mantenimiento › Definir periodo de 03 a 02: el menú nombra febrero y su último día es el de febrero.
        modMesOpe = "03"
        Dim frm As New frmOrd_MenuPrincipal
        Arrancar(frm, StrDup(100, "1"), "Autoriza_Opciones", "Nombre_Mes", "Calcular_UltDia")
        Dim tmr As New Timer With {.Interval = 200}
        AddHandler tmr.Tick, Sub()
                                 For Each f As frmOrd_ManPeriodo In Application.OpenForms.OfType(Of frmOrd_ManPeriodo)().ToList()
                                     ' SelectedIndex 1 selects the second month in the list before
                                     ' Aceptar is clicked.
                                     f.cboMes.SelectedIndex = 1
                                     f.btnAceptar.PerformClick()
                                 Next
                             End Sub
        tmr.Start()
        ' The click opens the period window, and the timer fills it in and accepts it while the
        ' click is still running.
        frm.DefinirToolStripMenuItem.PerformClick()
        tmr.Stop()
        Assert.Equal("Febrero", frm.lblNomMes.Text)
        ' modDia is the day count as text, e.g. "29" when modAno is a leap year and "28"
        ' otherwise.
        Assert.Equal(CStr(Date.DaysInMonth(CInt(modAno), 2)), modDia)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub Cerrar_sesion_muestra_la_pregunta_entera_y_Enter_responde_No()
        ' La pregunta cabe en su etiqueta; Enter, con el foco donde lo deja la pantalla al abrir, responde "No".
        Dim frm As New frmOrd_CerrarSesion
        frm.Show()
        ' DoEvents lets the form finish showing so that ActiveControl is the control that holds
        ' focus when the screen opens.
        Application.DoEvents()
        Dim lbl As Label = frm.lblPregunta
        ' With the width fixed and the height left at 0, GetPreferredSize returns the height the
        ' wrapped text needs. That height must fit in the label.
        Assert.True(lbl.GetPreferredSize(New Drawing.Size(lbl.Width, 0)).Height <= lbl.Height, "pregunta cortada")
        ' &H100 is the Win32 WM_KEYDOWN message with Enter as its key. PreProcessMessage sends it
        ' through the same dialog-key handling a real keystroke gets.
        Dim msg As Message = Message.Create(frm.ActiveControl.Handle, &H100, New IntPtr(Keys.Enter), IntPtr.Zero)
        frm.ActiveControl.PreProcessMessage(msg)
        ' mCerSes must be 0 after Enter, the value the answer "No" is asserted to leave.
        Assert.Equal(0, mCerSes)
        Assert.False(frm.Visible)
    End Sub

    <Fact>
    Public Sub Acerca_de_muestra_el_numero_de_version()
        ' La versión del producto lleva tras "+" el commit: la etiqueta muestra el número y cabe en ella.
        Dim frm As New frmOrd_AcercaDe : frm.Show()
        Dim lbl As Label = frm.lblVersion
        ' Splitting at "+" keeps only the part before the commit suffix, or the whole string when
        ' there is no "+".
        Assert.Contains(Application.ProductVersion.Split("+"c)(0), lbl.Text)
        Assert.True(lbl.GetPreferredSize(New Drawing.Size(lbl.Width, 0)).Height <= lbl.Height, "versión cortada: " & lbl.Text)
        frm.Close()
    End Sub
End Class
