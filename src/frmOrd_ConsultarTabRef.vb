' A lookup form that loads one of three result sets into a grid according to modAc, narrows it as
' the user types, and passes the chosen row's aZon and aSel back through module variables before
' closing. The database is queried only once, on load. After that, every filter change works on
' the in-memory DataView through RowFilter. The print button hands that same filtered view to a
' report form and then calls Registra_seguridad. Module-level variables such as modAc, modStaRep,
' modZon, modSel, modStrFiltro and modDataView carry all input and output.
#Region "Imports"
Imports System.Data.SqlClient
#End Region

Namespace SelraRix
Public Class frmOrd_ConsultarTabRef

#Region "Declaraciones"

    Private claExhibeLogo As New claseExhibeLogo
    Dim cnnBDOpe As New SqlConnection
    Dim dapTri As New SqlDataAdapter
    Dim dasTri As New DataSet
    Dim cmdTri As New SqlCommand
    Dim strTri As String
    Dim davTri As New DataView
    Dim datTri As New DataTable

    Private claRegSeg As New claseRegistraSeguridad
    Private strFiltro, strFilNombre As String

#End Region

    ''' <summary>
    ''' Exhibe_grid must run before any filtering, because it is the only place davTri is bound to
    ''' the loaded table.
    ''' </summary>
    Private Sub frmCnt_ConsultaTri_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        'inicializaciones  
        modClaveTri = ""
        Inicializar_filtros()
        Exhibe_grid()
        Tool_tips()
        modStrSort = ""
        txtNombre.Focus()

        ' When modStaRep is 1, only the toolbar insert is disabled; double-clicking a row still
        ' assigns the values and closes the form.
        If modStaRep = 1 Then
            InsertarToolStripButton.Enabled = False
        End If

        ' redimensiona forma 
        Dim clase_resize_form As New claseResizeForm
        clase_resize_form.ResizeForm(Me, mWidht, mHeight)
        ' ResizeGrid takes no argument, so the grid is handed to it through mGrd first.
        mGrd = grdTri
        clase_resize_form.ResizeGrid()

        CenterToScreen()

        'exhibe logo
        Dim clase_logo_sierra As New claseLogoSierra
        clase_logo_sierra.clase_ExhibeLogo()

        ' Failures while loading the logo or the icon are swallowed, so the form still opens
        ' without them.
        Try

            PicLogo.Image = clase_logo_sierra.clase_picLogo1c

        Catch exc As Exception

        End Try

        Try

            Icon = clase_logo_sierra.clase_icon

        Catch exc As Exception

        End Try

        txtNombre.Focus()

    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged

        Procesa_grid()

    End Sub

    Private Sub grdTri_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdTri.Click, grdTri.CurrentCellChanged

        ' CurrentRowIndex is -1 when there is no current row; otherwise the whole row is
        ' highlighted after a click or a cell change.
        If Not grdTri.CurrentRowIndex = -1 Then grdTri.Select(grdTri.CurrentRowIndex)

    End Sub

    Private Sub grdTri_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdTri.DoubleClick
        If Not grdTri.CurrentRowIndex = -1 Then
            Asigna_campos()
            Me.Close()
        End If

    End Sub

#Region "Funciones y procedimientos"

    Private Sub Procesa_grid()

        Ejecuta_Proceso()
        grdTri.DataSource = davTri

    End Sub

    Private Sub Ejecuta_Proceso()

        ' With modAc 0 the vwTri2 rows are matched on aDes, and with any other value on aNom.
        ' Quotes are doubled after Texto_Like runs. If it left "O'Ne" unchanged, the filter would
        ' be (aNom LIKE '*O''Ne*').
        If modAc = 0 Then
            strFilNombre = "(aDes LIKE '*" & Replace(Texto_Like(txtNombre.Text), "'", "''") & "*')"
        Else
            strFilNombre = "(aNom LIKE '*" & Replace(Texto_Like(txtNombre.Text), "'", "''") & "*')"
        End If
        strFiltro = ""

        ' Empty text leaves strFiltro as "", which clears RowFilter and shows every row.
        If txtNombre.Text <> "" Then strFiltro = strFilNombre
        davTri.RowFilter = strFiltro
        modStrFiltro = strFiltro

    End Sub

    Private Sub Inactivar_campos()

        grdTri.Enabled = False
        NuevoToolStripButton.Enabled = False
        InsertarToolStripButton.Enabled = False

    End Sub

    Private Sub Asigna_campos()

        ' The row index is taken from the grid, but the row is read from davTri. This lines up
        ' because the grid is bound to that same filtered and sorted view.
        modZon = davTri(grdTri.CurrentRowIndex)("aZon").ToString.Trim
        modSel = davTri(grdTri.CurrentRowIndex)("aSel").ToString.Trim

    End Sub

    Private Sub Tool_tips()

        ToolTip1.SetToolTip(grdTri, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")

    End Sub

    Private Sub Exhibe_grid()

        Try

            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            ' Cases 1 and 2 alias their columns to the same names, so the filter and Asigna_campos
            ' work on either result set.
            Select Case modAc

                Case 0 'consulta las dos

                    strTri = "SELECT * FROM vwTri2 "

                Case 1 'consulta Contable

                    strTri = "SELECT OpeTri.OpeTri_Clave AS aCve, " & _
                      "OpeTri.OpeTri_Zon AS aZon, OpeZon.OpeZon_Des AS aDzo, " & _
                      "OpeTri.OpeTri_Sel AS aSel, OpeAci.OpeAci_Desc AS aDse, " & _
                      "OpeTri.OpeTri_Cta AS aCta, OpeTri.OpeTri_Nom AS aNom, " & _
                      "OpeTri.OpeTri_Imp AS aImp, OpeTri.OpeTri_Ct2 AS aCt2, " & _
                      "OpeTri.OpeTri_Nc2 AS aNc2 " & _
                      "FROM OpeTri INNER JOIN OpeZon ON OpeTri.OpeTri_Zon = OpeZon.OpeZon_Cve " & _
                      "INNER JOIN OpeAci ON OpeTri.OpeTri_Sel = OpeAci.OpeAci_Clave "

                Case 2 'consulta del Control de Activos

                    strTri = "SELECT OpeTrc.OpeTrc_Clave AS aCve, " & _
                      "OpeTrc.OpeTrc_Zon AS aZon, OpeZon.OpeZon_Des AS aDzo, " & _
                      "OpeTrc.OpeTrc_Sel AS aSel, OpeAcc.OpeAcc_Desc AS aDse, " & _
                      "OpeTrc.OpeTrc_Cta AS aCta, OpeTrc.OpeTrc_Nom AS aNom, " & _
                      "OpeTrc.OpeTrc_Imp AS aImp, OpeTrc.OpeTrc_Ct2 AS aCt2, " & _
                      "OpeTrc.OpeTrc_Nc2 AS aNc2 " & _
                      "FROM OpeTrc INNER JOIN OpeZon ON OpeTrc.OpeTrc_Zon = OpeZon.OpeZon_Cve " & _
                      "INNER JOIN OpeAcc ON OpeTrc.OpeTrc_Sel = OpeAcc.OpeAcc_Clave "

            End Select

            dapTri.SelectCommand = New SqlClient.SqlCommand(strTri, cnnBDOpe)

            dasTri = New DataSet()
            dapTri.Fill(dasTri, "tabTri")
            datTri = dasTri.Tables("tabTri")

            If Not dasTri Is Nothing Then

                davTri = New DataView
                davTri = dasTri.Tables("tabTri").DefaultView
                grdTri.DataSource = davTri

            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            ' The dataset is disposed after the view is taken from it. The table stays reachable
            ' through davTri and keeps feeding the grid.
            dapTri.Dispose()
            dasTri.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

    Private Sub Inicializar_filtros()

        txtNombre.Text = ""

    End Sub

    ''' <summary>
    ''' Blank or whitespace-only input becomes the literal NULL. Otherwise quotes are doubled, the
    ''' value is trimmed and it is wrapped in quotes, so "  ab'c " becomes 'ab''c'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If

    End Function

#End Region

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click

        Cursor.Current = Cursors.WaitCursor

        ' Clearing the text and reapplying the filter brings back all rows.
        Inicializar_filtros()
        Procesa_grid()

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click

        ' If there is no current row, reading davTri at -1 throws; the error is swallowed and the
        ' form stays open.
        Try
            Asigna_campos()
            Me.Close()

        Catch exc As Exception

        End Try

    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click

        Cursor.Current = Cursors.WaitCursor

        Try

            ' modDataView is given davTri itself, so it holds whatever filter and sort are active
            ' when printing starts.
            modRep = 52
            modDataView = davTri

            Dim rptImpReportes As New frmOrd_ImpReportes
            rptImpReportes.ShowDialog()
            rptImpReportes.Dispose()

            ' strTipo and strActividad must be set before Registra_seguridad is called, and this
            ' runs only after the report dialog has closed.
            strTipo = "R"
            strActividad = "Reporte: Zonas."
            Registra_seguridad()

        Catch exc As Exception

        End Try

        Cursor.Current = Cursors.Default

    End Sub

End Class
End Namespace
