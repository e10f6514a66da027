Imports System.Data.SqlClient
Namespace SelraRix
''' <summary>
''' Alta y modificación de tablas de IVA (OpeIva). La clave (1 dígito) se busca al salir del campo:
''' si existe se cargan sus datos y Guardar la modifica; si no, Guardar la da de alta. El porcentaje
''' es el ordinal 1 que leen las pantallas de captura.
''' </summary>
Public Class frmOrd_AltaIva
    Inherits frmOrd_AltaCatalogo

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtTabIva As System.Windows.Forms.TextBox
    Friend WithEvents txtDes As System.Windows.Forms.TextBox
    Friend WithEvents txtPor As System.Windows.Forms.TextBox

    Private decValor As Decimal

    Public Sub New()
        InitializeComponent()
        ' txtClave and txtDatos hand the key box and the data boxes to the inherited catalogue
        ' logic; the three SQL strings share @Clave, and Parametros_Datos supplies @Desc and @Por.
        txtClave = txtTabIva : txtDatos = New TextBox() {txtDes, txtPor}
        strNombre = "Tabla de iva"
        strCat = "SELECT * FROM OpeIva WHERE OpeIva_Clave = @Clave"
        strModif = "UPDATE OpeIva SET OpeIva_Desc = @Desc, OpeIva_Por = @Por WHERE OpeIva_Clave = @Clave"
        strAlta = "INSERT INTO OpeIva (OpeIva_Clave, OpeIva_Desc, OpeIva_Por) VALUES (@Clave, @Desc, @Por)"
    End Sub

    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtTabIva = New System.Windows.Forms.TextBox
        Me.txtDes = New System.Windows.Forms.TextBox
        Me.txtPor = New System.Windows.Forms.TextBox
        Me.Label1.Location = New System.Drawing.Point(12, 43) : Me.Label1.AutoSize = True : Me.Label1.Text = "Tabla de iva"
        Me.txtTabIva.Location = New System.Drawing.Point(140, 40) : Me.txtTabIva.Size = New System.Drawing.Size(28, 20) : Me.txtTabIva.MaxLength = 1
        Me.Label2.Location = New System.Drawing.Point(12, 73) : Me.Label2.AutoSize = True : Me.Label2.Text = "Descripción"
        Me.txtDes.Location = New System.Drawing.Point(140, 70) : Me.txtDes.Size = New System.Drawing.Size(280, 20) : Me.txtDes.MaxLength = 60
        Me.Label3.Location = New System.Drawing.Point(12, 103) : Me.Label3.AutoSize = True : Me.Label3.Text = "Porcentaje"
        Me.txtPor.Location = New System.Drawing.Point(140, 100) : Me.txtPor.Size = New System.Drawing.Size(100, 20) : Me.txtPor.MaxLength = 12
        Me.txtPor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.txtTabIva, Me.Label2, Me.txtDes, Me.Label3, Me.txtPor})
        Me.ClientSize = New System.Drawing.Size(520, 143)
        Me.Name = "frmOrd_AltaIva"
        Me.Text = "Alta de tablas de iva"
    End Sub

    Private Sub txtImporte_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPor.KeyPress
        ' Key filtering for the percentage box is left to the shared Tecla_importe helper.
        Tecla_importe(e)
    End Sub

    Private Sub txtPor_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPor.LostFocus
        ' Normalises the percentage to four decimals, so "16" becomes "16.0000" in the current
        ' culture; empty or unparseable text makes CDec throw, and the box then shows zero in the
        ' same format.
        Try : txtPor.Text = Format(CDec(txtPor.Text), "##0.0000") : Catch ex As Exception : txtPor.Text = Format(0, "##0.0000") : End Try
    End Sub

    Protected Overrides Function Consultar_Clave() As String
        ' Cleared before the lookup dialog opens, so a dialog that sets no key returns an empty
        ' string instead of a key from an earlier lookup.
        modClaveIva = ""
        Dim frmB As New frmOrd_ConsultarIvas
        frmB.ShowDialog()
        Return modClaveIva
    End Function

    Protected Overrides Sub Cargar_Datos(ByVal dar As SqlDataReader)
        ' Ordinals follow the column order of OpeIva because strCat is SELECT *; the description
        ' is column 2.
        Cargar_Texto(txtDes, dar, 2)
        Cargar_Importe(txtPor, dar, 1)
    End Sub

    Protected Overrides Sub Parametros_Datos(ByVal cmd As SqlCommand)
        cmd.Parameters.AddWithValue("@Desc", txtDes.Text.Trim)
        ' Parsed again from the box text rather than relying on the LostFocus formatting; anything
        ' CDec rejects is stored as 0.
        Try : decValor = CDec(txtPor.Text) : Catch ex As Exception : decValor = 0 : End Try
        cmd.Parameters.AddWithValue("@Por", decValor)
    End Sub
End Class
End Namespace
