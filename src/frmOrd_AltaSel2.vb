Imports System.Data.SqlClient
Namespace SelraRix
''' <summary>
''' Alta y modificación del catálogo de selecciones (OpeSel), los valores de OpeIns_Sel y
''' OpePrv_Sel. La clave (3 dígitos) se busca al salir del campo: si existe se cargan sus datos y
''' Guardar la modifica; si no, Guardar la da de alta.
''' </summary>
Public Class frmOrd_AltaSel2
    Inherits frmOrd_AltaCatalogo

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSel As System.Windows.Forms.TextBox
    Friend WithEvents txtDes As System.Windows.Forms.TextBox

    Public Sub New()
        InitializeComponent()
        ' There is only one data box; strModif and strAlta need @Desc from Parametros_Datos
        ' besides the key.
        txtClave = txtSel : txtDatos = New TextBox() {txtDes}
        strNombre = "Selección"
        strCat = "SELECT * FROM OpeSel WHERE OpeSel_Clave = @Clave"
        strModif = "UPDATE OpeSel SET OpeSel_Desc = @Desc WHERE OpeSel_Clave = @Clave"
        strAlta = "INSERT INTO OpeSel (OpeSel_Clave, OpeSel_Desc) VALUES (@Clave, @Desc)"
    End Sub

    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtSel = New System.Windows.Forms.TextBox
        Me.txtDes = New System.Windows.Forms.TextBox
        Me.Label1.Location = New System.Drawing.Point(12, 43) : Me.Label1.AutoSize = True : Me.Label1.Text = "Selección"
        Me.txtSel.Location = New System.Drawing.Point(140, 40) : Me.txtSel.Size = New System.Drawing.Size(44, 20) : Me.txtSel.MaxLength = 3
        Me.Label2.Location = New System.Drawing.Point(12, 73) : Me.Label2.AutoSize = True : Me.Label2.Text = "Descripción"
        Me.txtDes.Location = New System.Drawing.Point(140, 70) : Me.txtDes.Size = New System.Drawing.Size(280, 20) : Me.txtDes.MaxLength = 60
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.txtSel, Me.Label2, Me.txtDes})
        Me.ClientSize = New System.Drawing.Size(520, 113)
        Me.Name = "frmOrd_AltaSel2"
        Me.Text = "Alta de selecciones"
    End Sub

    Protected Overrides Function Consultar_Clave() As String
        ' Cleared before the lookup dialog opens, so a dialog that sets no key gives an empty
        ' string instead of a stale key.
        modClaveSel = ""
        Dim frmB As New frmOrd_ConsultaSelecciones
        frmB.ShowDialog()
        Return modClaveSel
    End Function

    Protected Overrides Sub Cargar_Datos(ByVal dar As SqlDataReader)
        ' The description is column 1 of OpeSel as returned by SELECT *.
        Cargar_Texto(txtDes, dar, 1)
    End Sub

    Protected Overrides Sub Parametros_Datos(ByVal cmd As SqlCommand)
        ' Trimmed so that leading or trailing spaces typed in the box are not stored.
        cmd.Parameters.AddWithValue("@Desc", txtDes.Text.Trim)
    End Sub
End Class
End Namespace
