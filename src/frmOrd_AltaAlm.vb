Imports System.Data.SqlClient
Namespace SelraRix
''' <summary>
''' Alta y modificación de almacenes (OpeAlm). La clave (3 dígitos) se busca al salir del campo: si
''' existe se cargan sus datos y Guardar la modifica; si no, Guardar la da de alta.
''' </summary>
Public Class frmOrd_AltaAlm
    Inherits frmOrd_AltaCatalogo

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtAlm As System.Windows.Forms.TextBox
    Friend WithEvents txtDes As System.Windows.Forms.TextBox
    Friend WithEvents txtCta As System.Windows.Forms.TextBox
    Friend WithEvents txtNomCta As System.Windows.Forms.TextBox

    Public Sub New()
        InitializeComponent()
        ' The description comes first in txtDatos, so it is the field required by the base check,
        ' it names the record in the security log, and Up arrow from it returns to the key.
        txtClave = txtAlm : txtDatos = New TextBox() {txtDes, txtCta, txtNomCta}
        strNombre = "Almacén"
        ' Every statement uses @Clave, which the base fills with the zero-padded key (with
        ' MaxLength 3, "5" becomes "005").
        strCat = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = @Clave"
        strModif = "UPDATE OpeAlm SET OpeAlm_Desc = @Desc, OpeAlm_Cta = @Cta, OpeAlm_NomCta = @NomCta WHERE OpeAlm_Clave = @Clave"
        strAlta = "INSERT INTO OpeAlm (OpeAlm_Clave, OpeAlm_Desc, OpeAlm_Cta, OpeAlm_NomCta) VALUES (@Clave, @Desc, @Cta, @NomCta)"
    End Sub

    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtAlm = New System.Windows.Forms.TextBox
        Me.txtDes = New System.Windows.Forms.TextBox
        Me.txtCta = New System.Windows.Forms.TextBox
        Me.txtNomCta = New System.Windows.Forms.TextBox
        Me.Label1.Location = New System.Drawing.Point(12, 43) : Me.Label1.AutoSize = True : Me.Label1.Text = "Almacén"
        Me.txtAlm.Location = New System.Drawing.Point(140, 40) : Me.txtAlm.Size = New System.Drawing.Size(40, 20) : Me.txtAlm.MaxLength = 3
        Me.Label2.Location = New System.Drawing.Point(12, 73) : Me.Label2.AutoSize = True : Me.Label2.Text = "Descripción"
        Me.txtDes.Location = New System.Drawing.Point(140, 70) : Me.txtDes.Size = New System.Drawing.Size(280, 20) : Me.txtDes.MaxLength = 60
        Me.Label3.Location = New System.Drawing.Point(12, 103) : Me.Label3.AutoSize = True : Me.Label3.Text = "Cuenta contable"
        Me.txtCta.Location = New System.Drawing.Point(140, 100) : Me.txtCta.Size = New System.Drawing.Size(160, 20) : Me.txtCta.MaxLength = 19
        Me.Label4.Location = New System.Drawing.Point(12, 133) : Me.Label4.AutoSize = True : Me.Label4.Text = "Nombre de la cuenta"
        Me.txtNomCta.Location = New System.Drawing.Point(140, 130) : Me.txtNomCta.Size = New System.Drawing.Size(280, 20) : Me.txtNomCta.MaxLength = 100
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.txtAlm, Me.Label2, Me.txtDes, Me.Label3, Me.txtCta, Me.Label4, Me.txtNomCta})
        Me.ClientSize = New System.Drawing.Size(520, 170)
        Me.Name = "frmOrd_AltaAlm"
        Me.Text = "Alta de almacenes"
    End Sub

    Private Sub txtDes_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDes.LostFocus
        ' Clears the required mark once the description has non-blank text.
        If Len(txtDes.Text.Trim) > 0 Then ErrorProv.SetError(txtDes, "")
    End Sub

    Protected Overrides Function Consultar_Clave() As String
        ' Reset so the caller gets "" unless the dialog sets a key; the caller treats "" as no
        ' choice and refocuses the key field.
        modClaveAlm = ""
        Dim frmB As New frmord_ConsultaAlmacen
        frmB.ShowDialog()
        Return modClaveAlm
    End Function

    Protected Overrides Sub Cargar_Datos(ByVal dar As SqlDataReader)
        ' Columns 1 to 3 of the SELECT * row, by position; an unreadable column leaves its field
        ' empty.
        Cargar_Texto(txtDes, dar, 1)
        Cargar_Texto(txtCta, dar, 2)
        Cargar_Texto(txtNomCta, dar, 3)
    End Sub

    Protected Overrides Sub Parametros_Datos(ByVal cmd As SqlCommand)
        ' The key parameter is added by the caller before this.
        cmd.Parameters.AddWithValue("@Desc", txtDes.Text.Trim)
        cmd.Parameters.AddWithValue("@Cta", txtCta.Text.Trim)
        cmd.Parameters.AddWithValue("@NomCta", txtNomCta.Text.Trim)
    End Sub

    Protected Overrides Function ValidaCampos() As Boolean
        ' La clave del almacén se exige tal como está, sin quitarle espacios.
        If Len(txtAlm.Text) = 0 Then Return Campo_requerido(txtAlm)
        ' The description is checked only after the key passes; an empty description gets the mark
        ' and the focus.
        ErrorProv.SetError(txtAlm, "")
        Return Campo_requerido(txtDes)
    End Function
End Class
End Namespace
