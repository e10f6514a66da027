' Lists purchase contest documents from vwCon, filtered in memory by a date range and a folio
' prefix, and for the selected one shows its header from OpeCon, its supplier rows from vwPco and
' a total converted to words. The Load handler runs the setup in order: error texts, date limits,
' the full document list, per-document subtotals, the filter and the first selection. After that,
' every filter change or grid click filters davDoc again and reloads the detail for the current
' row, using form-level fields such as strClave, davDoc and davCdxIns. Choosing a document writes
' its key to modClave and closes the form. The print buttons pass their data through module
' variables to frmOrd_ImpReportes and then log the action.
Imports System.Data.SqlClient
Namespace SelraRix
Public Class frmOrd_ConsultarConcPrv
    Inherits System.Windows.Forms.Form
#Region " Código generado por el Diseñador de Windows Forms "

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

    ''' <summary>
    ''' The methods that use these connection fields set ConnectionString from modstrcnnBDOpe just
    ''' before opening, and close and dispose the connection when done, so each one is reused across
    ''' calls.
    ''' </summary>
    Dim cnnBDOpe As New SqlClient.SqlConnection
    Dim cnnBDOpeCoc As New SqlClient.SqlConnection
    Dim cnnBDOpeDoc As New SqlClient.SqlConnection
    Dim cnnBDOpeCdxIns As New SqlClient.SqlConnection
    Dim cnnBDOpePorIva As New SqlClient.SqlConnection
    Dim cnnBDOpeFec As New SqlClient.SqlConnection
    ''' <summary>
    ''' Turns the rounded document total into words in Calcula_total; the result is published
    ''' through modImptxt.
    ''' </summary>
    Dim claImpTxt As New claseImporteAtexto
    Dim cmdSum As New SqlClient.SqlCommand
    Dim strSum As String
    Dim cmdFec As New SqlClient.SqlCommand
    Dim dapFec As New SqlClient.SqlDataAdapter
    Dim dasFec As New DataSet
    Dim strFec As String
    Dim davFec As New DataView
    Dim datFec As New DataTable

#End Region
#Region " Declaración de variables"
    Dim dapIns As New SqlClient.SqlDataAdapter
    Dim cmdIns As New SqlClient.SqlCommand
    Dim darIns As SqlClient.SqlDataReader
    Dim dasIns As New DataSet
    Dim strIns As String
    Dim davCdx As New DataView
    Dim dapCdx As New SqlClient.SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim datCdx As New DataTable
    Dim strCdx As String
    Dim cmdCdx As New SqlClient.SqlCommand
    Dim darCdx As SqlClient.SqlDataReader
    Dim davCoc As New DataView
    Dim dapCoc As New SqlClient.SqlDataAdapter
    Dim dasCoc As New DataSet
    Dim datCoc As New DataTable
    Dim strCoc As String
    Dim cmdCoc As New SqlClient.SqlCommand
    Dim darCoc As SqlClient.SqlDataReader
    Dim davCdxIns As New DataView
    Dim dapCdxIns As New SqlClient.SqlDataAdapter
    Dim dasCdxIns As New DataSet
    Dim datCdxIns As New DataTable
    Dim strCdxIns As String
    Dim cmdCdxIns As New SqlClient.SqlCommand
    Dim darCdxIns As SqlClient.SqlDataReader
    Dim davDoc As New DataView
    Dim dapDoc As New SqlClient.SqlDataAdapter
    Dim dasDoc As New DataSet
    Dim datDoc As New DataTable
    Dim strDoc As String
    Dim cmdDoc As New SqlClient.SqlCommand
    Dim darDoc As SqlClient.SqlDataReader
    Dim strDatos As String
    Dim cmdDatos As New SqlClient.SqlCommand
    Dim cmdPorIva As New SqlClient.SqlCommand

    Dim darPorIva As SqlClient.SqlDataReader
    Dim dapPorIva As New SqlClient.SqlDataAdapter
    Dim dasPorIva As New DataSet
    Dim strPorIva As String

    Dim bolExisteDoc As Boolean
    Dim bolNuevoCdx As Boolean
    Dim bolError As Boolean
    Dim bolExisteAlm As Boolean
    Dim bolExisteIva As Boolean
    Dim bolExistePrv As Boolean
    Dim bolExisteIns As Boolean
    Dim bolExisteCiu As Boolean
    Dim intMensaje As Integer
    Dim intSta As Integer
    Dim Respuesta As Object
    Dim intI As Integer
    Dim intJ As Integer
    Dim intReg As Integer
    Dim intDoc As Integer
    Dim strGrupo As String
    Dim strTemporal As String
    Dim strCiu As String
    Dim strTip As String
    Dim strMon As String
    Dim strClave As String
    Dim strClaveIns As String
    Dim strSta As String
    ''' <summary>
    ''' Filled with entries 0 to 7 by Msg_Error during Load.
    ''' </summary>
    Dim MsgErr(10) As String
    Dim strZfac As String = "ZFACTURA"
    Dim ctrlSel(10) As CheckBox
    Dim intMax As Integer = 10
    Dim strMax As String = "010"
    Dim decIva As Decimal
    Dim decPiv As Decimal
    Dim decTca As Decimal
    Dim decCan As Decimal
    Dim decUni As Decimal
    Dim decExt As Decimal
    Dim decTotSub As Decimal
    Dim decTotIva As Decimal
    Dim decTotTot As Decimal
    Dim decCto As Decimal
    Dim decSur As Decimal
    Dim strTabIva As String
    Dim strTiv As String
    Dim decPorIva As Decimal
    Dim decTem As Decimal
    Dim decSub As Decimal
    Dim DecTipCam As Decimal
    Dim decTotal As Decimal
    ''' <summary>
    ''' dr1 is shared by every row loop in the form, so it holds only the row of the loop that ran
    ''' last.
    ''' </summary>
    Dim dr1, dr2 As DataRow
    Dim strFilNombre As String
    Dim strFilTipo As String
    Dim strFilFecha As String
    Dim strFilFac As String
    Dim strFilSta As String
    Dim strFiltro As String
    Dim strMsg As String
    Dim strFechaIni As String
    Dim strFechaFin As String
    Dim strFecha1 As String
    Dim strFecha2 As String
    Dim datFecha1 As Date
    Dim datFecha2 As Date
    Dim claRegSeg As New claseRegistraSeguridad
#End Region

#Region " Procedimientos "
    ''' <summary>
    ''' The order matters: Carga_Subtotal walks the table that Exhibe_Docs has just filled,
    ''' Procesa_grid sets the filter before Exhibe_Factura reads the current row, and Limite_Fechas
    ''' runs first so the date filter starts from the real range of the data.
    ''' </summary>
    Private Sub frmCom_Compras_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Clears the keys shared through the module, so the calling code does not read values left
        ' over from an earlier form.
        modClaveAlm = ""
        modClaveIva = ""
        modClavePrv = ""
        modClaveIns = ""

        lblNomMes.Text = modNomMes

        Msg_Error()
        Inicializar_Campos()
        Exhibe_Docs()
        Carga_Subtotal()
        Procesa_grid()
        Exhibe_Factura()
        If davDoc.Count <= 0 Then
            ImprimirToolStripButton.Enabled = False
            strClave = "" : Leer_Cdx() ' sin concursos, la rejilla de proveedores queda ligada (vacía): sin ligar, en Mono se cae al dejar el foco
        End If
        ' Only report code 15 changes the window title; any other value keeps the designer title.
        Select Case modRep
            Case 15
                Me.Text = "Sistema Ordenes de Compra - Consultar Ordenes de Compra"
        End Select

        ' A modStaRep of 1 turns off single-contest printing even when there are documents.
        If modStaRep = 1 Then
            ImprimirToolStripButton.Enabled = False
        End If

        ' ResizeGrid takes no argument, so mGrd is set to each grid right before its call.
        Dim clase As New claseResizeForm
        clase.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdDoc
        clase.ResizeGrid()
        mGrd = grdCdx
        clase.ResizeGrid()

        Me.CenterToScreen()

        Dim clase21 As New claseLogoSierra
        clase21.clase_ExhibeLogo()
        ' A missing logo or icon is ignored and the designer image stays.
        Try
            Me.PicLogo.Image = clase21.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = clase21.clase_icon
        Catch ex As Exception
        End Try

    End Sub

    Private Sub frmCom_Compras_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
    End Sub

    ''' <summary>
    ''' Runs whatever query the caller put in strCoc and exposes the result as davCoc;
    ''' ImprimirTodosToolStripButton_Click sets strCoc just before calling it.
    ''' </summary>
    Private Sub Leer_Concurso()
        Try
            cnnBDOpeCoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCoc.Open()
            dapCoc.SelectCommand = New SqlClient.SqlCommand(strCoc, cnnBDOpeCoc)
            dasCoc = New DataSet
            dapCoc.Fill(dasCoc, "tabCoc")
            datCoc = dasCoc.Tables("tabCoc")
            If Not dasCoc Is Nothing Then
                davCoc = New DataView
                davCoc = dasCoc.Tables("tabCoc").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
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
    ''' Each filter change applies the filter again and then reloads the detail for whichever grid
    ''' row is now current.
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
    ''' Uses And rather than AndAlso, so both conditions are evaluated; the click reloads the detail
    ''' and highlights the clicked row.
    ''' </summary>
    Private Sub grdDoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDoc.Click
        If grdDoc.CurrentRowIndex <> -1 And davDoc.Count > 0 Then
            Exhibe_Factura()
            grdDoc.Select(grdDoc.CurrentRowIndex)
        End If
    End Sub
    ''' <summary>
    ''' Double-click is the pick action, the same as the Insertar button: it returns the key and
    ''' closes the form.
    ''' </summary>
    Private Sub grdDoc_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDoc.DoubleClick
        If grdDoc.CurrentRowIndex <> -1 And davDoc.Count > 0 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Handles both click and double-click on the supplier grid, and only highlights the current
    ''' row.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick, grdCdx.Click
        If grdCdx.CurrentRowIndex <> -1 And davCdxIns.Count > 0 Then
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
    End Sub
    ''' <summary>
    ''' Reads aCve from davDoc at the grid's current row index, so the grid rows and davDoc must
    ''' stay in the same order.
    ''' </summary>
    Private Sub Asigna_campos()
        modClave = davDoc.Item(grdDoc.CurrentRowIndex).Item("aCve").ToString().Trim()
        Exit Sub
    End Sub
    ''' <summary>
    ''' Any failure returns silently and leaves the previous detail on screen. When the filter
    ''' leaves no rows, the view indexer throws and this is what happens. The order is header, then
    ''' supplier rows, then a total built from those rows.
    ''' </summary>
    Private Sub Exhibe_Factura()
        Try
            strClave = davDoc.Item(grdDoc.CurrentRowIndex).Item("aCve").ToString().Trim()
            Leer_Factura()
            Leer_Cdx()
            Calcula_total()
            Return
        Catch ex As Exception
            Return
        End Try
    End Sub

    Private Sub Carga_Costo()
        If davCdx.Count > 0 Then
            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = dasCdx.Tables("tblCdx").Rows(intI)

                    Try
                        strClaveIns = dr1.Item("aIns")
                        Leer_Costo_PorIva()
                        dr1.Item("aCto") = decCto
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString())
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
                        strClaveIns = dr1.Item("aIns")

                        dr1.Item("aUni") = dr1.Item("aUni") * decTca
                    Catch ex As Exception
                    End Try

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString())
                End Try
            Next
        End If
    End Sub

    Private Sub Actualiza_datos()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
            Return
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description(), "Error", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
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
            strCdx = "SELECT * FROM vwMco WHERE aCve = @aCve"
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDOpe)
            dapCdx.SelectCommand.Parameters.AddWithValue("@aCve", PreparaParam(strClave))
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tblCdx").DefaultView
                grdCdx.DataSource = davCdx
            End If
            Return
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
            Return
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
            strDoc = "SELECT * FROM OpeCon WHERE OpeCon_Cve = @Cve"
            cmdDoc = New SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
            cmdDoc.Parameters.AddWithValue("@Cve", PreparaParam(strClave))
            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
            darDoc = cmdDoc.ExecuteReader

            If darDoc.HasRows Then
                If darDoc.Read Then
                    bolExisteDoc = True
                End If
            End If
            Return
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
            Return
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
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = @Cve"
            cmdIns = New SqlCommand(strIns, cnnBDOpePorIva)
            cmdIns.Parameters.AddWithValue("@Cve", PreparaParam(strClaveIns))
            dapIns.SelectCommand = New SqlClient.SqlCommand(strIns, cnnBDOpePorIva)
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
                        Leer_PorIva()
                    Catch ex As Exception
                        decPorIva = 0

                    End Try
                End If

            End If
            Return
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
            Return

        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            If darIns IsNot Nothing Then darIns.Close()
            cnnBDOpePorIva.Close()
            cnnBDOpePorIva.Dispose()
        End Try
    End Sub
    Private Sub Leer_PorIva()
        Try
            cnnBDOpePorIva.ConnectionString = modstrcnnBDOpe
            cnnBDOpePorIva.Open()
            strPorIva = "SELECT * FROM OpeIva WHERE OpeIva_Clave = @Clave"
            cmdPorIva = New SqlCommand(strPorIva, cnnBDOpePorIva)
            cmdPorIva.Parameters.AddWithValue("@Clave", PreparaParam(strTabIva))
            dapPorIva.SelectCommand = New SqlClient.SqlCommand(strPorIva, cnnBDOpePorIva)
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
            Return
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
            Return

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
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strDoc = "SELECT * FROM OpeCon WHERE OpeCon_Cve = @Cve"
            cmdDoc = New SqlCommand(strDoc, cnnBDOpe)
            cmdDoc.Parameters.AddWithValue("@Cve", PreparaParam(strClave))
            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDOpe)
            darDoc = cmdDoc.ExecuteReader

            If darDoc.HasRows Then
                If darDoc.Read Then
                    Try
                        ' Keeps six characters, starting at the fifth, of the trimmed second
                        ' column; for example "ABCD123456XY" gives "123456". A null or non-string
                        ' value leaves the box empty.
                        txtFac.Text = Mid(darDoc.GetString(1).Trim, 5, 6)

                    Catch ex As Exception
                        txtFac.Text = ""

                    End Try
                    Try

                        ' SELECT * is read by position, so this depends on the third column of
                        ' OpeCon being a date; if it is not, today's date is shown instead.
                        dtpFec.Text = darDoc.GetDateTime(2).ToShortDateString()

                    Catch ex As Exception
                        dtpFec.Text = Today.ToShortDateString()
                    End Try
                    bolExisteCiu = True
                End If
            End If
            Return
        Catch ex As Exception

            MessageBox.Show(ex.Message.ToString())
            Return

        Finally
            cmdDoc.Dispose()
            dapDoc.Dispose()
            If darDoc IsNot Nothing Then darDoc.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the supplier rows for strClave. An empty key becomes DBNull, and aCve = NULL matches
    ''' no row, so the grid is still bound but empty, which the Load handler relies on.
    ''' </summary>
    Private Sub Leer_Cdx()
        Try
            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()
            strCdxIns = "SELECT * FROM vwPco WHERE aCve = @aCve"
            dapCdxIns.SelectCommand = New SqlClient.SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            ' The key is sent as a parameter, trimmed by PreparaParam, instead of being put into
            ' the SQL text.
            dapCdxIns.SelectCommand.Parameters.AddWithValue("@aCve", PreparaParam(strClave))
            dasCdxIns = New DataSet
            ' The table is filled as "tblcdxIns" but read below as "tblCdxIns"; the lookup works
            ' because DataTableCollection ignores case when only one table matches.
            dapCdxIns.Fill(dasCdxIns, "tblcdxIns")

            If Not dasCdxIns Is Nothing Then
                ' Called with the outgoing view and grid before the view is replaced.
                Desmarcar_Renglones(grdCdx, davCdxIns)
                davCdxIns = New DataView
                davCdxIns = dasCdxIns.Tables("tblCdxIns").DefaultView
                grdCdx.DataSource = Vista_Rejilla(davCdxIns)
            End If
            Return

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
            Return

        Finally
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads every document, sorted by aCve and with no SQL filter; all filtering happens
    ''' afterwards through davDoc.RowFilter.
    ''' </summary>
    Private Sub Exhibe_Docs()
        Try
            cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeDoc.Open()
            strDoc = "SELECT * FROM vwCon  ORDER BY aCve"
            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
            dasDoc = New DataSet
            dapDoc.Fill(dasDoc, "tabDoc")
            datDoc = dasDoc.Tables("tabDoc")
            If Not dasDoc Is Nothing Then
                davDoc = New DataView
                davDoc = dasDoc.Tables("tabDoc").DefaultView
                grdDoc.DataSource = davDoc
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapDoc.Dispose()
            dasDoc.Dispose()
            cnnBDOpeDoc.Close()
            cnnBDOpeDoc.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Writes each document's subtotal and total into the in-memory rows; nothing is saved to the
    ''' database. It uses davDoc.Count as the table row count, which holds only while davDoc has no
    ''' filter, as when Load calls it right after Exhibe_Docs.
    ''' </summary>
    Private Sub Carga_Subtotal()
        If davDoc.Count > 0 Then
            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            ' One connection stays open for the whole loop instead of one per document.
            cnnBDOpeCdxIns.Open()
            For intI = 0 To davDoc.Count - 1
                Try
                    dr1 = dasDoc.Tables("tabDoc").Rows(intI)
                    Try
                        strClave = dr1.Item("aCve")
                        strSum = "SELECT SUM(aExt) FROM vwMco WHERE aCve = @aCve"
                        cmdSum = New SqlCommand(strSum, cnnBDOpeCdxIns)
                        cmdSum.Parameters.AddWithValue("@aCve", PreparaParam(strClave))
                        Try
                            ' SUM over no rows returns NULL, CDec of DBNull throws, and the
                            ' subtotal becomes 0.
                            decSub = CDec(cmdSum.ExecuteScalar())
                        Catch ex As Exception
                            decSub = 0
                        End Try
                        ' For example, aExt values of 100 and 50 with aIva 24 give aSub 150 and
                        ' aTot 174. A null aIva throws in the silent inner Catch, so that row
                        ' keeps aSub but not aTot.
                        dr1.Item("aSub") = decSub
                        dr1.Item("aTot") = decSub + dr1.Item("aIva")
                    Catch ex As Exception

                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString())
                End Try
            Next
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Marks each contest row "0" when aSur has reached aCan and "1" otherwise; for example, aSur 5
    ''' and aCan 8 give "1". Ejecuta_FiltroCoc then selects the "1" rows. A row that fails the
    ''' comparison, for example on a null value, keeps its old aSta.
    ''' </summary>
    Private Sub Carga_Status()
        If davCoc.Count > 0 Then
            intJ = 0
            While intJ <= davCoc.Count - 1
                Try
                    dr1 = dasCoc.Tables("tabCoc").Rows(intJ)
                    If dr1.Item("aSur") >= dr1.Item("aCan") Then
                        strSta = "0"
                    Else
                        strSta = "1"
                    End If
                    dr1.Item("aSta") = strSta
                Catch ex As Exception
                End Try
                intJ = intJ + 1
            End While
        End If
    End Sub

    Private Sub Carga_RegsFactura()
        Try
            strCdxIns = "SELECT * FROM vwMco WHERE aCve = @aCve"
            dapCdxIns.SelectCommand = New SqlClient.SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            dapCdxIns.SelectCommand.Parameters.AddWithValue("@aCve", PreparaParam(strClave))
            dasCdxIns = New DataSet
            dapCdxIns.Fill(dasCdxIns, "tabCdxIns")
            datCdxIns = dasCdxIns.Tables("tabCdxIns")

            If Not dasCdxIns Is Nothing Then
                davCdxIns = New DataView
                davCdxIns = dasCdxIns.Tables("tabCdxIns").DefaultView

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Filters first and then binds the grid again, so the grid shows the new filter and its
    ''' current row follows the filtered list.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Filtro()
        grdDoc.DataSource = Vista_Rejilla(davDoc)
        If grdDoc.CurrentRowIndex <> -1 Then

        End If

    End Sub

    ''' <summary>
    ''' Builds a DataView filter expression, not SQL: the date range AND a folio prefix match. For
    ''' example, typing AB gives (aFol LIKE 'AB*'); an empty box gives '*', which matches every
    ''' non-null folio.
    ''' </summary>
    Private Sub Ejecuta_Filtro()
        strFilFac = "(aFol LIKE " + PreparaStr(Texto_Like(txtFactura.Text) & "*") + ")"
        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        strFilFecha = "(aFec >= " + PreparaStr(dtpFechaIni.Value.ToShortDateString()) + " AND " + "aFec <= " + PreparaStr(dtpFechaFin.Value.ToShortDateString()) + ")"
        strFiltro = ""
        strFiltro = strFilFecha
        If strFiltro = "" Then
            strFiltro = strFilFac
        Else
            strFiltro = strFiltro + " AND " + strFilFac
        End If
        davDoc.RowFilter = strFiltro
        ' The same expression is published in modStrFiltro for other code to read.
        modStrFiltro = strFiltro

    End Sub

    ''' <summary>
    ''' Same date clause as Ejecuta_Filtro, but applied to davCoc. When chkR is checked it adds aSta
    ''' = '1', the rows that Carga_Status marked, so Carga_Status has to run before this filter.
    ''' </summary>
    Private Sub Ejecuta_FiltroCoc()
        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        strFilFecha = "(aFec >= " + PreparaStr(dtpFechaIni.Value.ToShortDateString()) + " AND " + "aFec <= " + PreparaStr(dtpFechaFin.Value.ToShortDateString()) + ")"
        strFilSta = "(aSta = " + PreparaStr(CStr(1)) + ")"

        strFiltro = ""
        strFiltro = strFilFecha
        If chkR.Checked = True Then
            If strFiltro = "" Then
                strFiltro = strFilSta
            Else
                strFiltro = strFiltro + " AND " + strFilSta
            End If
        End If
        davCoc.RowFilter = strFiltro
        modStrFiltro = strFiltro
    End Sub

    ''' <summary>
    ''' Limits both pickers to the earliest and latest OpeCon_Fec. On an empty table MIN and MAX
    ''' return NULL, CDate throws, and Today is used for that bound.
    ''' </summary>
    Private Sub Limite_Fechas()
        Try
            cnnBDOpeFec.ConnectionString = modstrcnnBDOpe
            cnnBDOpeFec.Open()
            strFec = "SELECT MIN(OpeCon_Fec) FROM OpeCon"
            cmdFec = New SqlClient.SqlCommand(strFec, cnnBDOpeFec)
            Try
                datFecha1 = CDate(cmdFec.ExecuteScalar())
            Catch ex As Exception
                datFecha1 = Today
            End Try
            strFec = "SELECT MAX(OpeCon_Fec) FROM OpeCon"
            cmdFec = New SqlClient.SqlCommand(strFec, cnnBDOpeFec)
            Try
                datFecha2 = CDate(cmdFec.ExecuteScalar())
            Catch ex As Exception
                datFecha2 = Today
            End Try
            ' The limits are set before Text so the new values fall inside the allowed range.
            ' Setting Text raises ValueChanged, which runs Procesa_grid and Exhibe_Factura.
            dtpFechaIni.MinDate = datFecha1
            dtpFechaIni.MaxDate = datFecha2
            dtpFechaFin.MinDate = datFecha1
            dtpFechaFin.MaxDate = datFecha2
            dtpFechaIni.Text = datFecha1.ToShortDateString()
            dtpFechaFin.Text = datFecha2.ToShortDateString()
            Return
        Catch ex As Exception
            ' Any failure, including the connection, returns silently and leaves the pickers with
            ' whatever values they had.
            Return
        Finally
            cnnBDOpeFec.Close()
            cnnBDOpeFec.Dispose()
        End Try
    End Sub
    Private Sub Convierte_a_Dolares()
        If davCdxIns.Count > 0 Then
            intI = 0
            While intI <= davCdxIns.Count - 1
                Try

                    dr1 = dasCdxIns.Tables("tblCdxIns").Rows(intI)
                    strClaveIns = dr1.Item("aIns")
                    DecTipCam = dr1.Item("aTca")
                    If DecTipCam < 1 Then
                        DecTipCam = 1
                    End If
                    dr1.Item("aUni") = dr1.Item("aUni") / DecTipCam

                    dr1.Item("aExt") = dr1.Item("aUni") * dr1.Item("aCan")

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString())
                End Try
                intI = intI + 1
            End While
        End If
    End Sub
    ''' <summary>
    ''' Adds aCan times aUni over the supplier rows by moving the grid's current row from 0 onward,
    ''' so it reads rows in the grid's order. For example, rows 3 × 10 and 1 × 5 give decTotSub 35.
    ''' </summary>
    Private Sub Calcula_total()
        intReg = CType(davCdxIns.Count.ToString, Integer)
        grdCdx.CurrentRowIndex = 0
        decTotSub = 0
        For intI = 1 To intReg
            strClaveIns = davCdxIns.Item(grdCdx.CurrentRowIndex).Item("aIns")
            decTem = CDec(davCdxIns.Item(grdCdx.CurrentRowIndex).Item("aCan")) * CDec(davCdxIns.Item(grdCdx.CurrentRowIndex).Item("aUni"))
            decTotSub = decTotSub + decTem
            grdCdx.CurrentRowIndex = intI
        Next
        lblReg.Text() = davCdxIns.Count.ToString()

        If davCdxIns.Count > 0 Then
            ' decTotIva is added and the sum is rounded to two decimals before it is turned into
            ' words.
            decTotTot = decTotSub + decTotIva
            decTotTot = Math.Round(decTotTot, 2)

            grdCdx.CurrentRowIndex = intReg - 1

        End If
        claImpTxt.Clase_DblImporte = CType(decTotTot, Double)
        claImpTxt.Clase_StrImporte = ""
        claImpTxt.Clase_ConvierteImporteAtexto()
        modImptxt = claImpTxt.Clase_StrImporte
        ' The currency suffix depends on strMon: "0" appends " M.N.)" and any other value appends
        ' " DLLS)".
        If strMon = "0" Then
            modImptxt = modImptxt + " M.N.)"
        Else : modImptxt = modImptxt + " DLLS)"
        End If

    End Sub
    ''' <summary>
    ''' Clears the detail fields, then sets the date range, which in turn starts filtering through
    ''' the pickers' change events.
    ''' </summary>
    Private Sub Inicializar_Campos()
        txtFac.Text = ""
        lblReg.Text = ""
        dtpFec.Text = ""
        Limite_Fechas()
    End Sub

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
    ''' Quotes a value for a DataView filter expression. A blank value becomes the bare word NULL,
    ''' and embedded apostrophes are doubled; for example O'X becomes 'O''X'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim() = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, Chr(39), Chr(39) & Chr(39))
        Return (Chr(39) & strValor.Trim() & Chr(39))
    End Function

    ''' <summary>
    ''' Turns blank or whitespace-only keys into DBNull so that SQL equality finds no row; any other
    ''' value is sent trimmed.
    ''' </summary>
    Private Function PreparaParam(ByVal strValor As String) As Object
        If strValor.Trim() = "" Then
            Return DBNull.Value
        End If
        Return strValor.Trim()
    End Function

    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub
#End Region

    ''' <summary>
    ''' Same as double-clicking a document: returns its key through modClave and closes the form.
    ''' </summary>
    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click
        If grdDoc.CurrentRowIndex <> -1 And davDoc.Count > 0 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' The report form reads the module variables set here, with report 12 over the current
    ''' supplier view davCdxIns. ShowDialog blocks, so the security log entry is written only after
    ''' the report window closes.
    ''' </summary>
    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor

        modDecIva = decTotIva
        modStaRei = "R"
        modFiltros = "Del " & dtpFechaIni.Value.ToShortDateString & " a " & dtpFechaFin.Value.ToShortDateString
        modRep = 12
        modDataView = davCdxIns
        Dim forma As New SelraRix.frmOrd_ImpReportes
        forma.ShowDialog()
        Cursor.Current = Cursors.Default
        strTipo = "R"
        strActividad = "Reporte: Proveedores en concurso   " & txtFac.Text & ", " & dtpFec.Text
        Registra_seguridad()
    End Sub

    ''' <summary>
    ''' Reads all rows of vwPco, not only those of the selected document. It computes aSta when chkR
    ''' is checked, applies the date filter and the optional status filter, and hands davCoc to the
    ''' report form as report 13.
    ''' </summary>
    Private Sub ImprimirTodosToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirTodosToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor

        strMsg = "Concursos"

        modFiltros = "Del " & dtpFechaIni.Value.ToShortDateString & " a " & dtpFechaFin.Value.ToShortDateString

        ' strCoc has to be set before Leer_Concurso runs, because that method runs whatever query
        ' is stored here.
        strCoc = "SELECT * FROM vwPco  ORDER BY aCon"
        Leer_Concurso()
        If chkR.Checked Then
            Carga_Status()
        End If
        Ejecuta_FiltroCoc()
        modRep = 13
        modDataView = davCoc
        Dim forma As New SelraRix.frmOrd_ImpReportes
        forma.ShowDialog()
        Cursor.Current = Cursors.Default
        strTipo = "R"
        ' The log text uses the pickers' displayed text, while modFiltros above uses their values.
        strActividad = "Reporte: Proveedores en concursos - todos. Del " + dtpFechaIni.Text + " al " + dtpFechaFin.Text
        Registra_seguridad()
    End Sub
End Class
End Namespace
