Imports System.Data.SqlClient
Namespace SelraRix
''' <summary>
''' Año de operación: lista los años de este sistema (modSistema) en los vectores de BDSeg.SegAnos,
''' con el del renglón "0001" elegido. Aceptar deja modAno y cambia el año de los nombres de las
''' bases (modstrBDOpe, modstrBDCnt, modstrBDCxp), como el arranque; el menú rehace las conexiones.
''' Cancelar deja el año como estaba.
''' </summary>
Public Class frmOrd_AnoOperacion
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblAno As System.Windows.Forms.Label
    Friend WithEvents cboAno As System.Windows.Forms.ComboBox
    Friend WithEvents btnAceptar As System.Windows.Forms.Button
    Friend WithEvents btnCancelar As System.Windows.Forms.Button

    ''' <summary>
    ''' Used only while the year list is loaded.
    ''' </summary>
    Private cnnBDSEG As New SqlConnection
    Private dapAnos As New SqlDataAdapter
    Private dasAnos As New DataSet

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.lblAno = New System.Windows.Forms.Label
        Me.cboAno = New System.Windows.Forms.ComboBox
        Me.btnAceptar = New System.Windows.Forms.Button
        Me.btnCancelar = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.lblAno.Location = New System.Drawing.Point(16, 20)
        Me.lblAno.Size = New System.Drawing.Size(120, 18)
        Me.lblAno.Text = "Año de operación"
        Me.cboAno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAno.Location = New System.Drawing.Point(140, 18)
        Me.cboAno.Size = New System.Drawing.Size(80, 21)
        Me.btnAceptar.Location = New System.Drawing.Point(56, 56)
        Me.btnAceptar.Size = New System.Drawing.Size(80, 26)
        Me.btnAceptar.Text = "&Aceptar"
        Me.btnCancelar.Location = New System.Drawing.Point(142, 56)
        Me.btnCancelar.Size = New System.Drawing.Size(80, 26)
        Me.btnCancelar.Text = "&Cancelar"
        Me.AcceptButton = Me.btnAceptar
        Me.CancelButton = Me.btnCancelar
        Me.ClientSize = New System.Drawing.Size(240, 96)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblAno, Me.cboAno, Me.btnAceptar, Me.btnCancelar})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Año de operación"
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmOrd_AnoOperacion_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strAno As String
        Try
            cnnBDSEG.ConnectionString = modstrCnnBDSEG
            dapAnos.SelectCommand = New SqlCommand("SELECT SegAnos_Clave, SegAnos_Vector FROM SegAnos ORDER BY SegAnos_Clave", cnnBDSEG)
            ' Fill opens the still-closed connection itself and closes it afterwards.
            dapAnos.Fill(dasAnos, "SegAnos")
            For Each dr As DataRow In dasAnos.Tables("SegAnos").Rows
                ' Each vector holds four characters per system; this system's year starts at 4 *
                ' (modSistema - 1) + 1, so system 3 reads characters 9 to 12. A null vector gives
                ' an empty year.
                strAno = Mid(If(IsDBNull(dr(1)), "", dr(1).ToString), 4 * (modSistema - 1) + 1, 4)
                ' Blank years and years already listed by another row are skipped, so each year
                ' appears once.
                If strAno.Trim <> "" AndAlso Not cboAno.Items.Contains(strAno) Then cboAno.Items.Add(strAno)
                ' The year from row "0001" becomes the preselected one, even if an earlier row
                ' already added it.
                If dr(0).ToString.Trim = "0001" Then cboAno.SelectedItem = strAno
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cnnBDSEG.Close()
        End Try
        ' When row "0001" is missing or gave a blank year, the first listed year is chosen; an
        ' empty list leaves nothing selected, and Aceptar then does nothing.
        If cboAno.SelectedIndex < 0 AndAlso cboAno.Items.Count > 0 Then cboAno.SelectedIndex = 0
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        ' The list is a DropDownList, so Text is either empty or one of the loaded years.
        If cboAno.Text = "" Then Exit Sub
        modAno = cboAno.Text
        ' Como el arranque: el nombre de la base es "BDOpe_" + licencia (6) + "_" + año.
        modstrBDOpe = Mid(modstrBDOpe, 1, 18 - 5) & modAno
        modstrBDCnt = Mid(modstrBDCnt, 1, 18 - 5) & modAno
        modstrBDCxp = Mid(modstrBDCxp, 1, 18 - 5) & modAno
        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub
End Class
End Namespace
