Imports System.Data.SqlClient

Namespace SelraRix
''' <summary>
''' Consulta de la bitácora de seguridad (BDSeg.SegBitacora, la que escribe claseRegistraSeguridad
''' por Module1.Registra_seguridad) entre dos fechas y, si se indica, de un usuario.
''' </summary>
Public Class frmOrd_ConsultaSeguridad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The two pickers bound the query by date only. Their times of day are dropped before the
    ''' values become parameters.
    ''' </summary>
    Friend WithEvents dtpIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtUsr As System.Windows.Forms.TextBox
    Friend WithEvents btnConsultar As System.Windows.Forms.Button
    Friend WithEvents grdSeg As System.Windows.Forms.DataGrid
    Friend WithEvents lblReg As System.Windows.Forms.Label

    ''' <summary>
    ''' The connection, adapter and query text are form fields reused by every Exhibe_Bitacora call,
    ''' which sets the connection string, opens the connection and closes it again each time.
    ''' </summary>
    Private cnnBDSeg As New SqlConnection
    Private dapSeg As New SqlDataAdapter
    Private dasSeg As New DataSet
    ''' <summary>
    ''' Each successful query replaces this view. If a query fails, the view from the last
    ''' successful query stays bound to the grid and is the one counted in lblReg.
    ''' </summary>
    Friend davSeg As New DataView
    Private strSeg As String

    Public Sub New()
        Me.dtpIni = New System.Windows.Forms.DateTimePicker
        Me.dtpFin = New System.Windows.Forms.DateTimePicker
        Me.txtUsr = New System.Windows.Forms.TextBox
        Me.btnConsultar = New System.Windows.Forms.Button
        Me.grdSeg = New System.Windows.Forms.DataGrid
        Me.lblReg = New System.Windows.Forms.Label
        Dim lblIni As New System.Windows.Forms.Label
        Dim lblFin As New System.Windows.Forms.Label
        Dim lblUsr As New System.Windows.Forms.Label
        Me.SuspendLayout()
        lblIni.Text = "Del" : lblIni.Location = New System.Drawing.Point(12, 15) : lblIni.Size = New System.Drawing.Size(30, 16)
        Me.dtpIni.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpIni.Location = New System.Drawing.Point(45, 12) : Me.dtpIni.Size = New System.Drawing.Size(100, 20)
        lblFin.Text = "Al" : lblFin.Location = New System.Drawing.Point(155, 15) : lblFin.Size = New System.Drawing.Size(25, 16)
        Me.dtpFin.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpFin.Location = New System.Drawing.Point(183, 12) : Me.dtpFin.Size = New System.Drawing.Size(100, 20)
        lblUsr.Text = "Usuario" : lblUsr.Location = New System.Drawing.Point(295, 15) : lblUsr.Size = New System.Drawing.Size(50, 16)
        ' The user filter takes up to four characters and is compared, after trimming, for exact
        ' equality with SegBitacora_Usr.
        Me.txtUsr.MaxLength = 4
        Me.txtUsr.Location = New System.Drawing.Point(348, 12) : Me.txtUsr.Size = New System.Drawing.Size(50, 20)
        Me.btnConsultar.Text = "Consultar"
        Me.btnConsultar.Location = New System.Drawing.Point(410, 10) : Me.btnConsultar.Size = New System.Drawing.Size(80, 24)
        Me.grdSeg.CaptionText = "Bitácora de seguridad"
        Me.grdSeg.ReadOnly = True
        Me.grdSeg.Location = New System.Drawing.Point(12, 42) : Me.grdSeg.Size = New System.Drawing.Size(760, 380)
        Me.grdSeg.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblReg.Location = New System.Drawing.Point(12, 428) : Me.lblReg.Size = New System.Drawing.Size(200, 18)
        Me.lblReg.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.ClientSize = New System.Drawing.Size(784, 452)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {lblIni, Me.dtpIni, lblFin, Me.dtpFin, lblUsr, Me.txtUsr, Me.btnConsultar, Me.grdSeg, Me.lblReg})
        Me.Name = "frmOrd_ConsultaSeguridad"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Ordenes de Compra - Consultar Seguridad"
        Dim tbs As New System.Windows.Forms.DataGridTableStyle
        ' The style applies only because this name matches the table name that Fill uses. The
        ' column names below must likewise match the aliases in the SELECT, or the grid falls back
        ' to default columns.
        tbs.MappingName = "tabSeg"
        tbs.GridColumnStyles.Add(New DataGridTextBoxColumnNoActiveCell("aFec", "Fecha", 130))
        tbs.GridColumnStyles.Add(New DataGridTextBoxColumnNoActiveCell("aUsr", "Usuario", 55))
        tbs.GridColumnStyles.Add(New DataGridTextBoxColumnNoActiveCell("aNom", "Nombre", 150))
        tbs.GridColumnStyles.Add(New DataGridTextBoxColumnNoActiveCell("aTip", "Tipo", 40))
        tbs.GridColumnStyles.Add(New DataGridTextBoxColumnNoActiveCell("aAct", "Actividad", 350))
        Me.grdSeg.TableStyles.Add(tbs)
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' On opening, both pickers still hold their default value of the current date, so the first
    ''' listing shows only today's entries.
    ''' </summary>
    Private Sub frmOrd_ConsultaSeguridad_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Exhibe_Bitacora()
    End Sub

    Private Sub btnConsultar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConsultar.Click
        Exhibe_Bitacora()
    End Sub

    ''' <summary>
    ''' Builds a parameterized query from the pickers and the user box, fills a fresh DataSet, binds
    ''' its table's view to grdSeg, and finally shows the row count. Both the Load and Consultar
    ''' handlers call it.
    ''' </summary>
    Private Sub Exhibe_Bitacora()
        Try
            cnnBDSeg.ConnectionString = modstrCnnBDSEG
            cnnBDSeg.Open()
            ' La fecha final cuenta completa: se toma hasta antes del día siguiente.
            strSeg = "SELECT SegBitacora_Fec AS aFec, SegBitacora_Usr AS aUsr, SegBitacora_Nom AS aNom, SegBitacora_Tip AS aTip, SegBitacora_Act AS aAct " & _
                     "FROM SegBitacora WHERE SegBitacora_Fec >= @Ini AND SegBitacora_Fec < @Fin"
            ' A box holding only spaces counts as empty, so no user filter is added. The same test
            ' decides below whether @Usr is supplied, keeping the SQL and its parameters in step.
            If txtUsr.Text.Trim <> "" Then strSeg = strSeg & " AND SegBitacora_Usr = @Usr"
            strSeg = strSeg & " ORDER BY SegBitacora_Fec"
            ' A new command on each call means parameters from the previous query are never
            ' carried over.
            dapSeg.SelectCommand = New SqlCommand(strSeg, cnnBDSeg)
            dapSeg.SelectCommand.Parameters.AddWithValue("@Ini", dtpIni.Value.Date)
            ' If both pickers show the same day, @Ini is that day at midnight and @Fin the
            ' following midnight, so the whole day is included. An end day earlier than the start
            ' day returns no rows rather than an error.
            dapSeg.SelectCommand.Parameters.AddWithValue("@Fin", dtpFin.Value.Date.AddDays(1))
            If txtUsr.Text.Trim <> "" Then dapSeg.SelectCommand.Parameters.AddWithValue("@Usr", txtUsr.Text.Trim)
            ' A new DataSet keeps Fill from adding rows to the previous call's table.
            dasSeg = New DataSet
            dapSeg.Fill(dasSeg, "tabSeg")
            davSeg = dasSeg.Tables("tabSeg").DefaultView
            ' Sin renglón nuevo: la lista es de solo lectura (y una vacía no abre celda que editar).
            davSeg.AllowNew = False
            grdSeg.DataSource = davSeg
        Catch ex As Exception
            ' The error is only shown. The grid keeps its earlier contents.
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapSeg.Dispose()
            ' The connection is closed here whether or not the query succeeded, so the next call
            ' can open it again.
            cnnBDSeg.Close()
        End Try

        ' This runs outside the Try, so after a failure it reports the count of the previously
        ' bound view.
        lblReg.Text = davSeg.Count.ToString() & " registros"
    End Sub

End Class
End Namespace
