Imports System.Data.SqlClient
Namespace SelraRix
''' <summary>
''' Alta y modificación de proveedores (OpePrv). La clave (5 dígitos) se busca al salir del campo:
''' si existe se cargan sus datos y Guardar la modifica; si no, Guardar la da de alta. Un proveedor
''' bloqueado lleva "*" como primer carácter del nombre (las pantallas de captura lo rechazan), y
''' el nombre se guarda tal como se escribe, con su marca.
''' </summary>
Public Class frmOrd_AltaProv
    Inherits frmOrd_AltaCatalogo

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtPrv As System.Windows.Forms.TextBox
    Friend WithEvents txtNom As System.Windows.Forms.TextBox
    Friend WithEvents txtRfc As System.Windows.Forms.TextBox
    Friend WithEvents txtDom As System.Windows.Forms.TextBox
    Friend WithEvents txtCol As System.Windows.Forms.TextBox
    Friend WithEvents txtCiu As System.Windows.Forms.TextBox
    Friend WithEvents txtCp As System.Windows.Forms.TextBox
    Friend WithEvents txtTel As System.Windows.Forms.TextBox
    Friend WithEvents txtEma As System.Windows.Forms.TextBox
    Friend WithEvents txtEma2 As System.Windows.Forms.TextBox
    Friend WithEvents txtCta As System.Windows.Forms.TextBox
    Friend WithEvents txtNomCta As System.Windows.Forms.TextBox
    Friend WithEvents txtCta2 As System.Windows.Forms.TextBox
    Friend WithEvents txtNomCta2 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Holds the result of the last Leer_Ciudad call; the LostFocus check and ValidaCampos both
    ''' read it right after calling it.
    ''' </summary>
    Private bolExisteCiu As Boolean
    ''' <summary>
    ''' This connection, command and reader are used only by Leer_Ciudad, which opens and closes
    ''' them on each lookup.
    ''' </summary>
    Private cnnBDOpeCiu As New SqlConnection
    Private cmdCiudades As New SqlCommand
    Private darCiudades As SqlDataReader
    Private strCiudades As String

    Public Sub New()
        InitializeComponent()
        txtClave = txtPrv
        ' There are thirteen data boxes, one for each non-key placeholder in strModif and strAlta;
        ' Parametros_Datos adds a parameter for each of them.
        txtDatos = New TextBox() {txtNom, txtRfc, txtDom, txtCol, txtCiu, txtCp, txtTel, txtEma, txtEma2, txtCta, txtNomCta, txtCta2, txtNomCta2}
        strNombre = "Proveedor"
        strCat = "SELECT * FROM OpePrv WHERE OpePrv_Cve = @Clave"
        strModif = "UPDATE OpePrv SET OpePrv_Nom = @Nom, OpePrv_Rfc = @Rfc, OpePrv_Dom = @Dom, OpePrv_Col = @Col, OpePrv_Ciu = @Ciu, OpePrv_Cp = @Cp, OpePrv_Tel = @Tel, OpePrv_Ema = @Ema, OpePrv_Ema2 = @Ema2, OpePrv_Cta = @Cta, OpePrv_NomCta = @NomCta, OpePrv_Cta2 = @Cta2, OpePrv_NomCta2 = @NomCta2 WHERE OpePrv_Cve = @Clave"
        strAlta = "INSERT INTO OpePrv (OpePrv_Cve, OpePrv_Nom, OpePrv_Rfc, OpePrv_Dom, OpePrv_Col, OpePrv_Ciu, OpePrv_Cp, OpePrv_Tel, OpePrv_Ema, OpePrv_Ema2, OpePrv_Cta, OpePrv_NomCta, OpePrv_Cta2, OpePrv_NomCta2) VALUES (@Clave, @Nom, @Rfc, @Dom, @Col, @Ciu, @Cp, @Tel, @Ema, @Ema2, @Cta, @NomCta, @Cta2, @NomCta2)"
    End Sub

    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtPrv = New System.Windows.Forms.TextBox
        Me.txtNom = New System.Windows.Forms.TextBox
        Me.txtRfc = New System.Windows.Forms.TextBox
        Me.txtDom = New System.Windows.Forms.TextBox
        Me.txtCol = New System.Windows.Forms.TextBox
        Me.txtCiu = New System.Windows.Forms.TextBox
        Me.txtCp = New System.Windows.Forms.TextBox
        Me.txtTel = New System.Windows.Forms.TextBox
        Me.txtEma = New System.Windows.Forms.TextBox
        Me.txtEma2 = New System.Windows.Forms.TextBox
        Me.txtCta = New System.Windows.Forms.TextBox
        Me.txtNomCta = New System.Windows.Forms.TextBox
        Me.txtCta2 = New System.Windows.Forms.TextBox
        Me.txtNomCta2 = New System.Windows.Forms.TextBox
        Me.Label1.Location = New System.Drawing.Point(12, 43) : Me.Label1.AutoSize = True : Me.Label1.Text = "Proveedor"
        Me.txtPrv.Location = New System.Drawing.Point(140, 40) : Me.txtPrv.Size = New System.Drawing.Size(60, 20) : Me.txtPrv.MaxLength = 5
        Me.Label2.Location = New System.Drawing.Point(12, 73) : Me.Label2.AutoSize = True : Me.Label2.Text = "Nombre"
        Me.txtNom.Location = New System.Drawing.Point(140, 70) : Me.txtNom.Size = New System.Drawing.Size(280, 20) : Me.txtNom.MaxLength = 100
        Me.Label3.Location = New System.Drawing.Point(12, 103) : Me.Label3.AutoSize = True : Me.Label3.Text = "R.F.C."
        Me.txtRfc.Location = New System.Drawing.Point(140, 100) : Me.txtRfc.Size = New System.Drawing.Size(140, 20) : Me.txtRfc.MaxLength = 15
        Me.Label4.Location = New System.Drawing.Point(12, 133) : Me.Label4.AutoSize = True : Me.Label4.Text = "Domicilio"
        Me.txtDom.Location = New System.Drawing.Point(140, 130) : Me.txtDom.Size = New System.Drawing.Size(280, 20) : Me.txtDom.MaxLength = 100
        Me.Label5.Location = New System.Drawing.Point(12, 163) : Me.Label5.AutoSize = True : Me.Label5.Text = "Colonia"
        Me.txtCol.Location = New System.Drawing.Point(140, 160) : Me.txtCol.Size = New System.Drawing.Size(280, 20) : Me.txtCol.MaxLength = 60
        Me.Label6.Location = New System.Drawing.Point(12, 193) : Me.Label6.AutoSize = True : Me.Label6.Text = "Ciudad"
        Me.txtCiu.Location = New System.Drawing.Point(140, 190) : Me.txtCiu.Size = New System.Drawing.Size(52, 20) : Me.txtCiu.MaxLength = 4
        Me.Label7.Location = New System.Drawing.Point(12, 223) : Me.Label7.AutoSize = True : Me.Label7.Text = "Código postal"
        Me.txtCp.Location = New System.Drawing.Point(140, 220) : Me.txtCp.Size = New System.Drawing.Size(60, 20) : Me.txtCp.MaxLength = 5
        Me.Label8.Location = New System.Drawing.Point(12, 253) : Me.Label8.AutoSize = True : Me.Label8.Text = "Teléfono"
        Me.txtTel.Location = New System.Drawing.Point(140, 250) : Me.txtTel.Size = New System.Drawing.Size(260, 20) : Me.txtTel.MaxLength = 30
        Me.Label9.Location = New System.Drawing.Point(12, 283) : Me.Label9.AutoSize = True : Me.Label9.Text = "Correo"
        Me.txtEma.Location = New System.Drawing.Point(140, 280) : Me.txtEma.Size = New System.Drawing.Size(280, 20) : Me.txtEma.MaxLength = 100
        Me.Label10.Location = New System.Drawing.Point(12, 313) : Me.Label10.AutoSize = True : Me.Label10.Text = "Correo 2"
        Me.txtEma2.Location = New System.Drawing.Point(140, 310) : Me.txtEma2.Size = New System.Drawing.Size(280, 20) : Me.txtEma2.MaxLength = 100
        Me.Label11.Location = New System.Drawing.Point(12, 343) : Me.Label11.AutoSize = True : Me.Label11.Text = "Cuenta contable"
        Me.txtCta.Location = New System.Drawing.Point(140, 340) : Me.txtCta.Size = New System.Drawing.Size(172, 20) : Me.txtCta.MaxLength = 19
        Me.Label12.Location = New System.Drawing.Point(12, 373) : Me.Label12.AutoSize = True : Me.Label12.Text = "Nombre de la cuenta"
        Me.txtNomCta.Location = New System.Drawing.Point(140, 370) : Me.txtNomCta.Size = New System.Drawing.Size(280, 20) : Me.txtNomCta.MaxLength = 100
        Me.Label13.Location = New System.Drawing.Point(12, 403) : Me.Label13.AutoSize = True : Me.Label13.Text = "Cuenta contable 2"
        Me.txtCta2.Location = New System.Drawing.Point(140, 400) : Me.txtCta2.Size = New System.Drawing.Size(172, 20) : Me.txtCta2.MaxLength = 19
        Me.Label14.Location = New System.Drawing.Point(12, 433) : Me.Label14.AutoSize = True : Me.Label14.Text = "Nombre de la cuenta 2"
        Me.txtNomCta2.Location = New System.Drawing.Point(140, 430) : Me.txtNomCta2.Size = New System.Drawing.Size(280, 20) : Me.txtNomCta2.MaxLength = 100
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.txtPrv, Me.Label2, Me.txtNom, Me.Label3, Me.txtRfc, Me.Label4, Me.txtDom, Me.Label5, Me.txtCol, Me.Label6, Me.txtCiu, Me.Label7, Me.txtCp, Me.Label8, Me.txtTel, Me.Label9, Me.txtEma, Me.Label10, Me.txtEma2, Me.Label11, Me.txtCta, Me.Label12, Me.txtNomCta, Me.Label13, Me.txtCta2, Me.Label14, Me.txtNomCta2})
        Me.ClientSize = New System.Drawing.Size(520, 473)
        Me.Name = "frmOrd_AltaProv"
        Me.Text = "Alta de proveedores"
    End Sub

    Private Sub txtCiu_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCiu.KeyPress
        ' Tecla_numero filters the keys typed into the four-character city code.
        Tecla_numero(e)
    End Sub

    Private Sub txtCiu_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCiu.LostFocus
        ' An empty city is neither padded nor looked up here, and any error mark already on the
        ' box stays.
        If Len(txtCiu.Text.Trim) = 0 Then Exit Sub
        ' Left-pads with zeros to four characters, so "7" becomes "0007"; MaxLength 4 keeps the
        ' repeat count from going negative for typed text.
        txtCiu.Text = StrDup(4 - Len(txtCiu.Text.Trim), "0") & txtCiu.Text.Trim
        Leer_Ciudad()
        ' MsgErr(6) is shown next to the box when OpeCiu has no such key; a city that is found
        ' clears the mark.
        If bolExisteCiu = False Then ErrorProv.SetError(txtCiu, MsgErr(6)) Else ErrorProv.SetError(txtCiu, "")
    End Sub

    Private Sub Leer_Ciudad()
        Try
            ' Reset first so that a failed query or an empty result leaves the city reported as
            ' missing.
            bolExisteCiu = False
            cnnBDOpeCiu.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCiu.Open()
            strCiudades = "SELECT * FROM OpeCiu WHERE OpeCiu_Cve = @Cve"
            cmdCiudades = New SqlCommand(strCiudades, cnnBDOpeCiu)
            cmdCiudades.Parameters.AddWithValue("@Cve", txtCiu.Text.Trim)
            darCiudades = cmdCiudades.ExecuteReader()
            If darCiudades.HasRows Then
                ' Only whether a row exists matters; none of its columns are read.
                If darCiudades.Read Then bolExisteCiu = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' Runs on success and failure alike, so each lookup ends with the connection closed.
            cmdCiudades.Dispose()
            If darCiudades IsNot Nothing Then darCiudades.Close()
            cnnBDOpeCiu.Close()
            cnnBDOpeCiu.Dispose()
        End Try
    End Sub

    Protected Overrides Function Consultar_Clave() As String
        ' Cleared before the lookup dialog opens, so a dialog that sets no key returns an empty
        ' string rather than an earlier key.
        modClavePrv = ""
        Dim frmB As New frmOrd_ConsultaProveedores
        frmB.ShowDialog()
        Return modClavePrv
    End Function

    Protected Overrides Sub Cargar_Datos(ByVal dar As SqlDataReader)
        ' Ordinals follow OpePrv's column order because strCat is SELECT *. They are not
        ' sequential (RFC at 1, name at 2, second mail at 28), so adding or moving columns in the
        ' table shifts them.
        Cargar_Texto(txtNom, dar, 2)
        Cargar_Texto(txtRfc, dar, 1)
        Cargar_Texto(txtDom, dar, 3)
        Cargar_Texto(txtCol, dar, 4)
        Cargar_Texto(txtCiu, dar, 5)
        Cargar_Texto(txtCp, dar, 6)
        Cargar_Texto(txtTel, dar, 7)
        Cargar_Texto(txtEma, dar, 9)
        Cargar_Texto(txtEma2, dar, 28)
        Cargar_Texto(txtCta, dar, 16)
        Cargar_Texto(txtNomCta, dar, 17)
        Cargar_Texto(txtCta2, dar, 18)
        Cargar_Texto(txtNomCta2, dar, 19)
    End Sub

    Protected Overrides Sub Parametros_Datos(ByVal cmd As SqlCommand)
        ' Every value is trimmed; the city code is whatever LostFocus or ValidaCampos left in the
        ' box, normally zero-padded.
        cmd.Parameters.AddWithValue("@Nom", txtNom.Text.Trim)
        cmd.Parameters.AddWithValue("@Rfc", txtRfc.Text.Trim)
        cmd.Parameters.AddWithValue("@Dom", txtDom.Text.Trim)
        cmd.Parameters.AddWithValue("@Col", txtCol.Text.Trim)
        cmd.Parameters.AddWithValue("@Ciu", txtCiu.Text.Trim)
        cmd.Parameters.AddWithValue("@Cp", txtCp.Text.Trim)
        cmd.Parameters.AddWithValue("@Tel", txtTel.Text.Trim)
        cmd.Parameters.AddWithValue("@Ema", txtEma.Text.Trim)
        cmd.Parameters.AddWithValue("@Ema2", txtEma2.Text.Trim)
        cmd.Parameters.AddWithValue("@Cta", txtCta.Text.Trim)
        cmd.Parameters.AddWithValue("@NomCta", txtNomCta.Text.Trim)
        cmd.Parameters.AddWithValue("@Cta2", txtCta2.Text.Trim)
        cmd.Parameters.AddWithValue("@NomCta2", txtNomCta2.Text.Trim)
    End Sub

    Protected Overrides Function ValidaCampos() As Boolean
        ' The base checks run first; the city lookup happens only once they pass.
        If MyBase.ValidaCampos() = False Then Return False
        ' La ciudad pudo teclearse sin salir del campo: se rellena con ceros como al salir de él.
        If Len(txtCiu.Text.Trim) > 0 Then txtCiu.Text = StrDup(4 - Len(txtCiu.Text.Trim), "0") & txtCiu.Text.Trim
        ' Looks the city up again rather than trusting an earlier LostFocus result, since the box
        ' may have changed since then.
        Leer_Ciudad()
        If bolExisteCiu = False Then
            Beep()
            ErrorProv.SetError(txtCiu, MsgErr(6))
            ' Focus moves to the city box so the user can correct the code that is marked as
            ' missing.
            txtCiu.Focus()
            Return False
        Else
            ErrorProv.SetError(txtCiu, "")
        End If
        Return True
    End Function
End Class
End Namespace
