Namespace SelraRix
''' <summary>
''' Consulta de clientes (OpeCli). Insertar, Enter o doble clic dejan en modClaveCli la clave del
''' cliente elegido (5 caracteres) y cierran; al cerrar sin elegir queda "".
''' </summary>
Public Class frmOrd_ConsultaClientes
    Inherits frmOrd_ConsultaCatalogo

    Public Sub New()
        MyBase.New()
        Me.Name = "frmOrd_ConsultaClientes"
        Me.Text = "Sistema Ordenes de Compra - Consultar Clientes"
        Me.InsertarToolStripButton.ToolTipText = "Insertar el cliente seleccionado"
        Me.txtClave.MaxLength = 5
        Me.Label2.Text = "Nombre"
        Me.ToolTip1.SetToolTip(Me.txtNombre, "Búsqueda por nombre")
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() { _
            Columna("aCli", "Clave", 60), Columna("aNom", "Nombre", 330), _
            Columna("aRfc", "RFC", 110), Columna("aTel", "Teléfono", 90)})
        strCat = "SELECT OpeCli_Cve AS aCli, OpeCli_Nom AS aNom, OpeCli_Rfc AS aRfc, OpeCli_Tel AS aTel FROM OpeCli ORDER BY OpeCli_Cve"
        strColClave = "aCli"
        strColNombre = "aNom"
    End Sub

    Protected Overrides Sub Deja_Clave(ByVal strClave As String)
        modClaveCli = strClave
    End Sub
End Class
End Namespace
