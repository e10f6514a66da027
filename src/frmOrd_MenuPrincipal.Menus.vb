' Main-menu handlers for the purchasing form: each click builds a dialog form and shows it
' modally, so the handler resumes only after the user closes it. The handlers pass state to the
' opened forms through shared variables such as modStaRep, modRep, modTip, ModBan, modAc and
' mStaReq. These are assigned after the form is constructed and before ShowDialog, and some
' handlers reset them afterwards. A few handlers refresh main-form state once their dialog closes,
' such as the period label and the accounting connection. PruebaConexion_BDPdv tests the cnnBDPdv
' connection and records the outcome in the first character of mVecCnx.
Option Strict Off
Option Explicit On 

Imports System.Data
Imports System.Data.SqlClient
Imports System.Management
Imports System.Security.Cryptography.MD5CryptoServiceProvider
Imports System.IO
Imports System.Drawing
Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports System.ServiceModel

Namespace SelraRix
Partial Public Class frmOrd_MenuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns an empty string when the connection opens or is already open, otherwise the
    ''' exception message, so callers test for an empty result rather than a Boolean.
    ''' </summary>
    Function PruebaConexion_BDPdv(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        ' The Mid statement overwrites the first character of mVecCnx in place without changing
        ' its length; clearing it to "0" first means a failed attempt leaves "0" behind.
        Mid(mVecCnx, 1, 1) = "0"
        ' When the connection is already open, no test is made and success is returned without
        ' touching the connection.
        If cnnBDPdv.State <> ConnectionState.Open Then
            Try
                ' The connection string is assigned on every attempt, immediately before Open.
                cnnBDPdv.ConnectionString = modstrCnnBDPdv
                ' The flag below becomes "1" only if Open returns without throwing.
                cnnBDPdv.Open()
                'SUCCESS
                Mid(mVecCnx, 1, 1) = "1"
                PruebaConexion_BDPdv = ""
            Catch e As Exception
                ' Any exception, not only a SQL error, becomes the return text, and the flag stays
                ' "0".
                PruebaConexion_BDPdv = e.Message
            Finally
                ' This runs on success too, so the connection is opened only to prove that it can
                ' be, and this function never leaves it open.
                cnnBDPdv.Close()
                cnnBDPdv.Dispose()
            End Try
        Else
            PruebaConexion_BDPdv = ""
        End If
    End Function

#Region "Menu Compras"

    Private Sub OrdenDeCompraToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OrdenDeCompraToolStripMenuItem.Click
        ' Every handler here follows the same shape: a wait cursor while the dialog form is
        ' constructed, a modal ShowDialog, then the default cursor once the dialog has closed.
        Cursor.Current = Cursors.WaitCursor
        Dim frmOrdNvo As New frmOrd_OrdenesDeCompra
        ' This is assigned after New, so the dialog's constructor still sees the previous value;
        ' only code running during ShowDialog, such as Load, sees 0.
        mStaReq = 0
        frmOrdNvo.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub InsumosEnConcursoAltToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsumosEnConcursoAltToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmNvo As New frmOrd_AltaConcursoIns
        frmNvo.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ProveedoresEnConcursoAltToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProveedoresEnConcursoAltToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmNvo As New frmOrd_AltaConcursoPrv
        frmNvo.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub CotizacionesDeConsursoAltToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CotizacionesDeConsursoAltToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmNvo As New frmOrd_AltaCotiza
        frmNvo.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub
#End Region

#Region "Menu Tablas"
    
    ''' <summary>
    ''' The table maintenance handlers set no shared variables, so from this form's side each dialog
    ''' needs nothing beyond being shown.
    ''' </summary>
    Private Sub InsumosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsumosToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmNvo As New frmOrd_AltaInsMp
        frmNvo.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ProveedoresToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProveedoresToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmNvo As New frmOrd_AltaProv
        frmNvo.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub AlmacenesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlmacenesToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmNvo As New frmOrd_AltaAlm
        frmNvo.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub CiudadesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CiudadesToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmNvo As New frmOrd_AltaCiudades
        frmNvo.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub TablasDeIvaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TablasDeIvaToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmNvo As New frmOrd_AltaIva
        frmNvo.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub GruposToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GruposToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmNvo As New frmOrd_AltaGrupos
        frmNvo.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub SeleccionesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SeleccionesToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmNvo As New frmOrd_AltaSel2
        frmNvo.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub AgrupacionesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AgrupacionesToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmNvo As New frmOrd_AltaAgrupaciones
        frmNvo.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub
    
#End Region

#Region "Reportes Altas"

    Private Sub InsumosToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsumosToolStripMenuItem1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmNvo As New frmOrd_ConsultaInsumos
        ' modStaRep is 1 only while this report dialog is open: it is set after construction and
        ' put back to 0 once ShowDialog returns.
        modStaRep = 1
        ' modTip is set to 4 here but not reset afterwards, so it keeps that value until another
        ' handler, such as the purchase-order report, assigns it again.
        modTip = 4
        frmNvo.ShowDialog()
        modStaRep = 0
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same pattern as the insumos report, without touching modTip.
    ''' </summary>
    Private Sub ProveedoresToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProveedoresToolStripMenuItem1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmNvo As New frmOrd_ConsultaProveedores
        modStaRep = 1
        frmNvo.ShowDialog()
        modStaRep = 0
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub AlmacenesToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlmacenesToolStripMenuItem1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmNvo As New frmord_ConsultaAlmacen
        modStaRep = 1
        frmNvo.ShowDialog()
        modStaRep = 0
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub CiudadesToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CiudadesToolStripMenuItem1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmNvo As New frmOrd_ConsultaCiudades
        modStaRep = 1
        frmNvo.ShowDialog()
        modStaRep = 0
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub TablasDeIvaToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TablasDeIvaToolStripMenuItem1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmNvo As New frmOrd_ConsultarIvas
        modStaRep = 1
        frmNvo.ShowDialog()
        modStaRep = 0
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub GruposToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GruposToolStripMenuItem1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmNvo As New frmOrd_ConsultaGrupos
        modStaRep = 1
        frmNvo.ShowDialog()
        modStaRep = 0
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub SeleccionesToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SeleccionesToolStripMenuItem1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmNvo As New frmOrd_ConsultaSelecciones
        modStaRep = 1
        ' modAc is zeroed both before and after the dialog, so nothing the dialog leaves in it
        ' carries over to later code.
        modAc = 0
        frmNvo.ShowDialog()
        modAc = 0
        modStaRep = 0
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub AgrupacionesToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AgrupacionesToolStripMenuItem1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmNvo As New frmOrd_ConsultarAgrupaciones
        modStaRep = 1
        ' ModBan is zeroed before showing but, unlike modStaRep, is not reset after the dialog
        ' closes.
        ModBan = 0
        frmNvo.ShowDialog()
        modStaRep = 0
        Cursor.Current = Cursors.Default
    End Sub

#End Region

#Region "Reportes Compras"

    Private Sub InsumosEnConcursoRepToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsumosEnConcursoRepToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmNvo As New frmOrd_ConsultarConcursos
        modStaRep = 1
        ' frmOrd_ConsultarConcursos also serves the contest-analysis item, and modRep is what
        ' tells the two apart: 10 here, 18 there.
        modRep = 10
        ModBan = 0
        frmNvo.ShowDialog()
        modStaRep = 0
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ProveedoresEnConcursoRepToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProveedoresEnConcursoRepToolStripMenuItem.Click
        ' As with the other contest reports, ModBan is reset to 0 before opening and modStaRep
        ' brackets the dialog.
        Cursor.Current = Cursors.WaitCursor
        Dim frmNvo As New frmOrd_ConsultarConcPrv
        modStaRep = 1
        ModBan = 0
        frmNvo.ShowDialog()
        modStaRep = 0
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub CotizacionesDeProveedoresRepToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CotizacionesDeProveedoresRepToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmNvo As New frmOrd_ConsultarCotizaciones
        modStaRep = 1
        ModBan = 0
        frmNvo.ShowDialog()
        modStaRep = 0
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ComparativoDePreciosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComparativoDePreciosToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmNvo As New frmOrd_ConsultarComparativo
        modStaRep = 1
        ModBan = 0
        frmNvo.ShowDialog()
        modStaRep = 0
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub OrdenesDeCompraRepToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OrdenesDeCompraRepToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmNvo As New frmOrd_ConsultarOrdCom
        ' This report path sets modRep and modTip to 0 and leaves modStaRep untouched, unlike the
        ' other report handlers.
        modRep = 0
        modTip = 0
        frmNvo.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub AnalisisDeConcursosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnalisisDeConcursosToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmNvo As New frmOrd_ConsultarConcursos
        modStaRep = 1
        ModBan = 0
        ' Same form as the insumos-in-contest report, selected by modRep = 18 instead of 10.
        modRep = 18
        frmNvo.ShowDialog()
        modStaRep = 0
        Cursor.Current = Cursors.Default
    End Sub
#End Region

#Region "Menu Mantenimiento"

    Private Sub ParámetrosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ParámetrosToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmNvo As New frmOrd_ManParametros
        frmNvo.ShowDialog()
        ' Called every time the parameters dialog closes, whether or not anything was saved in it.
        Conexion_a_Contabilidad()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub DefinirToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DefinirToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmNvo As New frmOrd_ManPeriodo
        frmNvo.ShowDialog()
        ' The month name and last day are recomputed after the period dialog closes, and the label
        ' is then refreshed from modNomMes; unlike the toolbar handler, modMesOpe is not padded
        ' first and there is no Try.
        Call Nombre_Mes()
        Call Calcular_UltDia()
        lblNomMes.Text = modNomMes
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ModificarOCToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModificarOCToolStripMenuItem1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmNvo As New frmOrd_ManModOrdCom
        frmNvo.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub BorrarOcToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorrarOcToolStripMenuItem1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmNvo As New frmOrd_ManBorOrdCom
        frmNvo.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub BorrarConcursosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorrarConcursosToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmNvo As New frmOrd_ManBorConc
        ' modRep is set to 10 before the delete-contest dialog, the same value the contest report
        ' handler uses.
        modRep = 10
        frmNvo.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ConsultarSeguridadToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarSeguridadToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmNvo As New frmOrd_ConsultaSeguridad
        frmNvo.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub BorrarSeguridadToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorrarSeguridadToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmNvo As New frmOrd_BorrarSeguridad
        frmNvo.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ACercaDeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ACercaDeToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmNvo As New frmOrd_AcercaDe
        frmNvo.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

#End Region

#Region "Menu Herramientas"
    
    Private Sub OrdenesDeCompraToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OrdenesDeCompraToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmNvo As New frmOrd_OrdenesDeCompra
        ' Same action as the Compras menu's purchase-order item, including the reset of mStaReq.
        mStaReq = 0
        frmNvo.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

#End Region

#Region "Barra de botones"

    Private Sub PeríodoToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PeríodoToolStripMenuItem1.Click
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim frmFecha As New frmOrd_ManPeriodo

            frmFecha.ShowDialog()
            ' The label is set here from the current modNomMes and set again below after the
            ' recalculation.
            lblNomMes.Text = modNomMes
            ' Left-pads the trimmed month to two digits: "3" gives StrDup(1, "0") & "3" = "03",
            ' and "12" stays "12"; a value longer than two characters makes StrDup's count
            ' negative, which throws ArgumentException and lands in the Catch.
            modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim
            ' The padding is done before these two calls.
            Call Nombre_Mes()
            Call Calcular_UltDia()
            lblNomMes.Text = modNomMes
        Catch ex As Exception
            ' Any failure, including one from the padding, is shown to the user, and the cursor is
            ' still restored below.
            MessageBox.Show(ex.Message)
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub CalculadoraToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalculadoraToolStripMenuItem.Click
        ' The path is built by plain concatenation, so strPF and strDirSie must already carry the
        ' separators between them; no wait cursor is set because Process.Start returns without
        ' waiting for the program.
        strPathCalc = strPF & strDirSie & "\Compras\Calc.exe"

        Try
            ' A missing or unstartable executable throws here and is reported in an error box
            ' instead of ending the handler with an unhandled exception.
            System.Diagnostics.Process.Start(strPathCalc)
        Catch eRun As Exception
            MessageBox.Show(eRun.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

#Region "Manuales"

    Private Sub ManualDeoperaciónToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManualDeoperaciónToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' Both shared values are set before Proc_ManualUsuario is called, and this handler passes
        ' nothing else to it.
        modManualSis = "Man_OrdenesDeCompra.pdf"
        modPathMan = "/SierraDocumentacion/Sierra/Manuales/Software/Operacion/"
        Try
            ' Any exception is swallowed silently, so a failed open gives the user no message; the
            ' cursor is still reset afterwards.
            claManUsu.Proc_ManualUsuario()
        Catch Ex As Exception
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ManualDeactualizacionesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManualDeactualizacionesToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' Same flow as the operation manual, with a different file name and folder.
        modManualSis = "Act_OrdenesDeCompra.pdf"
        modPathMan = "/SierraDocumentacion/Sierra/Actualizaciones/Operacion/"
        Try
            claManUsu.Proc_ManualUsuario()
        Catch Ex As Exception
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' VBFixedString only fixes the record length used by Visual Basic file functions such as
    ''' FilePut and FileGet; the string held in Linea is not cut to two characters in memory.
    ''' </summary>
    Structure CARPETA
        <VBFixedString(2)> Dim Linea As String
    End Structure

#End Region

End Class
End Namespace
