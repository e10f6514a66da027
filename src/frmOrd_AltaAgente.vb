Imports System.Data.SqlClient
Namespace SelraRix
''' <summary>
''' Alta y modificación de agentes (OpeAge). La clave (4 dígitos) se busca al salir del campo: si
''' existe se cargan sus datos y Guardar la modifica; si no, Guardar la da de alta.
''' </summary>
Public Class frmOrd_AltaAgente
    Inherits frmOrd_AltaCatalogo

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtAge As System.Windows.Forms.TextBox
    Friend WithEvents txtNom As System.Windows.Forms.TextBox

    Public Sub New()
        InitializeComponent()
        ' The inherited key box and list of data boxes are assigned here. The name box is the only
        ' data box.
        txtClave = txtAge : txtDatos = New TextBox() {txtNom}
        strNombre = "Agente"
        ' All three statements take the key as @Clave. The @Nom value is supplied by
        ' Parametros_Datos.
        strCat = "SELECT * FROM OpeAge WHERE OpeAge_Cve = @Clave"
        strModif = "UPDATE OpeAge SET OpeAge_Nom = @Nom WHERE OpeAge_Cve = @Clave"
        strAlta = "INSERT INTO OpeAge (OpeAge_Cve, OpeAge_Nom) VALUES (@Clave, @Nom)"
    End Sub

    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtAge = New System.Windows.Forms.TextBox
        Me.txtNom = New System.Windows.Forms.TextBox
        Me.Label1.Location = New System.Drawing.Point(12, 43) : Me.Label1.AutoSize = True : Me.Label1.Text = "Agente"
        Me.txtAge.Location = New System.Drawing.Point(140, 40) : Me.txtAge.Size = New System.Drawing.Size(52, 20) : Me.txtAge.MaxLength = 4
        Me.Label2.Location = New System.Drawing.Point(12, 73) : Me.Label2.AutoSize = True : Me.Label2.Text = "Nombre"
        Me.txtNom.Location = New System.Drawing.Point(140, 70) : Me.txtNom.Size = New System.Drawing.Size(280, 20) : Me.txtNom.MaxLength = 60
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.txtAge, Me.Label2, Me.txtNom})
        Me.ClientSize = New System.Drawing.Size(520, 113)
        Me.Name = "frmOrd_AltaAgente"
        Me.Text = "Alta de agentes"
    End Sub

    Protected Overrides Function Consultar_Clave() As String
        ' Cleared before the lookup dialog opens, so an empty return means nothing was chosen.
        modClaveAge = ""
        Dim frmB As New frmOrd_ConsultarAgentes
        frmB.ShowDialog()
        Return modClaveAge
    End Function

    Protected Overrides Sub Cargar_Datos(ByVal dar As SqlDataReader)
        ' Column 1 of the SELECT * row goes to the name box, so this depends on the column order
        ' of OpeAge.
        Cargar_Texto(txtNom, dar, 1)
    End Sub

    Protected Overrides Sub Parametros_Datos(ByVal cmd As SqlCommand)
        ' The name is saved trimmed.
        cmd.Parameters.AddWithValue("@Nom", txtNom.Text.Trim)
    End Sub
End Class
End Namespace
