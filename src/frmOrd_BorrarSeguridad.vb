Imports System.Data.SqlClient

Namespace SelraRix
''' <summary>
''' Borra de la bitácora de seguridad (BDSeg.SegBitacora) los registros entre dos fechas y, si se
''' indica, de un usuario. El borrado queda a su vez registrado en la bitácora.
''' </summary>
Public Class frmOrd_BorrarSeguridad
    Inherits System.Windows.Forms.Form

    Friend WithEvents dtpIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtUsr As System.Windows.Forms.TextBox
    Friend WithEvents btnBorrar As System.Windows.Forms.Button

    Private cnnBDSeg As New SqlConnection
    ''' <summary>
    ''' Replaced for the count and again for the delete; Parametros_Rango fills whichever instance
    ''' it currently holds.
    ''' </summary>
    Private cmdSeg As SqlCommand
    Private strSeg As String
    ''' <summary>
    ''' Holds the rows counted before deleting, and is read again after the Try to put the number in
    ''' the log entry.
    ''' </summary>
    Private intReg As Integer
    Private Respuesta As Object

    Public Sub New()
        ' The controls are built here rather than in InitializeComponent; the three labels are
        ' locals that are added to Controls and never referenced again.
        Me.dtpIni = New System.Windows.Forms.DateTimePicker
        Me.dtpFin = New System.Windows.Forms.DateTimePicker
        Me.txtUsr = New System.Windows.Forms.TextBox
        Me.btnBorrar = New System.Windows.Forms.Button
        Dim lblIni As New System.Windows.Forms.Label
        Dim lblFin As New System.Windows.Forms.Label
        Dim lblUsr As New System.Windows.Forms.Label
        Me.SuspendLayout()
        lblIni.Text = "Del" : lblIni.Location = New System.Drawing.Point(12, 15) : lblIni.Size = New System.Drawing.Size(60, 16)
        Me.dtpIni.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpIni.Location = New System.Drawing.Point(75, 12) : Me.dtpIni.Size = New System.Drawing.Size(100, 20)
        lblFin.Text = "Al" : lblFin.Location = New System.Drawing.Point(12, 41) : lblFin.Size = New System.Drawing.Size(60, 16)
        Me.dtpFin.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpFin.Location = New System.Drawing.Point(75, 38) : Me.dtpFin.Size = New System.Drawing.Size(100, 20)
        lblUsr.Text = "Usuario" : lblUsr.Location = New System.Drawing.Point(12, 67) : lblUsr.Size = New System.Drawing.Size(60, 16)
        ' An empty user box means that every user's entries in the range are counted and deleted.
        Me.txtUsr.MaxLength = 4
        Me.txtUsr.Location = New System.Drawing.Point(75, 64) : Me.txtUsr.Size = New System.Drawing.Size(50, 20)
        Me.btnBorrar.Text = "Borrar"
        Me.btnBorrar.Location = New System.Drawing.Point(197, 92) : Me.btnBorrar.Size = New System.Drawing.Size(75, 26)
        Me.ClientSize = New System.Drawing.Size(284, 130)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {lblIni, Me.dtpIni, lblFin, Me.dtpFin, lblUsr, Me.txtUsr, Me.btnBorrar})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOrd_BorrarSeguridad"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Ordenes de Compra - Borrar Seguridad"
        Me.ResumeLayout(False)
    End Sub

    Private Sub btnBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrar.Click
        Try
            cnnBDSeg.ConnectionString = modstrCnnBDSEG
            cnnBDSeg.Open()

            strSeg = "SELECT COUNT(*) FROM SegBitacora WHERE SegBitacora_Fec >= @Ini AND SegBitacora_Fec < @Fin"
            ' The user condition is added only when a user is typed, and Parametros_Rango adds
            ' @Usr under the same test, so placeholder and parameter always match.
            If txtUsr.Text.Trim <> "" Then strSeg = strSeg & " AND SegBitacora_Usr = @Usr"
            cmdSeg = New SqlCommand(strSeg, cnnBDSeg)
            Parametros_Rango()
            ' Counting first lets the confirmation show how many rows the delete will remove,
            ' using the same WHERE clause.
            intReg = CInt(cmdSeg.ExecuteScalar())

            If intReg = 0 Then
                Beep()
                MessageBox.Show("No hay registros de seguridad del " & dtpIni.Text & " al " & dtpFin.Text & ".", "Aviso!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Exit Sub inside the Try still runs Finally, which closes the connection, and it
                ' skips the log entry.
                Exit Sub
            End If

            ' Button2 makes No the default, so pressing Enter does not delete.
            Respuesta = MessageBox.Show("Desea borrar " & intReg.ToString & " registros de seguridad del " & dtpIni.Text & " al " & dtpFin.Text & " ?", "Aviso!", _
                                        MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
            ' Any answer but Yes leaves without deleting or logging.
            If Respuesta <> vbYes Then Exit Sub

            strSeg = "DELETE FROM SegBitacora WHERE SegBitacora_Fec >= @Ini AND SegBitacora_Fec < @Fin"
            If txtUsr.Text.Trim <> "" Then strSeg = strSeg & " AND SegBitacora_Usr = @Usr"
            cmdSeg = New SqlCommand(strSeg, cnnBDSeg)
            ' A new SqlCommand starts with no parameters, so the range has to be added again
            ' before executing.
            Parametros_Rango()
            cmdSeg.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al borrar datos: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Returns before the log entry, so nothing is logged when either the count or the
            ' delete fails.
            Exit Sub
        Finally
            cnnBDSeg.Close()
        End Try

        ' Registra_seguridad takes no arguments, so strTipo and strActividad are set just before
        ' calling it; the activity text names the range, the user (blank when none) and the count.
        strTipo = "B"
        strActividad = "Baja: Seguridad del " & dtpIni.Text & " al " & dtpFin.Text & ", usuario " & txtUsr.Text.Trim & ", " & intReg.ToString & " registros"
        Registra_seguridad()
        Beep()
    End Sub

    ''' <summary>La fecha final cuenta completa: se toma hasta antes del día siguiente.</summary>
    Private Sub Parametros_Rango()
        cmdSeg.Parameters.AddWithValue("@Ini", dtpIni.Value.Date)
        ' If both pickers show the same day, @Ini is that day at midnight and @Fin is the next
        ' midnight, so exactly that day's entries match; any time of day in the pickers is dropped
        ' by .Date.
        cmdSeg.Parameters.AddWithValue("@Fin", dtpFin.Value.Date.AddDays(1))
        If txtUsr.Text.Trim <> "" Then cmdSeg.Parameters.AddWithValue("@Usr", txtUsr.Text.Trim)
    End Sub

End Class
End Namespace
