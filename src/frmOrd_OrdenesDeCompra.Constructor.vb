' Sets up a Windows Forms form by first creating its SQL Server connections, commands, data
' adapters, datasets, tables and views as empty objects, then filling in fixed-size arrays and
' string and number settings, and only then building the designer-made controls. Every connection
' and command here starts without a connection string or command text, so other code in the class
' must configure them before any query runs. Dispose releases the designer component container and
' then hands cleanup to the base form.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient

Namespace SelraRix
Partial Public Class frmOrd_OrdenesDeCompra
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "

    'Requerido por el Diseñador de Windows Forms
    Public Sub New()
        ' The base Form constructor runs before any field below is assigned, so the window handle
        ' and control collection exist first.
        MyBase.New()

        ' Each SqlConnection is created with no connection string; SqlConnection.Open fails until
        ' one is set.
        cnnBDOpe = New SqlConnection()
        cnnBDOct = New SqlConnection()
        cnnBDOpeAge = New SqlConnection()
        cnnBDOpeAud = New SqlConnection()
        cnnBDOpeExi = New SqlConnection()
        cnnBDOpePrv = New SqlConnection()
        cnnBDOpeMov = New SqlConnection()
        cnnBDOpeIni = New SqlConnection()
        cnnBDOpeCom = New SqlConnection()
        cnnBDOpeDoc = New SqlConnection()
        cnnBDOpeCdx = New SqlConnection()
        cnnBDOpeCdx3 = New SqlConnection()
        cnnBDOpeCdxIns = New SqlConnection()
        cnnBDOpePorIva = New SqlConnection()
        cnnBDOpefolio = New SqlConnection()
        cnnBDOpePre = New SqlConnection()
        cnnBDOpeCli = New SqlConnection()
        cnnBDOpeIfi = New SqlConnection()
        cnnBDOpe2 = New SqlConnection()
        cnnBDOpeIns = New SqlConnection()
        cnnBDOpeCto = New SqlConnection()
        ' Helper and process objects are only instantiated here; no process is started and no
        ' dialog is shown by the constructor.
        claImpTxt = New claseImporteAtexto()
        proProc = New System.Diagnostics.Process()
        opfExplorador = New System.Windows.Forms.OpenFileDialog()
        ' The adapters, commands, datasets and views are created unlinked: no adapter has a select
        ' command, no view has a table, so filling or filtering depends on later setup.
        dapCnt = New SqlDataAdapter()
        dasCnt = New System.Data.DataSet()
        cmdCnt = New SqlCommand()
        davCnt = New System.Data.DataView()
        dapIfi = New SqlDataAdapter()
        cmdIfi = New SqlCommand()
        dasIfi = New System.Data.DataSet()
        dapCli = New SqlDataAdapter()
        cmdCli = New SqlCommand()
        dasCli = New System.Data.DataSet()
        dapOc = New SqlDataAdapter()
        cmdOc = New SqlCommand()
        dasOc = New System.Data.DataSet()
        davOc = New System.Data.DataView()
        datOc = New System.Data.DataTable()
        cmdSum = New SqlCommand()
        cmdMov = New SqlCommand()
        dasMov = New System.Data.DataSet()
        dapMov = New SqlDataAdapter()
        davMov = New System.Data.DataView()
        datMov = New System.Data.DataTable()
        dapZon = New SqlDataAdapter()
        cmdZon = New SqlCommand()
        dasZon = New System.Data.DataSet()
        cmdAge = New SqlCommand()
        dasAge = New System.Data.DataSet()
        dapAge = New SqlDataAdapter()
        davPre = New System.Data.DataView()
        dapPre = New SqlDataAdapter()
        dasPre = New System.Data.DataSet()
        datPre = New System.Data.DataTable()
        cmdPre = New SqlCommand()
        cmdIni = New SqlCommand()
        dasIni = New System.Data.DataSet()
        dapIni = New SqlDataAdapter()
        davIni = New System.Data.DataView()
        datIni = New System.Data.DataTable()
        dapIns = New SqlDataAdapter()
        cmdIns = New SqlCommand()
        dasIns = New System.Data.DataSet()
        davCdx = New System.Data.DataView()
        dapCdx = New SqlDataAdapter()
        dasCdx = New System.Data.DataSet()
        datCdx = New System.Data.DataTable()
        cmdCdx = New SqlCommand()
        davCdx2 = New System.Data.DataView()
        dapCdx2 = New SqlDataAdapter()
        dasCdx2 = New System.Data.DataSet()
        datCdx2 = New System.Data.DataTable()
        cmdCdx2 = New SqlCommand()
        davCdx3 = New System.Data.DataView()
        dapCdx3 = New SqlDataAdapter()
        dasCdx3 = New System.Data.DataSet()
        datCdx3 = New System.Data.DataTable()
        cmdCdx3 = New SqlCommand()
        davAud = New System.Data.DataView()
        dapAud = New SqlDataAdapter()
        dasAud = New System.Data.DataSet()
        datAud = New System.Data.DataTable()
        cmdAud = New SqlCommand()
        davCdxIns = New System.Data.DataView()
        dapCdxIns = New SqlDataAdapter()
        dasCdxIns = New System.Data.DataSet()
        datCdxIns = New System.Data.DataTable()
        cmdCdxIns = New SqlCommand()
        dapAlm = New SqlDataAdapter()
        cmdAlm = New SqlCommand()
        dasAlm = New System.Data.DataSet()
        dapOpe = New SqlDataAdapter()
        cmdOpe = New SqlCommand()
        dasOpe = New System.Data.DataSet()
        dapOct = New SqlDataAdapter()
        cmdOct = New SqlCommand()
        dasOct = New System.Data.DataSet()
        davOct = New System.Data.DataView()
        dapOpeExi = New SqlDataAdapter()
        cmdOpeExi = New SqlCommand()
        dasOpeExi = New System.Data.DataSet()
        dapDoc = New SqlDataAdapter()
        cmdDoc = New SqlCommand()
        dasDoc = New System.Data.DataSet()
        dapCompras = New SqlDataAdapter()
        cmdCompras = New SqlCommand()
        dasCompras = New System.Data.DataSet()
        dapCiudades = New SqlDataAdapter()
        cmdCiudades = New SqlCommand()
        cmdDatos = New SqlCommand()
        cmdIva = New SqlCommand()
        dasIva = New System.Data.DataSet()
        dapIva = New SqlDataAdapter()
        cmdPorIva = New SqlCommand()
        dasPorIva = New System.Data.DataSet()
        dapPorIva = New SqlDataAdapter()
        dapProveedores = New SqlDataAdapter()
        cmdProveedores = New SqlCommand()
        dasProveedores = New System.Data.DataSet()
        dapSel = New SqlDataAdapter()
        cmdSel = New SqlCommand()
        dasSel = New System.Data.DataSet()
        datSel = New System.Data.DataTable()
        davSel = New System.Data.DataView()
        dapGpo = New SqlDataAdapter()
        cmdGpo = New SqlCommand()
        dasGpo = New System.Data.DataSet()
        ' New String(10) {} gives 11 slots, indexes 0 through 10, each Nothing until assigned.
        MsgErr = New String(10) {}
        strZfac = "ZFACTURA"
        ' Like MsgErr, this array holds 11 CheckBox references, all Nothing, so nothing appears on
        ' the form until controls are created and stored in it.
        ctrlSel = New System.Windows.Forms.CheckBox(10) {}
        ' intMax is 10, matching the highest index of ctrlSel, and strMax is the same value
        ' zero-padded to three digits.
        intMax = 10
        strMax = "010"
        cnnBDCnt = New SqlConnection()
        cnnBDCnt2 = New SqlConnection()
        cnnBDCntCdx = New SqlConnection()
        cnnBDCntNomCta = New SqlConnection()
        cnnBDCntfolio = New SqlConnection()
        cmdNomCta = New SqlConnection()
        dapCuenta = New SqlDataAdapter()
        cmdCuenta = New SqlCommand()
        dapDoc2 = New SqlDataAdapter()
        cmdDoc2 = New SqlCommand()
        dasDoc2 = New System.Data.DataSet()
        davDoc2 = New System.Data.DataView()
        dapPol = New SqlDataAdapter()
        cmdPol = New SqlCommand()
        dapNivInf = New SqlDataAdapter()
        cmdNivInf = New SqlCommand()
        ' The trailing space lets arguments be appended directly, for example strIncFolio & "5"
        ' gives "EXEC dbo.sp_FolioOco 5".
        strIncFolio = "EXEC dbo.sp_FolioOco "
        cmdFolio = New SqlCommand()
        ' CStr(0) yields "0", so the text and numeric movement-type fields start out at the same
        ' value.
        strTipoMov = CStr(0)
        intTipMov = 0
        ' intMaxOpc is 6, the highest index of the seven-slot ctrlMenu array created next.
        intMaxOpc = 6
        ctrlMenu = New System.Windows.Forms.MenuItem(6) {}
        claRegSeg = New claseRegistraSeguridad()
        proLoc = New System.Diagnostics.Process()
        ' The path begins with a backslash and has no drive letter, so it is kept relative to a
        ' drive root.
        strDirUti = "\Utilerias SIERRA\Utilerias de Base de Datos SQL"
        ' Mid(CurDir(), 1, 2) keeps the first two characters of the current directory, for example
        ' "C:\Programs" gives "C:" and the result "C:\SierraDocs"; it is read once, when the form
        ' is constructed.
        strPathDocs = Mid(CurDir(), 1, 2) & "\SierraDocs"
        bLoad = True
        ' String(7) gives 8 slots, indexes 0 through 7; this is the last field set before
        ' InitializeComponent, so code that runs while the controls are being built already finds
        ' every field above assigned.
        strDia = New String(7) {}

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregue cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are disposed only when disposing is True; when the call comes from
        ' finalization, they are left alone.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs in both cases so the form's own resources are still released.
        MyBase.Dispose(disposing)
    End Sub

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Puede modificarse empleando el Diseñador de Windows Forms. 
    'No lo modifique con el editor de código.
#End Region

End Class
End Namespace
