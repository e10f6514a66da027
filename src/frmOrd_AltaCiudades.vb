Imports System.Data.SqlClient
Namespace SelraRix
''' <summary>
''' Alta y modificación de ciudades (OpeCiu). La clave (4 dígitos) se busca al salir del campo: si
''' existe se cargan sus datos y Guardar la modifica; si no, Guardar la da de alta.
''' </summary>
Public Class frmOrd_AltaCiudades
    Inherits frmOrd_AltaCatalogo

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCiu As System.Windows.Forms.TextBox
    Friend WithEvents txtNom As System.Windows.Forms.TextBox
    Friend WithEvents txtEdo As System.Windows.Forms.TextBox

    Public Sub New()
        InitializeComponent()
        ' txtCiu is handed to the inherited catalog logic as the key field, and txtNom and txtEdo
        ' as the data fields.
        txtClave = txtCiu : txtDatos = New TextBox() {txtNom, txtEdo}
        strNombre = "Ciudad"
        strCat = "SELECT * FROM OpeCiu WHERE OpeCiu_Cve = @Clave"
        ' @Ciu and @Edo must match the names added in Parametros_Datos; @Clave is not added there.
        strModif = "UPDATE OpeCiu SET OpeCiu_Ciu = @Ciu, OpeCiu_Edo = @Edo WHERE OpeCiu_Cve = @Clave"
        strAlta = "INSERT INTO OpeCiu (OpeCiu_Cve, OpeCiu_Ciu, OpeCiu_Edo) VALUES (@Clave, @Ciu, @Edo)"
    End Sub

    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtCiu = New System.Windows.Forms.TextBox
        Me.txtNom = New System.Windows.Forms.TextBox
        Me.txtEdo = New System.Windows.Forms.TextBox
        Me.Label1.Location = New System.Drawing.Point(12, 43) : Me.Label1.AutoSize = True : Me.Label1.Text = "Ciudad"
        Me.txtCiu.Location = New System.Drawing.Point(140, 40) : Me.txtCiu.Size = New System.Drawing.Size(52, 20) : Me.txtCiu.MaxLength = 4
        Me.Label2.Location = New System.Drawing.Point(12, 73) : Me.Label2.AutoSize = True : Me.Label2.Text = "Nombre"
        Me.txtNom.Location = New System.Drawing.Point(140, 70) : Me.txtNom.Size = New System.Drawing.Size(280, 20) : Me.txtNom.MaxLength = 60
        Me.Label3.Location = New System.Drawing.Point(12, 103) : Me.Label3.AutoSize = True : Me.Label3.Text = "Estado"
        Me.txtEdo.Location = New System.Drawing.Point(140, 100) : Me.txtEdo.Size = New System.Drawing.Size(280, 20) : Me.txtEdo.MaxLength = 60
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.txtCiu, Me.Label2, Me.txtNom, Me.Label3, Me.txtEdo})
        Me.ClientSize = New System.Drawing.Size(520, 143)
        Me.Name = "frmOrd_AltaCiudades"
        Me.Text = "Alta de ciudades"
    End Sub

    Protected Overrides Function Consultar_Clave() As String
        ' Cleared first so that a dialog closed without a choice returns "" rather than an earlier
        ' key.
        modClaveCiudad = ""
        Dim frmB As New frmOrd_ConsultaCiudades
        frmB.ShowDialog()
        Return modClaveCiudad
    End Function

    Protected Overrides Sub Cargar_Datos(ByVal dar As SqlDataReader)
        ' Columns are read by position from SELECT *, so a change in the OpeCiu column order
        ' shifts these fields.
        Cargar_Texto(txtNom, dar, 1)
        Cargar_Texto(txtEdo, dar, 2)
    End Sub

    Protected Overrides Sub Parametros_Datos(ByVal cmd As SqlCommand)
        ' Values are trimmed before saving, so an all-blank name is stored as "".
        cmd.Parameters.AddWithValue("@Ciu", txtNom.Text.Trim)
        cmd.Parameters.AddWithValue("@Edo", txtEdo.Text.Trim)
    End Sub
End Class
End Namespace
