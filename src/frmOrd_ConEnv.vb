Imports System.Data.SqlClient

Namespace SelraRix
''' <summary>
''' Consulta de la bitácora de correos enviados (OpeEnv): fecha, proveedor, correo, asunto y
''' resultado de cada envío, del más reciente al más antiguo.
''' </summary>
Public Class frmOrd_ConEnv
    Inherits System.Windows.Forms.Form

    Friend WithEvents grdEnv As System.Windows.Forms.DataGrid
    Friend WithEvents lblReg As System.Windows.Forms.Label

    Private cnnBDOpe As New SqlConnection
    Private dapEnv As New SqlDataAdapter
    Private dasEnv As New DataSet
    ''' <summary>
    ''' It is replaced by the filled table's DefaultView in Load; if loading fails, it stays the
    ''' unbound view created here, and the count label still reads it.
    ''' </summary>
    Friend davEnv As New DataView
    Private strEnv As String

    Public Sub New()
        Me.grdEnv = New System.Windows.Forms.DataGrid
        Me.lblReg = New System.Windows.Forms.Label
        Me.SuspendLayout()
        Me.grdEnv.CaptionText = "Correos enviados"
        Me.grdEnv.ReadOnly = True
        Me.grdEnv.Location = New System.Drawing.Point(12, 12) : Me.grdEnv.Size = New System.Drawing.Size(760, 410)
        Me.grdEnv.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblReg.Location = New System.Drawing.Point(12, 428) : Me.lblReg.Size = New System.Drawing.Size(200, 18)
        Me.lblReg.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.ClientSize = New System.Drawing.Size(784, 452)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.grdEnv, Me.lblReg})
        Me.Name = "frmOrd_ConEnv"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Ordenes de Compra - Correos Enviados"
        ' The MappingName must equal the table name given to Fill ("tabEnv"), or the grid ignores
        ' these styles and shows default columns; each column's mapping name is an alias from the
        ' SELECT.
        Dim tbs As New System.Windows.Forms.DataGridTableStyle
        tbs.MappingName = "tabEnv"
        tbs.GridColumnStyles.Add(New DataGridTextBoxColumnNoActiveCell("aFec", "Fecha", 75))
        tbs.GridColumnStyles.Add(New DataGridTextBoxColumnNoActiveCell("aPrv", "Proveedor", 60))
        tbs.GridColumnStyles.Add(New DataGridTextBoxColumnNoActiveCell("aNom", "Nombre", 150))
        tbs.GridColumnStyles.Add(New DataGridTextBoxColumnNoActiveCell("aEma", "Correo", 150))
        tbs.GridColumnStyles.Add(New DataGridTextBoxColumnNoActiveCell("aAsu", "Asunto", 150))
        tbs.GridColumnStyles.Add(New DataGridTextBoxColumnNoActiveCell("aMsg", "Mensaje", 200))
        Me.grdEnv.TableStyles.Add(tbs)
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmOrd_ConEnv_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            ' The aliases are the names the column styles map to, so renaming one here means
            ' renaming it in the Sub New too; rows come sorted by OpeEnv_Con, highest first.
            strEnv = "SELECT OpeEnv_Fec AS aFec, OpeEnv_Prv AS aPrv, OpeEnv_Nom AS aNom, OpeEnv_Ema AS aEma, OpeEnv_Asu AS aAsu, OpeEnv_Msg AS aMsg " & _
                     "FROM OpeEnv ORDER BY OpeEnv_Con DESC"
            dapEnv.SelectCommand = New SqlCommand(strEnv, cnnBDOpe)
            dasEnv = New DataSet
            dapEnv.Fill(dasEnv, "tabEnv")
            davEnv = dasEnv.Tables("tabEnv").DefaultView
            ' Sin renglón nuevo: la lista es de solo lectura (y una vacía no abre celda que editar).
            davEnv.AllowNew = False
            ' Binding the view rather than the table keeps the grid showing the read-only view
            ' without a new row.
            grdEnv.DataSource = davEnv
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' This runs whether Fill succeeded or threw, so the connection never stays open; the
            ' filled DataSet keeps its rows after the connection closes.
            dapEnv.Dispose()
            cnnBDOpe.Close()
        End Try

        ' This is outside the Try, so it runs even after an error; with 37 rows read it shows "37
        ' correos".
        lblReg.Text = davEnv.Count.ToString() & " correos"
    End Sub

End Class
End Namespace
