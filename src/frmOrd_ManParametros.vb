Imports System.Data.SqlClient

Namespace SelraRix
''' <summary>
''' Parámetros del sistema: edita las columnas del renglón "0001" de OpePrm que lee
''' frmOrd_MenuPrincipal.Leer_Parametros (por ordinal, con SELECT *) y las graba; al grabar deja
''' también los valores en las variables globales que llenó el arranque.
''' </summary>
Public Class frmOrd_ManParametros
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtTca As System.Windows.Forms.TextBox
    Friend WithEvents txtIva0 As System.Windows.Forms.TextBox
    Friend WithEvents txtIva1 As System.Windows.Forms.TextBox
    Friend WithEvents txtIva2 As System.Windows.Forms.TextBox
    Friend WithEvents txtIva3 As System.Windows.Forms.TextBox
    Friend WithEvents txtAlmCom As System.Windows.Forms.TextBox
    Friend WithEvents txtAlmVta As System.Windows.Forms.TextBox
    Friend WithEvents txtAge As System.Windows.Forms.TextBox
    Friend WithEvents txtSvrSmtp As System.Windows.Forms.TextBox
    Friend WithEvents txtCveSmtp As System.Windows.Forms.TextBox
    Friend WithEvents txtSegSmtp As System.Windows.Forms.TextBox
    Friend WithEvents txtPtoSmtp As System.Windows.Forms.TextBox
    Friend WithEvents txtDeEmi As System.Windows.Forms.TextBox
    Friend WithEvents txtPswEmi As System.Windows.Forms.TextBox
    Friend WithEvents txtAsuEmi As System.Windows.Forms.TextBox
    Friend WithEvents txtMsgEmi As System.Windows.Forms.TextBox
    Friend WithEvents txtCopia As System.Windows.Forms.TextBox
    Friend WithEvents txtUrlSvrCorp As System.Windows.Forms.TextBox
    Friend WithEvents txtTelRem As System.Windows.Forms.TextBox
    Friend WithEvents txtEmaRem As System.Windows.Forms.TextBox
    Friend WithEvents txtVecCom As System.Windows.Forms.TextBox
    Friend WithEvents txtVecFac As System.Windows.Forms.TextBox
    Friend WithEvents btnGrabar As System.Windows.Forms.Button
    Friend WithEvents btnCancelar As System.Windows.Forms.Button

    ''' <summary>
    ''' One connection object serves both the read on load and the update on save. Each path sets
    ''' ConnectionString before Open and closes the connection in its Finally, so it is closed
    ''' between uses and can be opened again.
    ''' </summary>
    Private cnnBDOpe As New SqlConnection
    Private cmdOpe As SqlCommand
    ''' <summary>
    ''' Shared with Dato, which reads the current row through it. It is usable only between
    ''' ExecuteReader and Close inside Leer_Parametros.
    ''' </summary>
    Private darOpe As SqlDataReader
    Private strPrm As String
    ''' <summary>
    ''' Key of the single parameters row. The same value filters both the SELECT in Leer_Parametros
    ''' and the UPDATE in btnGrabar_Click.
    ''' </summary>
    Private strClave As String = "0001"

    Public Sub New()
        Me.SuspendLayout()
        ' Dos columnas de campos: etiqueta a la izquierda, caja de texto a la derecha.
        txtTca = Campo("Tipo de cambio", 12, 12, 80)
        txtIva0 = Campo("Iva 0 %", 12, 38, 80)
        txtIva1 = Campo("Iva 1 %", 12, 64, 80)
        txtIva2 = Campo("Iva 2 %", 12, 90, 80)
        txtIva3 = Campo("Iva 3 %", 12, 116, 80)
        ' MaxLength only limits what the user types. Text placed by Leer_Parametros isn't cut, so
        ' a longer stored value still shows and is written back whole.
        txtAlmCom = Campo("Almacén compras", 12, 142, 40) : txtAlmCom.MaxLength = 3
        txtAlmVta = Campo("Almacén ventas", 12, 168, 40) : txtAlmVta.MaxLength = 3
        txtAge = Campo("Agente", 12, 194, 50) : txtAge.MaxLength = 4
        txtUrlSvrCorp = Campo("Servidor corporativo", 12, 220, 200) : txtUrlSvrCorp.MaxLength = 100
        txtTelRem = Campo("Teléfono remitente", 12, 246, 200) : txtTelRem.MaxLength = 30
        txtEmaRem = Campo("Email remitente", 12, 272, 200) : txtEmaRem.MaxLength = 100
        ' The right column starts at x 360, so its boxes begin at 485. A 200-wide box ends at 685,
        ' inside the 704-wide client area.
        txtSvrSmtp = Campo("Servidor Smtp", 360, 12, 200) : txtSvrSmtp.MaxLength = 100
        txtCveSmtp = Campo("Usuario Smtp", 360, 38, 200) : txtCveSmtp.MaxLength = 100
        txtSegSmtp = Campo("Ssl (0-Sí 1-No)", 360, 64, 30) : txtSegSmtp.MaxLength = 1
        txtPtoSmtp = Campo("Puerto Smtp", 360, 90, 50) : txtPtoSmtp.MaxLength = 5
        txtDeEmi = Campo("Email emisor", 360, 116, 200) : txtDeEmi.MaxLength = 100
        txtPswEmi = Campo("Contraseña emisor", 360, 142, 200) : txtPswEmi.MaxLength = 60
        ' Masks only what is displayed. Text still holds the plain value, which is saved and
        ' copied into mPswEmi.
        txtPswEmi.PasswordChar = "*"c
        txtAsuEmi = Campo("Asunto", 360, 168, 200) : txtAsuEmi.MaxLength = 250
        txtMsgEmi = Campo("Mensaje", 360, 194, 200) : txtMsgEmi.MaxLength = 2000
        txtCopia = Campo("Copia para", 360, 220, 200) : txtCopia.MaxLength = 100
        ' The vector boxes span both columns: they start at 137 and, at 550 wide, end at 687.
        txtVecCom = Campo("Vector compras", 12, 306, 550) : txtVecCom.MaxLength = 250
        txtVecFac = Campo("Vector facturación", 12, 332, 550) : txtVecFac.MaxLength = 250

        Me.btnGrabar = New System.Windows.Forms.Button
        Me.btnCancelar = New System.Windows.Forms.Button
        Me.btnGrabar.Text = "Grabar"
        Me.btnGrabar.Location = New System.Drawing.Point(536, 366) : Me.btnGrabar.Size = New System.Drawing.Size(75, 26)
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.Location = New System.Drawing.Point(617, 366) : Me.btnCancelar.Size = New System.Drawing.Size(75, 26)
        Me.Controls.Add(Me.btnGrabar)
        Me.Controls.Add(Me.btnCancelar)
        ' Escape triggers btnCancelar and closes without saving. No AcceptButton is set, so Enter
        ' doesn't save.
        Me.CancelButton = Me.btnCancelar
        Me.ClientSize = New System.Drawing.Size(704, 404)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOrd_ManParametros"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Ordenes de Compra - Parámetros"
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Adds a label and a text box to the form and returns the box. The label sits 3 px lower to
    ''' line up with the box's text, and the box starts 125 px right of intX, leaving 5 px after the
    ''' 120-wide label. For example, Campo("Iva 0 %", 12, 38, 80) puts the label at (12, 41) and an
    ''' 80×20 box at (137, 38).
    ''' </summary>
    Private Function Campo(ByVal strEtiqueta As String, ByVal intX As Integer, ByVal intY As Integer, ByVal intAncho As Integer) As System.Windows.Forms.TextBox
        Dim lbl As New System.Windows.Forms.Label
        Dim txt As New System.Windows.Forms.TextBox
        lbl.Text = strEtiqueta
        lbl.Location = New System.Drawing.Point(intX, intY + 3)
        lbl.Size = New System.Drawing.Size(120, 16)
        txt.Location = New System.Drawing.Point(intX + 125, intY)
        txt.Size = New System.Drawing.Size(intAncho, 20)
        Me.Controls.Add(lbl)
        Me.Controls.Add(txt)
        Return txt
    End Function

    Private Sub frmOrd_ManParametros_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The boxes are filled before the form is shown. If the read fails they stay empty, and a
        ' later save then raises on CDec for the empty numeric boxes.
        Leer_Parametros()
    End Sub

    ''' <summary>
    ''' Lee el renglón con SELECT * y los mismos ordinales que frmOrd_MenuPrincipal.Leer_Parametros;
    ''' un NULL deja el campo vacío.
    ''' </summary>
    Private Sub Leer_Parametros()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strPrm = "SELECT * FROM OpePrm WHERE OpePrm_Cve = @OpePrm_Cve"
            cmdOpe = New SqlCommand(strPrm, cnnBDOpe)
            cmdOpe.Parameters.AddWithValue("@OpePrm_Cve", strClave)
            darOpe = cmdOpe.ExecuteReader
            ' If no row has the key, Read returns False and every box stays empty. The ordinals
            ' are positions in the SELECT * column order, so adding or reordering OpePrm columns
            ' shifts them. Ordinals 26 and 32 must also stay in step with the check in Dato.
            If darOpe.Read Then
                txtTca.Text = Dato(13)
                txtAlmCom.Text = Dato(18)
                txtAlmVta.Text = Dato(19)
                txtVecCom.Text = Dato(26)
                txtVecFac.Text = Dato(32)
                txtAge.Text = Dato(47)
                txtSvrSmtp.Text = Dato(94)
                txtCveSmtp.Text = Dato(95)
                txtSegSmtp.Text = Dato(96)
                txtPtoSmtp.Text = Dato(97)
                txtDeEmi.Text = Dato(98)
                txtPswEmi.Text = Dato(99)
                txtAsuEmi.Text = Dato(100)
                txtMsgEmi.Text = Dato(101)
                txtCopia.Text = Dato(102)
                txtIva0.Text = Dato(103)
                txtIva1.Text = Dato(104)
                txtIva2.Text = Dato(105)
                txtIva3.Text = Dato(106)
                txtUrlSvrCorp.Text = Dato(121)
                txtTelRem.Text = Dato(161)
                txtEmaRem.Text = Dato(162)
            End If
            darOpe.Close()
        Catch ErrorLeer As Exception
            ' The error is only shown. The form stays open with whatever boxes were filled before
            ' the failure.
            MessageBox.Show(ErrorLeer.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' This runs even when Open itself failed. Closing a SqlConnection that isn't open
            ' doesn't raise.
            cnnBDOpe.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Returns the column at intOrd of the row darOpe is positioned on, as text. It needs a prior
    ''' successful Read. A NULL gives an empty box, and the two vector ordinals are returned
    ''' untrimmed.
    ''' </summary>
    Private Function Dato(ByVal intOrd As Integer) As String
        If darOpe.IsDBNull(intOrd) Then Return ""
        ' Los vectores (VecCom, VecFac) conservan sus espacios: cada carácter es una opción.
        If intOrd = 26 Or intOrd = 32 Then Return darOpe.GetValue(intOrd).ToString
        ' Trims both ends, so a stored " 5 " shows as "5" and is written back trimmed on save.
        Return darOpe.GetValue(intOrd).ToString.Trim
    End Function

    Private Sub btnGrabar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrabar.Click
        ' Every CDec runs while the parameters are built, before ExecuteNonQuery. An empty or
        ' non-numeric Tca or Iva box therefore raises here, and nothing is written.
        Try
            ' Actualiza Tabla Parametros
            strPrm = "UPDATE OpePrm SET OpePrm_Tca = @Tca, OpePrm_AlmCom = @AlmCom, OpePrm_AlmVta = @AlmVta, OpePrm_VecCom = @VecCom, " & _
                     "OpePrm_VecFac = @VecFac, OpePrm_Age = @Age, OpePrm_SvrSmtp = @SvrSmtp, OpePrm_CveSmtp = @CveSmtp, " & _
                     "OpePrm_SegSmtp = @SegSmtp, OpePrm_PtoSmtp = @PtoSmtp, OpePrm_DeEmi = @DeEmi, OpePrm_PswEmi = @PswEmi, " & _
                     "OpePrm_AsuEmi = @AsuEmi, OpePrm_MsgEmi = @MsgEmi, OpePrm_Copia = @Copia, OpePrm_Iva0 = @Iva0, OpePrm_Iva1 = @Iva1, " & _
                     "OpePrm_Iva2 = @Iva2, OpePrm_Iva3 = @Iva3, OpePrm_UrlSvrCorp = @UrlSvrCorp, OpePrm_TelRem = @TelRem, " & _
                     "OpePrm_EmaRem = @EmaRem WHERE OpePrm_Cve = @Cve"
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdOpe = New SqlCommand(strPrm, cnnBDOpe)
            With cmdOpe.Parameters
                .AddWithValue("@Tca", CDec(txtTca.Text))
                .AddWithValue("@AlmCom", txtAlmCom.Text.Trim)
                .AddWithValue("@AlmVta", txtAlmVta.Text.Trim)
                ' The vectors go untrimmed so each character keeps its position. This matches Dato
                ' on reading and modVecCom/modVecFac below.
                .AddWithValue("@VecCom", txtVecCom.Text)
                .AddWithValue("@VecFac", txtVecFac.Text)
                .AddWithValue("@Age", txtAge.Text.Trim)
                .AddWithValue("@SvrSmtp", txtSvrSmtp.Text.Trim)
                .AddWithValue("@CveSmtp", txtCveSmtp.Text.Trim)
                .AddWithValue("@SegSmtp", txtSegSmtp.Text.Trim)
                .AddWithValue("@PtoSmtp", txtPtoSmtp.Text.Trim)
                .AddWithValue("@DeEmi", txtDeEmi.Text.Trim)
                .AddWithValue("@PswEmi", txtPswEmi.Text.Trim)
                .AddWithValue("@AsuEmi", txtAsuEmi.Text.Trim)
                .AddWithValue("@MsgEmi", txtMsgEmi.Text.Trim)
                .AddWithValue("@Copia", txtCopia.Text.Trim)
                .AddWithValue("@Iva0", CDec(txtIva0.Text))
                .AddWithValue("@Iva1", CDec(txtIva1.Text))
                .AddWithValue("@Iva2", CDec(txtIva2.Text))
                .AddWithValue("@Iva3", CDec(txtIva3.Text))
                .AddWithValue("@UrlSvrCorp", txtUrlSvrCorp.Text.Trim)
                .AddWithValue("@TelRem", txtTelRem.Text.Trim)
                .AddWithValue("@EmaRem", txtEmaRem.Text.Trim)
                .AddWithValue("@Cve", strClave)
            End With
            ' The affected-row count isn't checked. If no row has the key, the table is unchanged,
            ' yet execution continues and sets the globals.
            cmdOpe.ExecuteNonQuery()
        Catch exc As Exception
            MessageBox.Show("Error al actualizar datos: " & exc.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' After an error, Exit Sub skips the global update and the close, leaving the form
            ' open so the values can be corrected. Finally still closes the connection.
            Exit Sub
        Finally
            cnnBDOpe.Close()
        End Try

        ' Los valores grabados quedan en vigor en esta sesión, como los dejaría Leer_Parametros.
        modTca = CDec(txtTca.Text)
        modAlmCom = txtAlmCom.Text.Trim
        modAlmVta = txtAlmVta.Text.Trim
        modVecCom = txtVecCom.Text
        modVecFac = txtVecFac.Text
        modAge = txtAge.Text.Trim
        mSvrSmtp = txtSvrSmtp.Text.Trim
        mCveSmtp = txtCveSmtp.Text.Trim
        mSegSmtp = txtSegSmtp.Text.Trim
        mPtoSmtp = txtPtoSmtp.Text.Trim
        mDeEmi = txtDeEmi.Text.Trim
        mPswEmi = txtPswEmi.Text.Trim
        mAsuEmi = txtAsuEmi.Text.Trim
        mMsgEmi = txtMsgEmi.Text.Trim
        mCopia = txtCopia.Text.Trim
        mIva0 = CDec(txtIva0.Text)
        mIva1 = CDec(txtIva1.Text)
        mIva2 = CDec(txtIva2.Text)
        mIva3 = CDec(txtIva3.Text)
        mUrlSvrCorp = txtUrlSvrCorp.Text.Trim
        mTelRem = txtTelRem.Text.Trim
        mEmaRem = txtEmaRem.Text.Trim
        ' The beep followed by closing is the only sign that the save succeeded.
        Beep()
        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        ' Closes without writing to the table or changing any global.
        Me.Close()
    End Sub

End Class
End Namespace
