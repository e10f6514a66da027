Imports System.Data.SqlClient
Namespace SelraRix
''' <summary>
''' Alta y modificación de grupos (OpeGpo). La clave (3 dígitos) se busca al salir del campo: si
''' existe se cargan sus datos y Guardar la modifica; si no, Guardar la da de alta. Los insumos de
''' cada grupo se capturan en frmOrd_AltaAgrupaciones.
''' </summary>
Public Class frmOrd_AltaGrupos
    Inherits frmOrd_AltaCatalogo

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtGpo As System.Windows.Forms.TextBox
    Friend WithEvents txtDes As System.Windows.Forms.TextBox

    Public Sub New()
        InitializeComponent()
        ' Connects this form's boxes to the inherited catalogue logic. txtDes is the only data
        ' field, which matches the single @Desc parameter and the single ordinal read in
        ' Cargar_Datos.
        txtClave = txtGpo : txtDatos = New TextBox() {txtDes}
        strNombre = "Grupo"
        strCat = "SELECT * FROM OpeGpo WHERE OpeGpo_Clave = @Clave"
        ' All three statements key on @Clave, but Parametros_Datos adds only @Desc.
        strModif = "UPDATE OpeGpo SET OpeGpo_Desc = @Desc WHERE OpeGpo_Clave = @Clave"
        strAlta = "INSERT INTO OpeGpo (OpeGpo_Clave, OpeGpo_Desc) VALUES (@Clave, @Desc)"
    End Sub

    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtGpo = New System.Windows.Forms.TextBox
        Me.txtDes = New System.Windows.Forms.TextBox
        Me.Label1.Location = New System.Drawing.Point(12, 43) : Me.Label1.AutoSize = True : Me.Label1.Text = "Grupo"
        Me.txtGpo.Location = New System.Drawing.Point(140, 40) : Me.txtGpo.Size = New System.Drawing.Size(44, 20) : Me.txtGpo.MaxLength = 3
        Me.Label2.Location = New System.Drawing.Point(12, 73) : Me.Label2.AutoSize = True : Me.Label2.Text = "Descripción"
        Me.txtDes.Location = New System.Drawing.Point(140, 70) : Me.txtDes.Size = New System.Drawing.Size(280, 20) : Me.txtDes.MaxLength = 60
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.txtGpo, Me.Label2, Me.txtDes})
        Me.ClientSize = New System.Drawing.Size(520, 113)
        Me.Name = "frmOrd_AltaGrupos"
        Me.Text = "Alta de grupos"
    End Sub

    Protected Overrides Function Consultar_Clave() As String
        modClaveGpo = ""
        ' The field is cleared before the modal lookup, so a cancelled lookup returns "" instead
        ' of a group picked earlier.
        Dim frmB As New frmOrd_ConsultaGrupos
        frmB.ShowDialog()
        Return modClaveGpo
    End Function

    Protected Overrides Sub Cargar_Datos(ByVal dar As SqlDataReader)
        ' Ordinal 1 relies on OpeGpo_Desc being the second column returned by SELECT *.
        Cargar_Texto(txtDes, dar, 1)
    End Sub

    Protected Overrides Sub Parametros_Datos(ByVal cmd As SqlCommand)
        cmd.Parameters.AddWithValue("@Desc", txtDes.Text.Trim)
    End Sub
End Class
End Namespace
