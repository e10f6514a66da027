' Declares the controls and the class-level working state of the Windows Forms window
' frmOrd_ManModOrdCom in the SelraRix namespace. Controls are declared WithEvents, so methods of
' the class can attach to their events with Handles clauses. The other fields are private to the
' class and live as long as the form, so every method of the form reads and overwrites the same
' readers, strings, counters and totals instead of passing them as arguments. A SqlDataReader
' keeps its connection busy until it is closed, so a reader held in one of these fields must be
' closed before another command runs on that connection, unless multiple active result sets are
' enabled.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports ClaseControlesEstandar
Imports SelraRix.modListadoDocFechas
Imports SelraRix.modListadoDocFech
Imports SelraRix.modListadoDocOrd
Imports SelraRix.modListadoDocOrdDet
Imports SelraRix.modListadoDoctosCancelados
Imports SelraRix.modGraficas
Imports SelraRix.modGraficasProm
Imports SelraRix.modListadoGraficas
Imports dllValidaOrdenCompra


Namespace SelraRix

    Partial Public Class frmOrd_ManModOrdCom
        Inherits System.Windows.Forms.Form

#Region "Codigo generado por el Diseñador de Windows Forms "

        ''' <summary>
        ''' Holds Nothing until it is assigned; as an IContainer it can own components so that they
        ''' are disposed together.
        ''' </summary>
        Private components As System.ComponentModel.IContainer
        Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
        Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
        Friend WithEvents Label2 As System.Windows.Forms.Label
        Friend WithEvents Label4 As System.Windows.Forms.Label
        Friend WithEvents Label7 As System.Windows.Forms.Label
        Friend WithEvents Label8 As System.Windows.Forms.Label
        Friend WithEvents dtpFec As System.Windows.Forms.DateTimePicker
        Friend WithEvents Label16 As System.Windows.Forms.Label
        Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
        Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
        Friend WithEvents Label11 As System.Windows.Forms.Label
        Friend WithEvents Label19 As System.Windows.Forms.Label
        Friend WithEvents Label20 As System.Windows.Forms.Label
        Friend WithEvents Label25 As System.Windows.Forms.Label
        Friend WithEvents btnBorrar As System.Windows.Forms.Button
        Friend WithEvents Label9 As System.Windows.Forms.Label
        Friend WithEvents txtIns As System.Windows.Forms.TextBox
        Friend WithEvents txtTipIns As System.Windows.Forms.TextBox
        Friend WithEvents Label14 As System.Windows.Forms.Label
        Friend WithEvents Label17 As System.Windows.Forms.Label
        Friend WithEvents lblUni As System.Windows.Forms.Label
        Friend WithEvents Label26 As System.Windows.Forms.Label
        Friend WithEvents Label27 As System.Windows.Forms.Label
        Friend WithEvents Label6 As System.Windows.Forms.Label
        Friend WithEvents cmbTip As System.Windows.Forms.ComboBox
        Friend WithEvents chkIva As System.Windows.Forms.CheckBox
        Friend WithEvents lblIva As System.Windows.Forms.Label
        Friend WithEvents Label15 As System.Windows.Forms.Label
        Friend WithEvents radD As System.Windows.Forms.RadioButton
        Friend WithEvents radP As System.Windows.Forms.RadioButton
        Friend WithEvents lblMon As System.Windows.Forms.Label
        Friend WithEvents lblPrv As System.Windows.Forms.Label
        Friend WithEvents fraMon As System.Windows.Forms.GroupBox
        Friend WithEvents txtCan As System.Windows.Forms.TextBox
        Friend WithEvents txtUni As System.Windows.Forms.TextBox
        Friend WithEvents lblTot As System.Windows.Forms.Label
        Friend WithEvents lblSub As System.Windows.Forms.Label
        Friend WithEvents lblPorIva As System.Windows.Forms.Label
        Friend WithEvents txtIva As System.Windows.Forms.TextBox
        Friend WithEvents cmnuAlm As System.Windows.Forms.ContextMenu
        Friend WithEvents mnuConAlm As System.Windows.Forms.MenuItem
        Friend WithEvents btnGrabar As System.Windows.Forms.Button
        Friend WithEvents txtTabIva As ControlTextBoxEntero.clase_TextBoxEntero
        Friend WithEvents cmnuIva As System.Windows.Forms.ContextMenu
        Friend WithEvents mnuConIva As System.Windows.Forms.MenuItem
        Friend WithEvents mnuAltIva As System.Windows.Forms.MenuItem
        Friend WithEvents txtFac As ControlTextBoxString.clase_TextBoxString
        Friend WithEvents txtPrv As ControlTextBoxEntero.clase_TextBoxEntero
        Friend WithEvents cmnuPrv As System.Windows.Forms.ContextMenu
        Friend WithEvents mncPrv As System.Windows.Forms.MenuItem
        Friend WithEvents mnuAltPrv As System.Windows.Forms.MenuItem
        Friend WithEvents lblDom As System.Windows.Forms.Label
        Friend WithEvents lblCiu As System.Windows.Forms.Label
        Friend WithEvents Label18 As System.Windows.Forms.Label
        Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
        Friend WithEvents cmnuIns As System.Windows.Forms.ContextMenu
        Friend WithEvents mnuConIns As System.Windows.Forms.MenuItem
        Friend WithEvents mnuAltIns As System.Windows.Forms.MenuItem
        ''' <summary>
        ''' Declared Public, unlike the Friend controls above, so code outside the assembly can
        ''' reach it too.
        ''' </summary>
        Public WithEvents imlToolBar As System.Windows.Forms.ImageList
#End Region

        ''' <summary>
        ''' A class-level Dim declares a private field. Each SqlDataReader is Nothing until it is
        ''' assigned a reader, and reading from it before then throws NullReferenceException.
        ''' </summary>
        Dim darCnt As SqlDataReader
        Dim strCnt As String
        Dim darIns As SqlDataReader
        Dim strIns As String
        Dim strCdx As String
        Dim darCdx As SqlDataReader
        Dim strMoc As String
        Dim darMoc As SqlDataReader
        Dim strCdx2 As String
        Dim darCdx2 As SqlDataReader
        Dim strCdxIns As String
        Dim darCdxIns As SqlDataReader
        Dim darAlm As SqlDataReader
        Dim strAlm As String
        Dim darOpe As SqlDataReader
        Dim strOpe As String
        Dim darDoc As SqlDataReader
        Dim strDoc As String
        Dim strDoc2 As String
        Dim darDoc2 As SqlDataReader
        Dim darCompras As SqlDataReader
        Dim strCompras As String
        Dim darCiudades As SqlDataReader
        Dim strCiudades As String
        Dim strDatos As String
        Dim darIva As SqlDataReader
        Dim strIva As String
        Dim darAge As SqlDataReader
        Dim strAge As String
        Dim darMov As SqlDataReader
        Dim strMov As String
        Dim darIni As SqlDataReader
        Dim strIni As String
        Dim darPorIva As SqlDataReader
        Dim strPorIva As String
        Dim darProveedores As SqlDataReader
        Dim strProveedores As String


        Dim darSel As SqlDataReader
        Dim strSel As String
        Dim darGpo As SqlDataReader
        Dim strGpo As String
        Dim darCuenta As SqlDataReader
        Dim strCuenta As String
        Dim darPol As SqlDataReader
        Dim strPol As String
        Dim darNivInf As SqlDataReader
        Dim strNivInf As String


        ''' <summary>
        ''' In a Dim list, one As clause types every name before it, so all three are Boolean and
        ''' start False.
        ''' </summary>
        Dim bolExisteDoc, bolError, _
        bolExisteCiu As Boolean
        ''' <summary>
        ''' intMensaje starts at 0. Respuesta is typed Object, so it can hold a value of any type
        ''' and starts as Nothing.
        ''' </summary>
        Dim intMensaje As Integer, Respuesta As Object
        ''' <summary>
        ''' All six are Integer and start at 0. As fields, they keep their last value between calls
        ''' rather than resetting on each call.
        ''' </summary>
        Dim intI, intReg, intDoc, intKont, intPre0, intPre1 As Integer
        ''' <summary>
        ''' Plain String fields that start as Nothing, not "".
        ''' </summary>
        Dim strGrupo, strTemporal, strCiu, _
        strSfa As String
        ''' <summary>
        ''' Both are Decimal and start at 0. Decimal stores base-10 fractions exactly, so 0.1 + 0.2
        ''' gives exactly 0.3, unlike Double.
        ''' </summary>
        Dim decIva, _
        decCto As Decimal
        ''' <summary>
        ''' The As String clause types only strTabIva, strTiv and strFechaG. The three names after
        ''' the comma are Decimal.
        ''' </summary>
        Dim strTabIva, strTiv, strFechaG As String, decPorIva, decTem, decIvaIns As Decimal

        ''' <summary>
        ''' All three are DataRow and start as Nothing, so reading a column from one before it is
        ''' assigned throws NullReferenceException.
        ''' </summary>
        Dim dr1, dr2, dr3 As DataRow

        ''' <summary>
        ''' Twelve names share the one As String clause across the line continuation, so all of them
        ''' start as Nothing.
        ''' </summary>
        Dim strCtaAlm, strCtaIva, strCtaPrv, strCtaPrv2, strNomIva, strNomPrv, strNomPrv2, strPrm, strCta, _
            strNom, strRef, strCon As String
        ''' <summary>
        ''' All five are Decimal and start at 0. Because they are fields, any total built up in them
        ''' carries over to the next call unless it is set back to 0 first.
        ''' </summary>
        Dim decDeb, decHab, decDebe, decHaber, decDif As Decimal

        Dim strNomCta As String

        ''' <summary>
        ''' All six are String and are Nothing until assigned; the &amp; operator treats Nothing as
        ''' an empty string when joining.
        ''' </summary>
        Dim strCtaM123, strCtaContab, strDesc, _
        strDescX, strCtaContabAnt, strCtaContabX As String

        ''' <summary>
        ''' All four are Boolean and start False, so a check that never assigns one reads as not
        ''' found.
        ''' </summary>
        Dim bolExisteNivInf, bolExisteCnt, bolExisteRegistro, bolExisteAge As Boolean

        ''' <summary>
        ''' strFolio and intFolio are separate fields of different types, and nothing in the
        ''' declarations links them, so each must be set on its own.
        ''' </summary>
        Dim strFolio As String
        Dim intFolio As Integer
        Dim intFolioCheque As Integer
        Dim intAut As Integer
        Dim intJ As Integer

        ''' <summary>
        ''' All seven are Decimal, start at 0, and keep their values between calls like the other
        ''' totals.
        ''' </summary>
        Dim decIni, decEnt, decSal, decCanInvFisicoInicial, decExi, decSur, decFem As Decimal

        ''' <summary>
        ''' All nine are String, staFac included despite its different prefix.
        ''' </summary>
        Dim strFiltro, strFilTip, strFilAlm, strFilIns, staFac, strMensaje, strEmail1, strNomAge, strTxt As String

        Dim strCveAge, strCveAlm, strUco As String

        ''' <summary>
        ''' Until assigned, bolExisteMoc is False, intCon is 0, strUem is Nothing and decEmp is 0.
        ''' </summary>
        Dim bolExisteMoc As Boolean
        Dim intCon As Integer
        Dim strUem As String
        Dim decEmp As Decimal

    End Class

End Namespace
