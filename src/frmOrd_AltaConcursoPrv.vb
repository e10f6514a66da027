Imports System.Data.SqlClient
Namespace SelraRix
''' <summary>
''' Alta de proveedores en concurso. Guarda en OpePco los proveedores invitados a un concurso
''' (clave = año 4 + folio 6) en las posiciones "01" a "10"; vwPco los entrega a la consulta de
''' proveedores y al comparativo de precios, que toma de aPos la columna de precio de cada uno.
''' </summary>
Public Class frmOrd_AltaConcursoPrv
    Inherits System.Windows.Forms.Form

#Region " Controles "
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents GrabarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents LimpiarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtConc As System.Windows.Forms.TextBox
    Friend WithEvents lblFec As System.Windows.Forms.Label
    Friend WithEvents cmnuConc As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConConc As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuPrv As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConPrv As System.Windows.Forms.MenuItem
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    ' Renglón intI (1 a 10) = posición Format(intI, "00").
    Friend lblPos(10) As System.Windows.Forms.Label
    Friend txtPrv(10) As System.Windows.Forms.TextBox
    Friend lblPrv(10) As System.Windows.Forms.Label
    Private components As System.ComponentModel.IContainer

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The components container owns ErrorProv and ToolTip1, so they are disposed together with the
    ''' form.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.GrabarToolStripButton = New System.Windows.Forms.ToolStripButton("Grabar")
        Me.LimpiarToolStripButton = New System.Windows.Forms.ToolStripButton("Limpiar")
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtConc = New System.Windows.Forms.TextBox
        Me.lblFec = New System.Windows.Forms.Label
        Me.cmnuConc = New System.Windows.Forms.ContextMenu
        Me.mnuConConc = New System.Windows.Forms.MenuItem("Consultar concursos")
        Me.cmnuPrv = New System.Windows.Forms.ContextMenu
        Me.mnuConPrv = New System.Windows.Forms.MenuItem("Consultar proveedores")
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)

        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GrabarToolStripButton, Me.LimpiarToolStripButton})
        Me.ErrorProv.ContainerControl = Me
        Me.cmnuConc.MenuItems.Add(Me.mnuConConc)
        Me.cmnuPrv.MenuItems.Add(Me.mnuConPrv)

        Me.Label1.Text = "Concurso"
        Me.Label1.Location = New System.Drawing.Point(16, 40)
        Me.Label1.Size = New System.Drawing.Size(64, 20)
        Me.txtConc.Location = New System.Drawing.Point(88, 38)
        Me.txtConc.Size = New System.Drawing.Size(72, 20)
        Me.txtConc.MaxLength = 6
        Me.txtConc.ContextMenu = Me.cmnuConc
        Me.ToolTip1.SetToolTip(Me.txtConc, "Número de concurso (clic derecho para consultar)")
        Me.lblFec.Location = New System.Drawing.Point(176, 40)
        Me.lblFec.Size = New System.Drawing.Size(96, 20)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ToolStrip1, Me.Label1, Me.txtConc, Me.lblFec})

        For intI = 1 To 10
            lblPos(intI) = New System.Windows.Forms.Label
            lblPos(intI).Text = Format(intI, "00")
            lblPos(intI).Location = New System.Drawing.Point(16, 48 + 26 * intI)
            lblPos(intI).Size = New System.Drawing.Size(24, 20)
            txtPrv(intI) = New System.Windows.Forms.TextBox
            txtPrv(intI).Name = "txtPrv" & Format(intI, "00")
            txtPrv(intI).Location = New System.Drawing.Point(48, 46 + 26 * intI)
            txtPrv(intI).Size = New System.Drawing.Size(56, 20)
            txtPrv(intI).MaxLength = 5
            txtPrv(intI).ContextMenu = Me.cmnuPrv
            Me.ToolTip1.SetToolTip(txtPrv(intI), "Clave de proveedor (clic derecho para consultar)")
            lblPrv(intI) = New System.Windows.Forms.Label
            lblPrv(intI).Location = New System.Drawing.Point(112, 48 + 26 * intI)
            lblPrv(intI).Size = New System.Drawing.Size(320, 20)
            AddHandler txtPrv(intI).Leave, AddressOf txtPrv_Leave
            AddHandler txtPrv(intI).KeyPress, AddressOf txtPrv_KeyPress
            Me.Controls.AddRange(New System.Windows.Forms.Control() {lblPos(intI), txtPrv(intI), lblPrv(intI)})
        Next

        Me.ClientSize = New System.Drawing.Size(448, 340)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmOrd_AltaConcursoPrv"
        Me.Text = "Sistema Ordenes de Compra - Alta de Proveedores en Concurso"
    End Sub
#End Region

#Region " Declaración de variables "
    ''' <summary>
    ''' All query methods share this connection. Each one sets ConnectionString, opens it and
    ''' disposes it in its Finally, so no method may call another query method while the connection
    ''' is open.
    ''' </summary>
    Dim cnnBDOpe As New SqlClient.SqlConnection
    Dim cmdDatos As New SqlClient.SqlCommand
    Dim darDatos As SqlClient.SqlDataReader
    Dim strDatos As String
    ''' <summary>
    ''' Set only by Leer_Conc. Valida_Concurso compares against it, and Leer_Pco and Proceso_Grabar
    ''' use it as the OpePco key.
    ''' </summary>
    Dim strClaveConc As String
    Dim bolExisteConc As Boolean
    ''' <summary>
    ''' Holds the result of the most recent Leer_Prv. ValidaCampos reads it right after each call.
    ''' </summary>
    Dim bolExistePrv As Boolean
    ''' <summary>
    ''' This counter is shared, and InitializeComponent also uses it. Leer_Prv, which runs inside
    ''' loops over intI, does not change it.
    ''' </summary>
    Dim intI As Integer
    Dim intPos As Integer
#End Region

    ''' <summary>
    ''' The logo class's icon is read inside its own Try, so any exception there is ignored and the
    ''' form keeps its current icon.
    ''' </summary>
    Private Sub frmOrd_AltaConcursoPrv_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Inicializar_Campos()
        Me.CenterToScreen()
        Dim clase21 As New claseLogoSierra
        clase21.clase_ExhibeLogo()
        Try
            Me.Icon = clase21.clase_icon
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Clearing bolExisteConc means the next Valida_Concurso reloads the tender from the database,
    ''' even if the number typed is the same one.
    ''' </summary>
    Private Sub Inicializar_Campos()
        bolExisteConc = False
        txtConc.Text = ""
        lblFec.Text = ""
        Limpiar_Proveedores()
        ErrorProv.SetError(txtConc, "")
    End Sub

    Private Sub Limpiar_Proveedores()
        For intI = 1 To 10
            txtPrv(intI).Text = ""
            lblPrv(intI).Text = ""
            ErrorProv.SetError(txtPrv(intI), "")
        Next
    End Sub

#Region " Concurso "
    Private Sub txtConc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtConc.KeyPress
        ' Enter moves focus to row 1, so txtConc's Leave fires and validates the tender.
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            txtPrv(1).Focus()
        ElseIf Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtConc_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtConc.Leave
        Valida_Concurso()
    End Sub

    ''' <summary>
    ''' Completa el folio a seis dígitos, busca el concurso en OpeCon y carga sus proveedores.
    ''' </summary>
    Friend Sub Valida_Concurso()
        If txtConc.Text.Trim = "" Then Exit Sub
        ' Pads the folio with zeros, e.g. "12" becomes "000012". Text that Val cannot read becomes
        ' "000000".
        txtConc.Text = Format(Val(txtConc.Text), "000000")
        ' El mismo concurso ya cargado conserva lo capturado.
        If bolExisteConc And strClaveConc = modAno & txtConc.Text Then Exit Sub
        ' The rows are cleared after the lookup whether or not the tender exists, so a missing
        ' tender leaves no providers from an earlier one on screen.
        Leer_Conc()
        Limpiar_Proveedores()
        If bolExisteConc Then
            ErrorProv.SetError(txtConc, "")
            Leer_Pco()
        Else
            ErrorProv.SetError(txtConc, "No existe el concurso")
        End If
    End Sub

    Private Sub Leer_Conc()
        strClaveConc = modAno & txtConc.Text
        ' Reset before the query, so a failed query or a missing row leaves the tender marked as
        ' not existing.
        bolExisteConc = False
        lblFec.Text = ""
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strDatos = "SELECT * FROM OpeCon WHERE OpeCon_Cve = @Cve"
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.Parameters.AddWithValue("@Cve", strClaveConc)
            darDatos = cmdDatos.ExecuteReader
            If darDatos.Read Then
                Try
                    ' Column ordinal 2 of SELECT *. A null or non-date value leaves the date
                    ' blank, but the tender still counts as found.
                    lblFec.Text = darDatos.GetDateTime(2).ToShortDateString
                Catch ex As Exception
                    lblFec.Text = ""
                End Try
                bolExisteConc = True
            End If
            darDatos.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Pone cada proveedor ya registrado en el renglón de su posición.
    ''' </summary>
    Private Sub Leer_Pco()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strDatos = "SELECT OpePco_Pos, OpePco_Prv FROM OpePco WHERE OpePco_Cve = @Cve ORDER BY OpePco_Pos"
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.Parameters.AddWithValue("@Cve", strClaveConc)
            darDatos = cmdDatos.ExecuteReader
            While darDatos.Read
                ' Val("03") gives 3. A non-numeric position gives 0, and like any value outside 1
                ' to 10 it is skipped.
                intPos = Val(darDatos.GetString(0))
                If intPos >= 1 And intPos <= 10 Then
                    txtPrv(intPos).Text = darDatos.GetString(1).Trim
                End If
            End While
            darDatos.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
        ' Provider names are looked up only after the Finally has closed the connection, because
        ' Leer_Prv opens cnnBDOpe again.
        For intI = 1 To 10
            If txtPrv(intI).Text <> "" Then Leer_Prv(intI)
        Next
    End Sub

    Private Sub mnuConConc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConConc.Click
        Dim frm As New frmOrd_ConsultarConcursos
        modRep = 10
        frm.ShowDialog()
        If modClave <> "" Then
            ' Mid is 1-based, so this takes characters 5 to 10 of the key, which drops the
            ' four-character year and keeps the six-digit folio.
            txtConc.Text = Mid(modClave, 5, 6)
            Valida_Concurso()
        End If
        txtConc.Focus()
    End Sub
#End Region

#Region " Proveedores "
    Private Sub txtPrv_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            ' Enter moves to the next tab stop, and wrap is True, so the last row goes on to the
            ' following control in the cycle.
            Me.SelectNextControl(CType(sender, Control), True, True, False, True)
        ElseIf Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtPrv_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Array.IndexOf gives the row number 1 to 10, because each row's box sits at its own index
        ' and slot 0 is never filled.
        Leer_Prv(Array.IndexOf(txtPrv, sender))
    End Sub

    ''' <summary>
    ''' Completa la clave a cinco dígitos y exhibe el nombre (ordinal 2 de OpePrv).
    ''' </summary>
    Private Sub Leer_Prv(ByVal intRen As Integer)
        ' The flag, name and error mark are reset first. An empty row therefore ends blank, with
        ' bolExistePrv False and no error shown.
        bolExistePrv = False
        lblPrv(intRen).Text = ""
        ErrorProv.SetError(txtPrv(intRen), "")
        If txtPrv(intRen).Text.Trim = "" Then Exit Sub
        ' Pads the key to five digits, e.g. "42" becomes "00042", before it is used as the OpePrv
        ' key.
        txtPrv(intRen).Text = Format(Val(txtPrv(intRen).Text), "00000")
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strDatos = "SELECT * FROM OpePrv WHERE OpePrv_Cve = @Cve"
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.Parameters.AddWithValue("@Cve", txtPrv(intRen).Text)
            darDatos = cmdDatos.ExecuteReader
            If darDatos.Read Then
                Try
                    ' A null name leaves the label blank, but the provider is still marked as
                    ' existing.
                    lblPrv(intRen).Text = darDatos.GetString(2).Trim
                Catch ex As Exception
                    lblPrv(intRen).Text = ""
                End Try
                bolExistePrv = True
            End If
            darDatos.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
        ' The error is also set when the query itself failed, because bolExistePrv stays False in
        ' that case.
        If Not bolExistePrv Then
            ErrorProv.SetError(txtPrv(intRen), "No existe el proveedor")
        End If
    End Sub

    Private Sub mnuConPrv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConPrv.Click
        ' SourceControl is the box that was right-clicked. IndexOf returns -1 when that control is
        ' not one of the rows, and then the method exits.
        Dim intRen As Integer = Array.IndexOf(txtPrv, cmnuPrv.SourceControl)
        If intRen < 1 Then Exit Sub
        modStaConc = 0
        Dim frm As New frmOrd_ConsultaProveedores
        frm.ShowDialog()
        If modClavePrv <> "" Then
            txtPrv(intRen).Text = modClavePrv
            Leer_Prv(intRen)
        End If
        txtPrv(intRen).Focus()
    End Sub
#End Region

#Region " Grabar "
    Private Function ValidaCampos() As Boolean
        ' Unlike Valida_Concurso, this does not skip an empty box: Val("") gives 0, which is
        ' padded to "000000" and looked up.
        txtConc.Text = Format(Val(txtConc.Text), "000000")
        ' The tender is read again on every save. This refreshes strClaveConc even if txtConc's
        ' Leave never fired after its last edit.
        Leer_Conc()
        If Not bolExisteConc Then
            ErrorProv.SetError(txtConc, "No existe el concurso")
            txtConc.Focus()
            Return False
        End If
        ' Only non-empty rows are checked, and the first unknown provider stops the save with
        ' focus on its row. The same provider in two rows passes this check.
        For intI = 1 To 10
            If txtPrv(intI).Text.Trim <> "" Then
                Leer_Prv(intI)
                If Not bolExistePrv Then
                    txtPrv(intI).Focus()
                    Return False
                End If
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Reemplaza los proveedores del concurso. Los renglones llenos se numeran seguidos desde "01",
    ''' porque el comparativo titula sus columnas por el orden de los renglones de vwPco (aPos) y
    ''' toma el precio de la columna aP de su posición.
    ''' </summary>
    Private Sub Proceso_Grabar()
        Dim cmdGrabar As SqlCommand
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            ' All earlier rows for the tender are deleted first, so a save replaces the whole
            ' list, and a save with every row empty leaves none.
            cmdGrabar = New SqlCommand("DELETE FROM OpePco WHERE OpePco_Cve = @Cve", cnnBDOpe)
            cmdGrabar.Parameters.AddWithValue("@Cve", strClaveConc)
            cmdGrabar.ExecuteNonQuery()
            intPos = 0
            For intI = 1 To 10
                If txtPrv(intI).Text.Trim <> "" Then
                    ' Positions are packed together, e.g. filled rows 2 and 5 are saved as "01"
                    ' and "02". After the loop intPos holds the number of providers saved.
                    intPos = intPos + 1
                    cmdGrabar = New SqlCommand("INSERT INTO OpePco (OpePco_Cve, OpePco_Pos, OpePco_Prv) VALUES (@Cve, @Pos, @Prv)", cnnBDOpe)
                    cmdGrabar.Parameters.AddWithValue("@Cve", strClaveConc)
                    cmdGrabar.Parameters.AddWithValue("@Pos", Format(intPos, "00"))
                    cmdGrabar.Parameters.AddWithValue("@Prv", txtPrv(intI).Text.Trim)
                    cmdGrabar.ExecuteNonQuery()
                End If
            Next
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Exit Sub skips the security log. The Finally still closes and disposes the
            ' connection.
            Exit Sub
        Finally
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
        ' The log records the tender and the provider count, e.g. "Alta: Proveedores en concurso
        ' 000012, 2 proveedores".
        strTipo = "A"
        strActividad = "Alta: Proveedores en concurso " & txtConc.Text & ", " & intPos.ToString & " proveedores"
        Registra_seguridad()
    End Sub

    Private Sub GrabarToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GrabarToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        If ValidaCampos() Then
            Proceso_Grabar()
            ' The form is cleared after Proceso_Grabar returns, including when it reported an
            ' error, because that method returns no result.
            Inicializar_Campos()
        End If
        Cursor.Current = Cursors.Default
        txtConc.Focus()
    End Sub

    ''' <summary>
    ''' Clearing the form also resets bolExisteConc, so typing the same tender number again reloads
    ''' its saved providers.
    ''' </summary>
    Private Sub LimpiarToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LimpiarToolStripButton.Click
        Inicializar_Campos()
        txtConc.Focus()
    End Sub
#End Region
End Class
End Namespace
