Imports System.Data.SqlClient

Namespace SelraRix
Partial Public Class frmOrd_MenuPrincipal
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "

    'Requerido por el Diseñador de Windows Forms
    Public Sub New()
        MyBase.New()

        frmMsgConecSql = New frmOrd_MsgConecSql()
        cnnBDOpe = New SqlConnection()
        cnnBDCxp = New SqlConnection()
        cnnBDDot = New SqlConnection()
        cnnBDPdv = New SqlConnection()
        cnnBDCnt = New SqlConnection()
        cnnBDSEG = New SqlConnection()
        cnnBDAut = New SqlConnection()
        dapPdv = New SqlDataAdapter()
        dapOpe = New SqlDataAdapter()
        dapParametros = New SqlDataAdapter()
        dapVersion = New SqlDataAdapter()
        claLeerSSkey = New claseLeerSSkey()
        claValUtiKeyDoc = New claseValidaUtiKeyDoc()
        claLeerLicmacAdr = New claseLeerLicMacAdr()
        claManUsu = New claseManualUsuario()
        claLic = New claseLicenciamiento()
        claLicMacAdr = New claseMacAdr()
        claLicMacAdrVista = New claseMacAdrVista()
        ' Mid keeps the drive of the working directory, as in the other screens ("C:\SierraDocs").
        strPathDocs = Mid(CurDir(), 1, 2) & "\SierraDocs"
        ' Folder of ss.dat under Program Files; Load appends "ss.dat" directly, hence the last "\".
        strDirUti = "\Utilerias SIERRA\Utilerias de Base de Datos SQL\"
        strDirSie = modPathDirSie
        ' Leer_Opciones counts the first intMaxOpc positions of the options vector, which it fills
        ' to 100 positions when the user has none.
        intMaxOpc = 100
        ' Position of the options vector that asks for the operating year at start: the first one
        ' after the 33 menu positions that Autoriza_Opciones reads.
        intAA = 34
        ' OpePrm row of the parameters (as Actualizar_Periodo).
        strClave = "0001"
        ' Timer2 ticks once a second; every intSegundos ticks it starts the logo turn of Timer1.
        intSegundos = 60
        ' Teclas que la rejilla vacía de Mono no soporta (claseFiltroTeclasRejilla), para todas las pantallas.
        Application.AddMessageFilter(New claseFiltroTeclasRejilla)

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class
End Namespace
