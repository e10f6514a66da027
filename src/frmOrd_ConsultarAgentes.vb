Namespace SelraRix
''' <summary>
''' Consulta de agentes (OpeAge). Insertar, Enter o doble clic dejan en modClaveAge la clave del
''' agente elegido (4 caracteres) y cierran; al cerrar sin elegir queda "".
''' </summary>
Public Class frmOrd_ConsultarAgentes
    Inherits frmOrd_ConsultaCatalogo

    Public Sub New()
        MyBase.New()
        Me.Name = "frmOrd_ConsultarAgentes"
        Me.Text = "Sistema Ordenes de Compra - Consultar Agentes"
        Me.InsertarToolStripButton.ToolTipText = "Insertar el agente seleccionado"
        Me.txtClave.MaxLength = 4
        Me.Label2.Text = "Nombre"
        Me.ToolTip1.SetToolTip(Me.txtNombre, "Búsqueda por nombre")
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() { _
            Columna("aAge", "Clave", 60), Columna("aNom", "Nombre", 530)})
        strCat = "SELECT OpeAge_Cve AS aAge, OpeAge_Nom AS aNom FROM OpeAge ORDER BY OpeAge_Cve"
        strColClave = "aAge"
        strColNombre = "aNom"
    End Sub

    Protected Overrides Sub Deja_Clave(ByVal strClave As String)
        modClaveAge = strClave
    End Sub
End Class
End Namespace
