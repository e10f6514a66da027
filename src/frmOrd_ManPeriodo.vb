Imports System.Data.SqlClient

Namespace SelraRix
''' <summary>
''' Define el mes de operación: lo graba en OpePrm_Per (renglón "0001") y lo deja en modMesOpe, a
''' dos dígitos, para quien abrió la pantalla.
''' </summary>
Public Class frmOrd_ManPeriodo
    Inherits System.Windows.Forms.Form

    Friend WithEvents cboMes As System.Windows.Forms.ComboBox
    Friend WithEvents btnAceptar As System.Windows.Forms.Button
    Friend WithEvents btnCancelar As System.Windows.Forms.Button

    ''' <summary>
    ''' Opened only in btnAceptar_Click and closed in its Finally.
    ''' </summary>
    Private cnnBDOpe As New SqlConnection
    Private cmdOpe As SqlCommand
    Private strPrm As String

    Public Sub New()
        Me.cboMes = New System.Windows.Forms.ComboBox
        Me.btnAceptar = New System.Windows.Forms.Button
        Me.btnCancelar = New System.Windows.Forms.Button
        Dim lblMes As New System.Windows.Forms.Label
        Me.SuspendLayout()
        lblMes.Text = "Mes de operación" : lblMes.Location = New System.Drawing.Point(12, 15) : lblMes.Size = New System.Drawing.Size(100, 16)
        Me.cboMes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ' Each item begins with its two-digit month number. btnAceptar_Click keeps those two
        ' characters, and the list order makes index equal month minus one.
        Me.cboMes.Items.AddRange(New Object() {"01 Enero", "02 Febrero", "03 Marzo", "04 Abril", "05 Mayo", "06 Junio", _
                                               "07 Julio", "08 Agosto", "09 Septiembre", "10 Octubre", "11 Noviembre", "12 Diciembre"})
        Me.cboMes.Location = New System.Drawing.Point(115, 12) : Me.cboMes.Size = New System.Drawing.Size(130, 21)
        Me.btnAceptar.Text = "Aceptar"
        Me.btnAceptar.Location = New System.Drawing.Point(89, 48) : Me.btnAceptar.Size = New System.Drawing.Size(75, 26)
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.Location = New System.Drawing.Point(170, 48) : Me.btnCancelar.Size = New System.Drawing.Size(75, 26)
        ' Enter accepts and Escape cancels.
        Me.AcceptButton = Me.btnAceptar
        Me.CancelButton = Me.btnCancelar
        Me.ClientSize = New System.Drawing.Size(260, 86)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {lblMes, Me.cboMes, Me.btnAceptar, Me.btnCancelar})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOrd_ManPeriodo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Ordenes de Compra - Definir Periodo"
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmOrd_ManPeriodo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Empieza en el mes de operación vigente; sin uno válido, en el mes actual.
        Try
            ' "03" gives index 2. CInt of a non-number raises, as does any value over 12, and both
            ' fall back to today's month. A value of 0 gives index -1, which leaves no month
            ' selected without raising.
            cboMes.SelectedIndex = CInt(modMesOpe) - 1
        Catch ex As Exception
            cboMes.SelectedIndex = Today.Month - 1
        End Try
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        ' Mid keeps the first two characters of the selected item, so "03 Marzo" yields "03". The
        ' global is set before the update, so it keeps the new month even if the write fails.
        modMesOpe = Mid(cboMes.Text, 1, 2)
        Try
            ' Actualiza Tabla Parametros
            strPrm = "UPDATE OpePrm SET OpePrm_Per = @Per WHERE OpePrm_Cve = @Cve"
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdOpe = New SqlCommand(strPrm, cnnBDOpe)
            cmdOpe.Parameters.AddWithValue("@Per", modMesOpe)
            ' Same key as the row edited by frmOrd_ManParametros.
            cmdOpe.Parameters.AddWithValue("@Cve", "0001")
            cmdOpe.ExecuteNonQuery()
        Catch exc As Exception
            ' After the message, execution still falls through to the beep and the close.
            MessageBox.Show("Error al actualizar datos: " & exc.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cnnBDOpe.Close()
        End Try
        Beep()
        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        ' Closes without touching modMesOpe or the table.
        Me.Close()
    End Sub

End Class
End Namespace
