' Lists purchase contests and lets the user delete one, along with the line and supplier rows
' stored under the same key, or print a report. On load the contest list is read from vwCon into
' davDoc. The date pickers are limited to the range of OpeCon dates, and the grid is filtered by
' date range and folio prefix. Each filter change or grid click reloads the selected contest's
' header from OpeCon and its lines from vwMco, then recomputes the totals. Methods pass data
' through form fields rather than parameters: strClave carries the selected key, strDatos the SQL
' that Actualiza_datos runs, and the DataViews back the grids and the report.
Option Explicit On
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Text
Imports CrystalDecisions.Shared

Namespace SelraRix
Public Class frmOrd_ManBorConc
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reading methods set ConnectionString from modstrcnnBDOpe right before Open and close and
    ''' dispose the connection when done, so each call starts from a fresh connection. cnnBDOpe is
    ''' shared by Actualiza_datos and Leer_Factura, which are called one after another and each
    ''' close it before returning.
    ''' </summary>
    Dim cnnBDOpe, cnnBDOpeCoc, cnnBDOpeDoc, cnnBDOpeCdxIns As New System.Data.SqlClient.SqlConnection
    Dim cnnBDOpePorIva, cnnBDOpeIva, cnnBDOpeFec As New System.Data.SqlClient.SqlConnection
    Dim claImpTxt As New claseImporteAtexto
    Dim cmdSum As New SqlCommand
    Dim strSum As String
    Dim dapFec As New SqlDataAdapter
    Dim dasFec As New DataSet
    Dim cmdFec As New SqlCommand
    Dim strFec As String
    Dim davFec As New DataView
    Dim datFec As New DataTable
    Dim dapIns As New SqlDataAdapter
    Dim cmdIns As New SqlCommand
    Dim darIns As SqlDataReader
    Dim dasIns As New DataSet
    Dim strIns As String
    Dim davCdx As New DataView
    Dim dapCdx As New SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim datCdx As New DataTable
    Dim strCdx As String
    Dim cmdCdx As New SqlCommand
    Dim darCdx As SqlDataReader
    ''' <summary>
    ''' Report view for mode 18, filled by Leer_Concurso and filtered by Ejecuta_FiltroCoc.
    ''' </summary>
    Dim davCoc As New DataView
    Dim dapCoc As New SqlDataAdapter
    Dim dasCoc As New DataSet
    Dim datCoc As New DataTable
    Dim strCoc As String
    Dim cmdCoc As New SqlCommand
    Dim darCoc As SqlDataReader
    ''' <summary>
    ''' View shown in grdCdx with the lines of the contest on display; Convierte_a_Dolares edits its
    ''' rows in place and Calcula_total sums them.
    ''' </summary>
    Dim davCdxIns As New DataView
    Dim dapCdxIns As New SqlDataAdapter
    Dim dasCdxIns As New DataSet
    Dim datCdxIns As New DataTable
    Dim strCdxIns As String
    Dim cmdCdxIns As New SqlCommand
    Dim darCdxIns As SqlDataReader
    ''' <summary>
    ''' View of all contests behind grdDoc. Ejecuta_Filtro sets its RowFilter, and
    ''' grdDoc.CurrentRowIndex is used as an index into it to find the selected contest.
    ''' </summary>
    Dim davDoc As New DataView
    Dim dapDoc As New SqlDataAdapter
    Dim dasDoc As New DataSet
    Dim datDoc As New DataTable
    Dim strDoc As String
    Dim cmdDoc As New SqlCommand
    Dim darDoc As SqlDataReader
    Dim strDatos As String
    Dim cmdDatos As New SqlCommand
    Dim cmdIva As New SqlCommand
    Dim darIva As SqlDataReader
    Dim dasIva As New DataSet
    Dim dapIva As New SqlDataAdapter
    Dim strIva As String
    Dim cmdPorIva As New SqlCommand
    Dim darPorIva As SqlDataReader
    Dim dasPorIva As New DataSet
    Dim dapPorIva As New SqlDataAdapter
    Dim strPorIva As String
    Dim bolExisteDoc As Boolean
    Dim bolNuevoCdx As Boolean
    Dim bolError As Boolean
    Dim bolExisteAlm, bolExisteIva, bolExistePrv, bolExisteIns, bolExisteCiu As Boolean
    Dim intMensaje, intSta As Integer
    Dim Respuesta As Object
    Dim intI, intJ, intReg, intDoc As Integer
    Dim strGrupo, strTemporal, strCiu As String
    ''' <summary>
    ''' strClave is the key of the contest on display. Exhibe_Factura sets it from the current row,
    ''' and Leer_Factura, Leer_Cdx and the delete statements read it; Carga_Subtotal also overwrites
    ''' it while looping.
    ''' </summary>
    Dim strTip, strMon, strClave, strClaveIns, strSta As String
    Dim MsgErr(10) As String
    Dim strZfac As String = "ZFACTURA"
    Dim ctrlSel(10) As CheckBox
    ''' <summary>
    ''' Maximum for PBar1; Carga_Subtotal replaces it with the number of filtered contests before
    ''' calling Parametros_ProgressBar.
    ''' </summary>
    Dim intMax As Integer = 10
    Dim strMax As String = "010"
    Dim decIva, decPiv As Decimal
    Dim decTca, decCan, decUni, decExt As Decimal
    ''' <summary>
    ''' decTotIva comes from the contest header and is already divided by the exchange rate when the
    ''' contest is in dollars; Calcula_total adds it to decTotSub to get decTotTot.
    ''' </summary>
    Dim decTotSub, decTotIva, decTotTot As Decimal
    Dim decCto, decSur As Decimal
    Dim strTabIva, strTiv As String
    Dim decPorIva As Decimal
    Dim decTem, decSub As Decimal
    Dim DecTipCam, decTotal As Decimal
    Dim decOpt As Decimal
    Dim dr1, dr2 As DataRow
    Dim strFilNombre, strFilTipo, strFilFecha, strFilFac As String
    Dim strFilSta As String
    Dim strFiltro, strMsg As String
    Dim strFilZro As String
    Dim strFechaIni, strFechaFin, strOpt As String
    Dim strFecha1, strFecha2 As String
    Dim datFecha1, datFecha2 As DateTime

    '### # # # # # # # # # # # # D E C L A R A C  I O N E S # # ## #
    Dim claRegSeg As New claseRegistraSeguridad
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#End Region

    ''' <summary>
    ''' The order matters: Inicializar_Campos ends with Limite_Fechas, which sets the date pickers
    ''' that the filter in Procesa_grid reads. Exhibe_Docs must load davDoc before it is filtered,
    ''' and Exhibe_Factura reads the current row of the filtered list. The module lookup keys start
    ''' empty.
    ''' </summary>
    Private Sub frmCom_Compras_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        modClaveAlm = ""
        modClaveIva = ""
        modClavePrv = ""
        modClaveIns = ""
        lblNomMes.Text = modNomMes
        Msg_Error()
        Inicializar_Campos()
        Exhibe_Docs()
        CalcularToolStripButton.Enabled = True
        Procesa_grid()
        Exhibe_Factura()
        ' With no contest in the filtered list there is nothing to print; strClave is emptied so
        ' Leer_Cdx queries with NULL and finds no lines.
        If davDoc.Count <= 0 Then
            ImprimirToolStripButton.Enabled = False
            strClave = "" : Leer_Cdx() ' sin concursos, la rejilla de renglones queda ligada (vacía): sin ligar, en Mono se cae al dejar el foco
        End If

        ' Mode 18 is the contest-deletion screen, with the zero-option filter frame and no
        ' Calcular button; mode 10 keeps the designer defaults. ImprimirToolStripButton_Click uses
        ' the same value to decide what to print.
        Select Case modRep

            Case 18
                CalcularToolStripButton.Visible = False
                ImprimirToolStripButton.ToolTipText = "Imprimir"

                fraZro.Visible = True
                Text = "Sistema Ordenes de Compra - Borrar Concursos"

            Case 10

        End Select

        ' When modStaRep is 1 the form cannot delete.
        If modStaRep = 1 Then
            BorrarToolStripButton.Enabled = False
        End If

        '################################################################
        ' Dimensiona el Grid y el Form 


        Dim objResizeForm As New claseResizeForm

        ' ResizeGrid takes its target from the module field mGrd, so mGrd must be set to each grid
        ' before its call.
        objResizeForm.ResizeForm(Me, mWidht, mHeight)


        mGrd = grdDoc
        objResizeForm.ResizeGrid()

        mGrd = grdCdx
        objResizeForm.ResizeGrid()

        Me.CenterToScreen()


        'Exhibe el logo


        Dim objLg As New claseLogoSierra

        objLg.clase_ExhibeLogo()
        ' A missing logo or icon is ignored and the designer image stays.
        Try
            PicLogo.Image = objLg.clase_picLogo1c
        Catch ex As Exception

        End Try
        Try
            Me.Icon = objLg.clase_icon
        Catch ex As Exception

        End Try

    End Sub
    Private Sub frmCom_Compras_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed

    End Sub
    ''' <summary>
    ''' Deletes the contest whose key is in strClave, which is the one Exhibe_Factura last
    ''' displayed. The prompt shows its folio, date and strOpt so the user can check it, and it
    ''' defaults to No.
    ''' </summary>
    Private Sub Proceso_borrar()
        Respuesta = MessageBox.Show("Desea borrar el concurso: " & Chr(13) & "   " & txtFac.Text & "  " & dtpFec.Text & "  " _
                                    & strOpt & " ?." _
                                     & Chr(13) & "Seran borrados los proveedores concursantes, y " _
                                     & Chr(13) & "las cotizaciones presentadas.", "Aviso!", MessageBoxButtons.YesNo, _
            MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)

        If Respuesta = vbYes Then

            Try

                ' PreparaStr quotes the key. An empty key becomes NULL, and under default ANSI
                ' null handling "= NULL" matches no row, so nothing is deleted.
                strDoc = "DELETE OpeCon WHERE OpeCon_Cve = " & PreparaStr(strClave)

                dapDoc.DeleteCommand = New SqlCommand(strDoc, cnnBDOpe)
                ' The statement runs only through Actualiza_datos, which executes whatever
                ' strDatos holds on cnnBDOpe. That method shows its own errors in a message box
                ' and does not throw, so the log entry and the two child deletes below still run
                ' after a failed header delete.
                strDatos = strDoc
                Actualiza_datos()

                dapDoc.Dispose()

                strTipo = "B"
                ' Mid(strClave, 5, 6) takes characters 5 to 10 of the key, the same slice
                ' Leer_Factura shows in txtFac; a key "ABCD000123" logs as "000123". strFec and
                ' strOpt come from the row Exhibe_Factura read.
                strActividad = "Baja: Concurso , " & Mid(strClave, 5, 6) & ", " & strFec & ", " & strOpt

                Registra_seguridad()
                Beep()

                ' Lines (OpeMco) and competing suppliers (OpePco) under the same key are removed
                ' after the header. Each is removed by its own statement and connection, so a
                ' failure in one does not stop the other.
                Call Borrar_Cdx()
                Call Borrar_Prv()

                ' Reloads the list so the deleted contest disappears and the next visible one is
                ' shown.
                Call Proceso_Inicial()

            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            Finally
                dapDoc.Dispose()
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Same refresh sequence as on load, but an empty list disables deletion instead of printing.
    ''' Because Inicializar_Campos calls Limite_Fechas, the date filter is reset to the full range
    ''' of the remaining contests.
    ''' </summary>
    Private Sub Proceso_Inicial()

        Inicializar_Campos()
        Exhibe_Docs()
        CalcularToolStripButton.Enabled = True
        Procesa_grid()
        Exhibe_Factura()
        If davDoc.Count <= 0 Then
            BorrarToolStripButton.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Uses the shared strCdx and dapCdx and reads strClave, so it must run while strClave still
    ''' holds the deleted contest's key.
    ''' </summary>
    Private Sub Borrar_Cdx()

        Try

            strCdx = "DELETE OpeMco WHERE OpeMco_Cve = " & PreparaStr(strClave)

            dapCdx.DeleteCommand = New SqlCommand(strCdx, cnnBDOpe)
            strDatos = strCdx
            Actualiza_datos()

            dapCdx.Dispose()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Same as Borrar_Cdx but for OpePco; the two share strCdx and dapCdx and run one after the
    ''' other.
    ''' </summary>
    Private Sub Borrar_Prv()

        Try

            strCdx = "DELETE OpePco WHERE OpePco_Cve = " & PreparaStr(strClave)

            dapCdx.DeleteCommand = New SqlCommand(strCdx, cnnBDOpe)
            strDatos = strCdx
            Actualiza_datos()

            dapCdx.Dispose()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Runs whatever SELECT the caller left in strCoc and exposes the result as davCoc over table
    ''' tabCoc; Carga_Status and Ejecuta_FiltroCoc then work on that table and view.
    ''' </summary>
    Private Sub Leer_Concurso()

        Try

            cnnBDOpeCoc.ConnectionString = modstrcnnBDOpe

            cnnBDOpeCoc.Open()

            dapCoc.SelectCommand = New SqlCommand(strCoc, cnnBDOpeCoc)

            dasCoc = New DataSet
            dapCoc.Fill(dasCoc, "tabCoc")

            datCoc = dasCoc.Tables("tabCoc")
            If Not dasCoc Is Nothing Then
                davCoc = New DataView
                davCoc = dasCoc.Tables("tabCoc").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCoc.Dispose()
            dasCoc.Dispose()
            cnnBDOpeCoc.Close()
            cnnBDOpeCoc.Dispose()
        End Try

    End Sub
    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Procesa_grid()
        Exhibe_Factura()

    End Sub
    ''' <summary>
    ''' Any change to the folio text or either date re-filters the list and shows the contest that
    ''' is now current.
    ''' </summary>
    Private Sub txtFactura_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFactura.TextChanged

        Procesa_grid()
        Exhibe_Factura()

    End Sub
    Private Sub cmbTipo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Procesa_grid()
        Exhibe_Factura()

    End Sub
    Private Sub dtpFechaIni_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged

        Procesa_grid()
        Exhibe_Factura()

    End Sub
    Private Sub dtpFechaFin_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged

        Procesa_grid()
        Exhibe_Factura()
    End Sub
    ''' <summary>
    ''' A click shows the clicked contest's header and lines and highlights its row.
    ''' </summary>
    Private Sub grdDoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDoc.Click

        If grdDoc.CurrentRowIndex <> -1 And davDoc.Count > 0 Then
            Call Exhibe_Factura()
            grdDoc.Select(grdDoc.CurrentRowIndex)
        End If

    End Sub
    ''' <summary>
    ''' A double-click returns the chosen key in modClave and closes the form.
    ''' </summary>
    Private Sub grdDoc_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDoc.DoubleClick

        If grdDoc.CurrentRowIndex <> -1 And davDoc.Count > 0 Then
            Call Asigna_campos()
            Me.Close()
        End If

    End Sub
    ''' <summary>
    ''' The line grid is for display only; a click or double-click just highlights the row.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click, grdCdx.DoubleClick

        If grdCdx.CurrentRowIndex <> -1 And davCdxIns.Count > 0 Then
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If

    End Sub
    Private Sub Asigna_campos()

        modClave = davDoc.Item(grdDoc.CurrentRowIndex)("aCve").ToString.Trim

    End Sub
    ''' <summary>
    ''' Loads everything shown for the current contest. If the list has no current row, the first
    ''' lookup throws and the Catch swallows it, so strClave and every displayed field keep their
    ''' previous values.
    ''' </summary>
    Private Sub Exhibe_Factura()

        Try


            strClave = davDoc.Item(grdDoc.CurrentRowIndex)("aCve").ToString.Trim
            strFec = davDoc.Item(grdDoc.CurrentRowIndex)("aFec").ToString.Trim

            Try
                ' aOpt goes through its text form into a Decimal; a null or non-numeric value
                ' throws and leaves strOpt empty. A value of 1234.5 shows as "1,234.50".
                decOpt = davDoc.Item(grdDoc.CurrentRowIndex)("aOpt").ToString.Trim
                strOpt = Format(decOpt, "#,##0.00").ToString
            Catch ex As Exception
                strOpt = ""
            End Try

            ' Order matters: Leer_Factura sets the currency radio, decTca and decTotIva from the
            ' header, and Leer_Cdx loads the lines. The dollar conversion needs both, and
            ' Calcula_total needs the converted lines and decTotIva.
            Call Leer_Factura()
            Call Leer_Cdx()

            If radD.Checked = True Then Call Convierte_a_Dolares()

            Call Calcula_total()

        Catch ex As Exception

        End Try
    End Sub
    Private Sub Carga_Costo()

        If davCdx.Count > 0 Then
            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = dasCdx.Tables("tblCdx").Rows(intI)
                    Try
                        strClaveIns = dr1("aIns")
                        Call Leer_Costo_PorIva()
                        dr1("aCto") = decCto
                    Catch ex As Exception

                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next
        End If

    End Sub
    Private Sub Convierte_a_Pesos()

        If davCdx.Count > 0 Then
            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = dasCdx.Tables("tblCdx").Rows(intI)
                    Try
                        strClaveIns = dr1("aIns")

                        dr1("aUni") = dr1("aUni") * decTca

                    Catch ex As Exception

                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try

            Next
        End If

    End Sub
    ''' <summary>
    ''' Runs the non-query in strDatos on cnnBDOpe, opening and closing the connection for each
    ''' call. Failures are shown with Err.Number and Err.Description and not rethrown, so callers
    ''' cannot tell whether the statement succeeded.
    ''' </summary>
    Private Sub Actualiza_datos()

        Try

            cnnBDOpe.ConnectionString = modstrcnnBDOpe

            cnnBDOpe.Open()

            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & _
            Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, _
            MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub
    Private Sub Exhibe_Doc()
        strClave = StrDup(10, "0")
        Try

            cnnBDOpe.ConnectionString = modstrcnnBDOpe

            cnnBDOpe.Open()

            strCdx = "SELECT * FROM vwMco WHERE aCve = " & PreparaStr(strClave)

            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpe)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")

            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tblCdx").DefaultView
                grdCdx.DataSource = davCdx
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    Private Sub Leer_Doc()
        Try
            bolExisteDoc = False


            cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe

            cnnBDOpeDoc.Open()

            strDoc = "SELECT * FROM OpeCon WHERE OpeCon_Cve = " & PreparaStr(strClave)

            cmdDoc = New SqlCommand(strDoc, cnnBDOpeDoc)

            dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDOpeDoc)
            darDoc = cmdDoc.ExecuteReader

            If darDoc.HasRows Then


                If darDoc.Read Then
                    bolExisteDoc = True
                End If

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdDoc.Dispose()
            dapDoc.Dispose()
            If darDoc IsNot Nothing Then darDoc.Close()
            cnnBDOpeDoc.Close()
            cnnBDOpeDoc.Dispose()
        End Try
    End Sub
    Private Sub Leer_Costo_PorIva()
        Try

            cnnBDOpePorIva.ConnectionString = modstrcnnBDOpe
            cnnBDOpePorIva.Open()

            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " & PreparaStr(strClaveIns)
            cmdIns = New SqlCommand(strIns, cnnBDOpePorIva)
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpePorIva)
            darIns = cmdIns.ExecuteReader

            If darIns.HasRows Then

                If darIns.Read Then
                    Try
                        decCto = darIns.GetDecimal(4)
                    Catch ex As Exception
                        decCto = 0
                    End Try

                    Try
                        strTabIva = darIns.GetString(14)
                        Call Leer_PorIva()
                    Catch ex As Exception
                        decPorIva = 0
                    End Try

                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            If darIns IsNot Nothing Then darIns.Close()
            cnnBDOpePorIva.Close()
            cnnBDOpePorIva.Dispose()
        End Try
    End Sub
    Private Sub Leer_Iva()
        Try
            bolExisteIva = False


            cnnBDOpeIva.ConnectionString = modstrcnnBDOpe

            cnnBDOpeIva.Open()

            strIva = "SELECT * FROM OpeIva WHERE OpeIva_Clave = " & PreparaStr(txtTabIva.Text)

            cmdIva = New SqlCommand(strIva, cnnBDOpeIva)

            dapIva.SelectCommand = New SqlCommand(strIva, cnnBDOpeIva)
            darIva = cmdIva.ExecuteReader

            If darIva.HasRows Then

                If darIva.Read Then
                    Try
                        decPiv = darIva.GetDecimal(1)
                        lblIva.Text = Format(decPiv, "###0.0000")
                    Catch ex As Exception

                    End Try
                    bolExisteIva = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIva.Dispose()
            dapIva.Dispose()
            If darIva IsNot Nothing Then darIva.Close()
            cnnBDOpeIva.Close()
            cnnBDOpeIva.Dispose()
        End Try
    End Sub
    Private Sub Leer_PorIva()
        Try

            cnnBDOpePorIva.ConnectionString = modstrcnnBDOpe
            cnnBDOpePorIva.Open()

            strPorIva = "SELECT * FROM OpeIva WHERE OpeIva_Clave = " & PreparaStr(strTabIva)

            cmdPorIva = New SqlCommand(strPorIva, cnnBDOpePorIva)

            dapPorIva.SelectCommand = New SqlCommand(strPorIva, cnnBDOpePorIva)
            darPorIva = cmdPorIva.ExecuteReader

            If darPorIva.HasRows Then

                If darPorIva.Read Then
                    Try
                        decPorIva = darPorIva.GetDecimal(1)
                    Catch ex As Exception
                        decPorIva = 0
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPorIva.Dispose()
            dapPorIva.Dispose()
            If darPorIva IsNot Nothing Then darPorIva.Close()
            cnnBDOpePorIva.Close()
            cnnBDOpePorIva.Dispose()
        End Try
    End Sub
    Private Sub Leer_Factura()
        Try


            Try
                cnnBDOpe.ConnectionString = modstrcnnBDOpe
                cnnBDOpe.Open()

                strDoc = "SELECT * FROM OpeCon WHERE OpeCon_Cve = " & PreparaStr(strClave)
                cmdDoc = New SqlCommand(strDoc, cnnBDOpe)

                dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDOpe)

                darDoc = cmdDoc.ExecuteReader

                If darDoc.HasRows Then

                    If darDoc.Read Then
                        Try

                            txtFac.Text = Mid(darDoc.GetString(1).Trim, 5, 6)
                        Catch ex As Exception
                            txtFac.Text = ""
                        End Try
                        Try
                            dtpFec.Text = darDoc.GetDateTime(2).ToShortDateString
                        Catch ex As Exception
                            dtpFec.Text = Today.ToShortDateString
                        End Try
                        Try
                            txtTca.Text = darDoc.GetDecimal(3)
                        Catch ex As Exception
                            txtTca.Text = "1"
                        End Try
                        decTca = CDec(txtTca.Text)
                        If decTca < 1 Then decTca = 1
                        txtTca.Text = Format(decTca, "###0.0000")

                        Try
                            lblIva.Text = darDoc.GetDecimal(4)
                        Catch ex As Exception
                            lblIva.Text = "0"
                        End Try
                        lblIva.Text = Format(CDec(lblIva.Text), "###0.0000")

                        fraMon.Enabled = True
                        Try
                            strMon = darDoc.GetString(6)
                            If strMon = "0" Then
                                radP.Checked = True
                            Else
                                radD.Checked = True
                            End If

                        Catch ex As Exception
                            radP.Checked = True
                        End Try
                        fraMon.Enabled = False

                        Try
                            txtIva.Text = darDoc.GetDecimal(5)
                        Catch ex As Exception
                            txtIva.Text = "0"
                        End Try
                        decTotIva = CDec(txtIva.Text)
                        If radD.Checked = True Then decTotIva = decTotIva / decTca
                        txtIva.Text = Format(decTotIva, "#,##0.00")
                        Try
                            txtTabIva.Text = darDoc.GetString(7)
                        Catch ex As Exception
                            txtTabIva.Text = ""
                        End Try
                        chkIva.Enabled = False
                        bolExisteCiu = True
                    End If
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        Finally
            cmdDoc.Dispose()
            dapDoc.Dispose()
            If darDoc IsNot Nothing Then darDoc.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Reads the lines of contest strClave from vwMco into a fresh DataSet and binds them to
    ''' grdCdx. The table is filled as "tblcdxIns" and read back as "tblCdxIns". DataSet table names
    ''' resolve case-insensitively when only one table matches, so both names refer to the same
    ''' table.
    ''' </summary>
    Private Sub Leer_Cdx()

        Try

            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe

            cnnBDOpeCdxIns.Open()

            strCdxIns = "SELECT * FROM vwMco WHERE aCve = " & PreparaStr(strClave)

            dapCdxIns.SelectCommand = New SqlCommand(strCdxIns, cnnBDOpeCdxIns)

            dasCdxIns = New DataSet
            dapCdxIns.Fill(dasCdxIns, "tblcdxIns")

            If Not dasCdxIns Is Nothing Then
                ' Desmarcar_Renglones receives the grid and the previous view before that view is
                ' replaced.
                Desmarcar_Renglones(grdCdx, davCdxIns)
                davCdxIns = New DataView
                davCdxIns = dasCdxIns.Tables("tblCdxIns").DefaultView
                grdCdx.DataSource = Vista_Rejilla(davCdxIns)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Loads all contests from vwCon ordered by aCve. A new DefaultView carries no RowFilter, so
    ''' Procesa_grid must run afterwards to apply the date and folio filter.
    ''' </summary>
    Private Sub Exhibe_Docs()
        Try

            cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe

            cnnBDOpeDoc.Open()

            strDoc = "SELECT * FROM vwCon  ORDER BY aCve"

            dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDOpeDoc)

            dasDoc = New DataSet
            dapDoc.Fill(dasDoc, "tabDoc")
            datDoc = dasDoc.Tables("tabDoc")

            If Not dasDoc Is Nothing Then
                Desmarcar_Renglones(grdDoc, davDoc)
                davDoc = New DataView
                davDoc = dasDoc.Tables("tabDoc").DefaultView
                grdDoc.DataSource = davDoc
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapDoc.Dispose()
            dasDoc.Dispose()
            cnnBDOpeDoc.Close()
            cnnBDOpeDoc.Dispose()
        End Try

        ' This is the unfiltered count; Procesa_grid later overwrites lblDoc with the filtered
        ' one.
        lblDoc.Text = davDoc.Count.ToString

    End Sub
    ''' <summary>
    ''' Sums aExt from vwMco for every contest the filter shows (davDoc). The results
    ''' are written to aSub and aTot in memory only; nothing is saved to the database. One
    ''' connection stays open for the whole loop.
    ''' </summary>
    Private Sub Carga_Subtotal()
        If davDoc.Count > 0 Then
            intMax = davDoc.Count
            ' The progress bar runs from 0 to the number of filtered contests, one step per
            ' contest.
            Call Parametros_ProgressBar()

            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()

            For intI = 0 To davDoc.Count - 1
                PBar1.PerformStep()
                Try
                    ' davDoc(intI).Row walks only the rows visible through the current filter, not
                    ' the whole table.
                    dr1 = davDoc(intI).Row
                    Try
                        ' strClave is reused as the loop key, so after Calcular it holds the last
                        ' filtered contest's key until Exhibe_Factura runs again.
                        strClave = dr1("aCve")
                        strSum = "SELECT SUM(aExt) FROM vwMco WHERE aCve = " & PreparaStr(strClave)
                        cmdSum = New SqlCommand(strSum, cnnBDOpeCdxIns)
                        Try
                            ' SUM over no rows returns NULL, which cannot convert to Decimal, so a
                            ' contest without lines gets 0.
                            decSub = cmdSum.ExecuteScalar
                        Catch ex As Exception
                            decSub = 0
                        End Try
                        dr1("aSub") = decSub
                        ' Lines with aExt 100 and 50 and an aIva of 24 give aSub 150 and aTot 174.
                        ' If the addition throws, the inner Catch leaves aTot as it was.
                        dr1("aTot") = decSub + dr1("aIva")
                    Catch ex As Exception

                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()

            PBar1.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' Marks each contest in tabCoc with aSta "0" when aSur is at least aCan and "1" otherwise:
    ''' aCan 10 with aSur 10 gives "0", and with aSur 4 gives "1". Rows where the comparison throws
    ''' are skipped and keep their aSta. The chkR filter in Ejecuta_FiltroCoc keeps only aSta "1".
    ''' </summary>
    Private Sub Carga_Status()

        If davCoc.Count > 0 Then
            For intJ = 0 To davCoc.Count - 1
                Try
                    dr1 = dasCoc.Tables("tabCoc").Rows(intJ)

                    If dr1("aSur") >= dr1("aCan") Then
                        strSta = "0"
                    Else
                        strSta = "1"
                    End If
                    dr1("aSta") = strSta

                Catch ex As Exception

                End Try
            Next
        End If

    End Sub
    Private Sub Carga_RegsFactura()

        Try

            strCdxIns = "SELECT * FROM vwMco WHERE aCve = " & PreparaStr(strClave)

            dapCdxIns.SelectCommand = New SqlCommand(strCdxIns, cnnBDOpeCdxIns)

            dasCdxIns = New DataSet
            dapCdxIns.Fill(dasCdxIns, "tabCdxIns")
            datCdxIns = dasCdxIns.Tables("tabCdxIns")

            If Not dasCdxIns Is Nothing Then
                davCdxIns = New DataView
                davCdxIns = dasCdxIns.Tables("tabCdxIns").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Filters davDoc, rebinds grdDoc through Vista_Rejilla, then shows the filtered count.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Filtro()
        grdDoc.DataSource = Vista_Rejilla(davDoc)
        lblDoc.Text = davDoc.Count.ToString

    End Sub
    Private Sub Ejecuta_Filtro()
        ' The box text goes through Texto_Like and gets a trailing *, so the folio is matched as a
        ' prefix.
        strFilFac = "(aFol LIKE " & PreparaStr(Texto_Like(txtFactura.Text) & "*") & ")"

        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        ' The dates enter the DataView expression as short-date strings in the current culture,
        ' and both bounds are inclusive.
        strFilFecha = "(aFec >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) _
                                   & " AND aFec <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"

        strFiltro = ""
        strFiltro = strFilFecha

        If strFiltro = "" Then
            strFiltro = strFilFac
        Else
            strFiltro = strFiltro & " AND " & strFilFac
        End If

        davDoc.RowFilter = strFiltro
        ' modStrFiltro publishes the same expression in module state.
        modStrFiltro = strFiltro
    End Sub
    ''' <summary>
    ''' Builds the report filter for davCoc. The date range is always included, aSta = '1' is added
    ''' when chkR is checked, and aOpt &lt;&gt; '0' is added when chkZro is checked; the aSta part
    ''' needs Carga_Status to have filled that column first.
    ''' </summary>
    Private Sub Ejecuta_FiltroCoc()

        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        strFilFecha = "(aFec >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) _
                                   & " AND aFec <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"

        strFilSta = "(aSta = " & PreparaStr(1) & ")"
        strFilZro = "(aOpt <> " & PreparaStr(0) & ")"

        strFiltro = ""
        strFiltro = strFilFecha

        If chkR.Checked = True Then
            If strFiltro = "" Then
                strFiltro = strFilSta
            Else
                strFiltro = strFiltro & " AND " & strFilSta
            End If
        End If

        If chkZro.Checked = True Then
            If strFiltro = "" Then
                strFiltro = strFilZro
            Else
                strFiltro = strFiltro & " AND " & strFilZro
            End If
        End If

        davCoc.RowFilter = strFiltro
        modStrFiltro = strFiltro
    End Sub
    ''' <summary>
    ''' Bounds both pickers to the earliest and latest OpeCon_Fec and selects that whole span, so
    ''' the list starts unfiltered by date. With no contests, MIN and MAX return NULL, the
    ''' conversion fails and Today is used instead. Other errors are ignored.
    ''' </summary>
    Private Sub Limite_Fechas()
        Try

            cnnBDOpeFec.ConnectionString = modstrcnnBDOpe
            cnnBDOpeFec.Open()
            strFec = "SELECT MIN(OpeCon_Fec) FROM OpeCon"
            cmdFec = New SqlCommand(strFec, cnnBDOpeFec)
            Try
                datFecha1 = cmdFec.ExecuteScalar
            Catch ex As Exception
                datFecha1 = Today
            End Try
            strFec = "SELECT MAX(OpeCon_Fec) FROM OpeCon"
            cmdFec = New SqlCommand(strFec, cnnBDOpeFec)
            Try
                datFecha2 = cmdFec.ExecuteScalar
            Catch ex As Exception
                datFecha2 = Today
            End Try

            dtpFechaIni.MinDate = datFecha1
            dtpFechaIni.MaxDate = datFecha2
            dtpFechaFin.MinDate = datFecha1
            dtpFechaFin.MaxDate = datFecha2
            dtpFechaIni.Text = datFecha1.ToShortDateString
            dtpFechaFin.Text = datFecha2.ToShortDateString

        Catch ex As Exception

        Finally
            cnnBDOpeFec.Close()
            cnnBDOpeFec.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Both radio handlers update the currency captions. CheckedChanged fires on the radio turning
    ''' off as well as the one turning on, so either way the display ends up matching the checked
    ''' radio.
    ''' </summary>
    Private Sub radP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radP.CheckedChanged

        If radP.Checked = True Then
            Exhibe_Pesos()
        Else
            Exhibe_Dolares()
        End If

    End Sub
    Private Sub radD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radD.CheckedChanged

        If radD.Checked = True Then
            Exhibe_Dolares()
        Else
            Exhibe_Pesos()
        End If

    End Sub
    Private Sub Exhibe_Dolares()
        lblMon.Text = "Dólares"
        lblMon.ForeColor = Color.Green
        lblImporteTexto.ForeColor = Color.Green
        grdCdx.CaptionText = "Factura  en  Dólares"
        grdCdx.CaptionBackColor = Color.Green
    End Sub
    Private Sub Exhibe_Pesos()
        lblMon.Text = "Pesos"
        lblMon.ForeColor = Color.Blue
        lblImporteTexto.ForeColor = Color.Blue
        grdCdx.CaptionText = "Factura  en  Pesos"
        grdCdx.CaptionBackColor = Color.Blue
    End Sub
    ''' <summary>
    ''' Converts each loaded line to dollars in place: aUni is divided by the row's own aTca, with
    ''' values under 1 raised to 1, and aExt is recomputed as aUni times aCan. aUni 200, aTca 20 and
    ''' aCan 3 give aUni 10 and aExt 30. Only the in-memory rows change.
    ''' </summary>
    Private Sub Convierte_a_Dolares()

        If davCdxIns.Count > 0 Then
            For intI = 0 To davCdxIns.Count - 1
                Try
                    dr1 = dasCdxIns.Tables("tblCdxIns").Rows(intI)
                    strClaveIns = dr1("aIns")

                    DecTipCam = CDec(dr1("aTca"))
                    If DecTipCam < 1 Then DecTipCam = 1
                    dr1("aUni") = dr1("aUni") / DecTipCam
                    dr1("aExt") = dr1("aUni") * dr1("aCan")

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next
        End If

    End Sub
    ''' <summary>
    ''' Sums aCan times aUni over the lines by moving the current row of grdCdx up from 0 and
    ''' reading davCdxIns at that index, so the result reflects any dollar conversion already
    ''' applied. Lines of 2 × 50 and 1 × 30 give a subtotal of 130; with IVA of 20.80 the total is
    ''' 150.80.
    ''' </summary>
    Private Sub Calcula_total()

        intReg = CInt(davCdxIns.Count.ToString)

        If intReg > 0 Then grdCdx.CurrentRowIndex = 0 ' sin renglones no hay renglón 0 a dónde moverla

        decTotSub = 0
        For intI = 1 To intReg
            strClaveIns = davCdxIns.Item(grdCdx.CurrentRowIndex)("aIns")
            decTem = CDec(davCdxIns.Item(grdCdx.CurrentRowIndex)("aCan")) * CDec(davCdxIns.Item(grdCdx.CurrentRowIndex)("aUni"))
            decTotSub = decTotSub + decTem
            grdCdx.CurrentRowIndex = intI
        Next

        lblReg.Text = davCdxIns.Count.ToString

        lblSub.Text = Format(decTotSub, "#,##0.00").ToString
        decTotTot = decTotSub + decTotIva
        decTotTot = Math.Round(decTotTot, 2)
        lblTot.Text = Format(decTotTot, "#,##0.00").ToString

        ' Leaves the last line selected after the walk.
        If davCdxIns.Count > 0 Then grdCdx.CurrentRowIndex = intReg - 1

        ' The rounded total goes to claImpTxt with the currency letter P or D taken from the
        ' radio, and its Clase_StrImporte result becomes modImptxt.
        claImpTxt.Clase_DblImporte = decTotTot
        claImpTxt.Clase_StrImporte = ""
        If radP.Checked = True Then
            claImpTxt.Clase_StrMoneda = "P"
        Else
            claImpTxt.Clase_StrMoneda = "D"
        End If
        claImpTxt.Clase_ConvierteImporteAtexto()
        modImptxt = claImpTxt.Clase_StrImporte

        ' strMon is the currency code read from the header, with "0" meaning pesos, so the closing
        ' suffix follows the stored contest rather than the radio.
        If strMon = "0" Then
            modImptxt = modImptxt & " M.N.)"
        Else
            modImptxt = modImptxt & " DLLS)"
        End If

        lblImporteTexto.Text = modImptxt

    End Sub
    ''' <summary>
    ''' Clears the header and total fields, reapplies the currency captions, and ends with
    ''' Limite_Fechas, which resets the date range.
    ''' </summary>
    Private Sub Inicializar_Campos()


        txtTabIva.Text = ""
        lblIva.Text = ""
        txtTca.Text = ""
        txtFac.Text = ""
        lblPorIva.Text = ""
        lblSub.Text = ""
        txtIva.Text = ""
        lblTot.Text = ""
        lblReg.Text = ""
        dtpFec.Text = ""
        If radP.Checked = True Then
            Exhibe_Pesos()
        Else
            Exhibe_Dolares()
        End If
        Limite_Fechas()

    End Sub
    ''' <summary>
    ''' Fills entries 0 to 7 of MsgErr; the remaining slots stay Nothing.
    ''' </summary>
    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub
    ''' <summary>
    ''' Builds a SQL or DataView literal. Blank input becomes the unquoted word NULL; otherwise
    ''' single quotes are doubled and the value is trimmed and wrapped in quotes, so " AB'C "
    ''' becomes 'AB''C'. Callers here build their WHERE and RowFilter values with it.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return ("'" & strValor.Trim & "'")
        End If
    End Function
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub
    ''' <summary>
    ''' Reads intMax, so callers must set it first; the bar then advances by 1 on each PerformStep.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub
    Private Sub BorrarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorrarToolStripButton.Click

        Proceso_borrar()

    End Sub
    ''' <summary>
    ''' Publishes the currency name, decTotIva and modStaRei before opening the report. Mode 10
    ''' prints the lines of the contest on display. Mode 18 reloads all contests ordered by aCon,
    ''' computes aSta only when chkR needs it, applies the date and option filters and prints that
    ''' view.
    ''' </summary>
    Private Sub ImprimirToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click

        Cursor.Current = Cursors.WaitCursor

        If radP.Checked = True Then
            modMoneda = "PESOS"
        Else
            modMoneda = "DOLARES"
        End If
        modDecIva = decTotIva
        modStaRei = "R"
        Select Case modRep

            Case 10

                modDataView = davCdxIns

            Case 18

                strCoc = "SELECT * FROM vwCon  ORDER BY aCon"

                Call Leer_Concurso()
                If chkR.Checked = True Then
                    Call Carga_Status()

                End If
                Call Ejecuta_FiltroCoc()

                modDataView = davCoc

        End Select

        Dim objfrmReportes As New frmOrd_ImpReportes
        ' The report window is modal, so the log entry below is written only after it closes.
        objfrmReportes.ShowDialog()

        Cursor.Current = Cursors.Default

        strTipo = "R"

        ' The log line names the contest shown in txtFac.
        strActividad = "Reporte: Concurso   " & txtFac.Text & ", " & dtpFec.Text

        Call Registra_seguridad()
    End Sub
    ''' <summary>
    ''' Fills aSub and aTot for the filtered list once; the button stays disabled until the load or
    ''' Proceso_Inicial turns it back on.
    ''' </summary>
    Private Sub CalcularToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalcularToolStripButton.Click

        Cursor.Current = Cursors.WaitCursor
        Carga_Subtotal()
        CalcularToolStripButton.Enabled = False
        Cursor.Current = Cursors.Default

    End Sub

End Class
End Namespace
