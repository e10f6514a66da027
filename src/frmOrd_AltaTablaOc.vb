' Maintains the OpeOct table, whose rows tie a client key, a supplier key, a warehouse key and a
' grouping key to a method flag and a seven-character vector of weekdays. The user types or picks
' each key; zero padding fills the box to full length, and then a lookup shows the matching name.
' Clicking a grid row loads an existing row and sets bolExiste, so that Save issues an UPDATE
' instead of an INSERT. Save first checks that all four keys exist, then runs the SQL through
' Actualiza_datos, then writes a security log entry, then resets the form and reloads the grid.
' Most methods share one connection and several scratch fields such as strClave, so only one query
' runs at a time.
Option Explicit On 

Imports System.data.SqlClient
Namespace SelraRix
Public Class frmOrd_AltaTablaOc
    ''' <summary>
    ''' Shared by the client, supplier and warehouse lookups, by Actualiza_datos and by Exhibe_Cdx.
    ''' Each of them sets ConnectionString, opens the connection, then closes and disposes it in its
    ''' Finally, so the connection is never left open between calls.
    ''' </summary>
    Private cnnBDOpe As New SqlConnection
    Private cnnBDOpeGpo As New SqlConnection
    ''' <summary>
    ''' Opened once by mnuAsgNumAge_Click and kept open for its whole search loop; Existe_Age2 runs
    ''' its queries on it without opening or closing it.
    ''' </summary>
    Private cnnBDOpeAge2 As New SqlConnection
    Private dapAge As New SqlDataAdapter
    Private cmdAge As New SqlCommand
    Private darAge As SqlDataReader
    Private dasAge As New DataSet
    Private strAge As String

    Private dapCdx As New SqlDataAdapter
    Private cmdCdx As New SqlCommand
    Private darCdx As SqlDataReader
    Private dasCdx As New DataSet
    ''' <summary>
    ''' The grid's data source. grdCdx_Click reads the clicked row from it by CurrentRowIndex, and
    ''' Exhibir_grid writes the method names into its aNomMet column.
    ''' </summary>
    Private davCdx As New DataView
    Private datCdx As New DataTable
    Private strCdx As String

    Private dapAge2 As New SqlDataAdapter
    Private cmdAge2 As New SqlCommand
    Private darAge2 As SqlDataReader
    Private dasAge2 As New DataSet
    Private strAge2 As String

    Private dapGpo As New SqlDataAdapter
    Private cmdGpo As New SqlCommand
    Private darGpo As SqlDataReader
    Private dasGpo As New DataSet
    Private strGpo As String

    Private dapClientes As New SqlDataAdapter
    Private cmdClientes As New SqlCommand
    Private darClientes As SqlDataReader
    Private dasClientes As New DataSet
    Private strClientes As String
    Private strDatos As String
    Private cmdDatos As New SqlCommand

    ''' <summary>
    ''' Set by both Existe_Agente and Existe_Age2, so it reflects whichever of the two ran last.
    ''' </summary>
    Private bolExisteAge As Boolean
    Private bolExisteGpo As Boolean
    Private intMensaje As Integer
    ''' <summary>
    ''' Untyped. It holds the DialogResult from the delete confirmation in Exhibe_mensaje, and
    ''' Proceso_borrar compares it with MsgBoxResult.Yes; both enumerations give Yes the value 6.
    ''' </summary>
    Private Respuesta
    Private bolError As Boolean 'Para validar el tipo de datos de entrada
    Private bolErrorDatos As Boolean 'Indica si falló la última sentencia de Actualiza_datos
    ''' <summary>
    ''' False while entering a new row and True once a grid row has been clicked. Proceso_grabar
    ''' uses it to choose UPDATE over INSERT, and Inicializar_camposTxt sets it back to False.
    ''' </summary>
    Private bolExiste As Boolean
    Private bolExisteCli As Boolean
    Private bolExistePrv As Boolean
    Private bolExisteAlm As Boolean
    Private bolExisteAgr As Boolean
    Private strTemporal As String
    ''' <summary>
    ''' Scratch key shared by every Leer_ method and by the free-key search; each of them overwrites
    ''' it, so it is only meaningful right after it is set.
    ''' </summary>
    Private strClave As String
    ''' <summary>
    ''' One character per weekday, Monday first, with "1" for a checked day. Actualiza_strVecDia
    ''' writes it in place with the Mid statement, so it has to keep all seven characters;
    ''' Inicializar_camposTxt resets it to all "0".
    ''' </summary>
    Private strVecDia As String

    ''' <summary>
    ''' Has eleven slots; Msg_Error fills indexes 0 to 7.
    ''' </summary>
    Private MsgErr(10) As String
    Private intI As Integer
    Private intJ As Integer
    ''' <summary>
    ''' 0 when chkMaxInv is checked and 1 otherwise. Exhibir_grid shows 0 as MaxInv and 1 as MaxMin.
    ''' </summary>
    Private intMet As Integer
    ''' <summary>
    ''' The OpeOct_Con key of the selected row, parsed from lblCon.
    ''' </summary>
    Private intCon As Integer
    Private intDiaSem As Integer
    Dim claRegSeg As New claseRegistraSeguridad

    ''' <summary>
    ''' The order matters: the error texts are filled first, the fields are cleared, every field
    ''' except the client key is disabled until a client is entered, and the grid is loaded before
    ''' it is resized.
    ''' </summary>
    Private Sub frmPru_AltaGrupo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' mnuConGpo_Click copies this value into txtCli only if it is non-empty after the picker
        ' closes.
        modClaveAge = ""
        strAge = ""
        Msg_Error()
        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        Exhibir_grid()

        Dim objResize As New claseResizeForm
        objResize.ResizeForm(Me, mWidht, mHeight) 'Form de este sistema

        ' ResizeGrid takes no argument and works on mGrd, so mGrd must point at this grid first.
        mGrd = grdCdx 'Para resize del grid
        objResize.ResizeGrid()

        Me.CenterToScreen()
        Dim objLogo As New claseLogoSierra 'Logo de sierra
        objLogo.clase_ExhibeLogo()
        ' A logo or icon that fails to load is ignored, so the form still opens.
        Try
            Me.PicLogo.Image = objLogo.clase_picLogo1c
        Catch ex As Exception

        End Try

        Try
            Me.Icon = objLogo.clase_icon
        Catch ex As Exception

        End Try

        txtCli.Focus() 'Posiciona el cursor en el primer control
    End Sub

    Private Sub frmPru_AltaGrupo_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Inicializar_camposTxt()
        txtCli.Focus() 'Posiciona el cursor en el primer control
    End Sub

    Private Sub txtCli_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCli.KeyDown
        ' Enter or Down pads the key with leading zeros to five characters, e.g. "42" becomes
        ' "00042". If that length equals MaxLength, the TextChanged handler then runs the lookup.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCli.Text) <> 0 Then
                txtCli.Text = StrDup(5 - Len(txtCli.Text), "0") + txtCli.Text
            Else
                txtCli.Focus() 'Cursor al valor inicial
            End If
        End If
    End Sub

    Private Sub txtCli_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCli.KeyPress
        ' Enter, Tab and Esc are swallowed. Digits and other control keys such as Backspace pass
        ' through, and any other character is dropped. Char.IsNumber also accepts Unicode numerals
        ' that are not ASCII digits.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtCli_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCli.TextChanged
        ' Once the key reaches full length, the client is looked up and the box is locked. Only
        ' Proceso_consultarClientes, Proceso_cancelar and the delete button change its state
        ' again.
        If Len(txtCli.Text) = txtCli.MaxLength Then
            Proceso_claveCli()
            txtCli.Enabled = False
            txtPrv.Focus() 'Cursor al valor inicial
        End If
    End Sub

    '///////////////////////////////////// Requisición ///////////////////////////////////////////////////////////////
    Private Sub txtPrv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrv.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtPrv.Text) <> 0 Then
                ' Same five-digit padding as the client key. An empty box moves focus on to the
                ' warehouse key.
                txtPrv.Text = StrDup(5 - Len(txtPrv.Text), "0") + txtPrv.Text
            Else
                txtAlm.Focus() 'Cursor al valor inicial
            End If
        End If
    End Sub

    Private Sub txtPrv_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPrv.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtPrv_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrv.TextChanged
        If Len(txtPrv.Text) = txtPrv.MaxLength Then
            ' Focus moves on whether or not the supplier was found; ValidaDesc enforces that the
            ' key exists when saving.
            Leer_Prv()
            txtAlm.Focus()
        End If
    End Sub
    '/////////////////////////////////////////////////////////////////////////////////////////////////////////////////
    Private Sub txtAlm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAlm.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtAlm.Text) <> 0 Then
                ' Warehouse and grouping keys are padded to three characters, e.g. "7" becomes
                ' "007".
                txtAlm.Text = StrDup(3 - Len(txtAlm.Text), "0") + txtAlm.Text
            Else
                txtAgr.Focus() 'Cursor al valor inicial
            End If
        End If
    End Sub

    Private Sub txtAlm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAlm.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtAlm_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlm.TextChanged
        If Len(txtAlm.Text) = txtAlm.MaxLength Then
            Leer_Alm()
            txtAgr.Focus()
        End If
    End Sub

    Private Sub txtAgr_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAgr.TextChanged
        If Len(txtAgr.Text) = txtAgr.MaxLength Then
            ' After the grouping lookup, focus goes to the client name label.
            Leer_Grupo()
            lblCli.Focus()
        End If
    End Sub

    Private Sub txtAgr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAgr.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtAgr.Text) <> 0 Then
                txtAgr.Text = StrDup(3 - Len(txtAgr.Text), "0") + txtAgr.Text
            Else
                lblCli.Focus() 'Cursor al valor inicial
            End If
        End If
    End Sub

    Private Sub txtAgr_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAgr.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The picked key goes into txtCli, which can fire the TextChanged lookup chain just as typing
    ''' does.
    ''' </summary>
    Private Sub mnuConGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConGpo.Click

        Dim frmB As New frmOrd_ConsultarAgentes

        frmB.ShowDialog()

        If modClaveAge = "" Then
            txtCli.Focus()
            Exit Sub
        End If
        txtCli.Text = modClaveAge

    End Sub

    ''' <summary>
    ''' The picked grouping key goes into txtAgr, which triggers Leer_Grupo through TextChanged once
    ''' the key is full length.
    ''' </summary>
    Private Sub mnuGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuGpo.Click

        Dim frmB As New frmOrd_ConsultaGrupos
        frmB.ShowDialog()

        If modClaveGpo = "" Then
            txtAgr.Focus()
            Exit Sub
        End If
        txtAgr.Text = modClaveGpo

    End Sub

    ''' <summary>
    ''' Uses its own connection, cnnBDOpeGpo. bolExisteGpo becomes True only when a row is actually
    ''' read, and the name comes from column 1 of SELECT *.
    ''' </summary>
    Private Sub Leer_Grupo()
        Try
            bolExisteGpo = False
            cnnBDOpeGpo.ConnectionString = modstrcnnBDOpe
            cnnBDOpeGpo.Open()
            strGpo = "SELECT * FROM OpeGpo WHERE OpeGpo_Clave = " + _
            PreparaStr(txtAgr.Text)

            cmdGpo = New SqlCommand(strGpo, cnnBDOpeGpo)
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDOpeGpo)
            darGpo = cmdGpo.ExecuteReader()

            If darGpo.HasRows Then
                If darGpo.Read() Then
                    Try
                        ' A missing or non-string name is ignored, and the grouping still counts
                        ' as existing.
                        lblGpo.Text = darGpo.GetString(1).Trim
                    Catch ex As Exception
                    End Try
                    bolExisteGpo = True

                End If
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString())

        Finally
            'Cierra y libera su conexión.
            cmdGpo.Dispose()
            dapGpo.Dispose()
            If Not darGpo Is Nothing Then darGpo.Close()
            cnnBDOpeGpo.Close()
            cnnBDOpeGpo.Dispose()

        End Try
    End Sub

    ''' <summary>
    ''' Returns the form to an empty new-entry state; the method checkboxes are left as they were.
    ''' </summary>
    Private Sub Inicializar_camposTxt()
        lblCon.Text = ""
        txtCli.Text = ""
        lblCli.Text = ""
        txtPrv.Text = ""
        lblPrv.Text = ""
        txtAlm.Text = ""
        lblAlm.Text = ""
        txtAgr.Text = ""
        lblGpo.Text = ""

        strVecDia = "0000000"
        chkLun.Checked = False
        chkMar.Checked = False
        chkMie.Checked = False
        chkJue.Checked = False
        chkVie.Checked = False
        chkSab.Checked = False
        chkDom.Checked = False
        ' Holds today's weekday number, with Sunday as 0.
        intDiaSem = Today.DayOfWeek

        ErrorProv.SetError(txtCli, "")
        ErrorProv.SetError(txtPrv, "")
        ErrorProv.SetError(txtAlm, "")
        ErrorProv.SetError(txtAgr, "")
        bolExiste = False
    End Sub

    ''' <summary>
    ''' Toggles the dependent key boxes, the weekday frame and the Save, New and Delete buttons. The
    ''' callers handle txtCli themselves.
    ''' </summary>
    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        txtPrv.Enabled = bolValor
        txtAlm.Enabled = bolValor
        txtAgr.Enabled = bolValor
        fraSemana.Enabled = bolValor

        GuardarToolStripButton.Enabled = bolValor
        NuevoToolStripButton.Enabled = bolValor
        CortarToolStripButton.Enabled = bolValor
    End Sub

    Private Sub Proceso_claveCli()
        ' The dependent fields are enabled before the lookup, so they can be filled even if the
        ' client is not found.
        ActivarInactivar_campos(True)

        Leer_Cli()
        lblCli.Focus()
    End Sub

    Private Sub Proceso_grabar()
        ' ValidaDesc queries the database once for each of the four keys; the first key that is
        ' missing stops the save.
        If Not ValidaDesc() Then
            lblCli.Focus()
            Exit Sub
        End If

        If chkMaxInv.Checked Then
            intMet = 0
        Else
            intMet = 1
        End If

        ' Rebuilds strVecDia from the checkboxes, so the saved vector matches what is shown.
        Actualiza_strVecDia()

        Try
            If bolExiste Then 'Si existe edita
                If lblCon.Text = "" Then
                    Beep()
                    MessageBox.Show("Debe seleccionar una clave.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Try
                    ' Implicit conversion of the label text; a non-numeric value falls back to 0,
                    ' which then matches no row in the WHERE clause.
                    intCon = lblCon.Text
                Catch ex As Exception
                    intCon = 0
                End Try
                ' Every value passes through PreparaStr. With key 12 and Monday plus Friday
                ' checked, the statement ends with OpeOct_VecDia = '1000100' WHERE OpeOct_Con =
                ' '12', and a blank field becomes NULL.
                strAge = "UPDATE OpeOct SET " & _
                "OpeOct_Id = " & PreparaStr(txtCli.Text) & " ," & _
                "OpeOct_Prv = " & PreparaStr(txtPrv.Text) & " ," & _
                "OpeOct_Alm = " & PreparaStr(txtAlm.Text) & " ," & _
                "OpeOct_Agr = " & PreparaStr(txtAgr.Text) & " ," & _
                "OpeOct_Met = " & PreparaStr(CStr(intMet)) & " ," & _
                "OpeOct_VecDia = " & PreparaStr(strVecDia) & " " & _
                "WHERE OpeOct_Con = " & PreparaStr(CStr(intCon))


                dapAge.UpdateCommand = New SqlCommand(strAge, cnnBDOpe)

                ' The statement actually run is the one in strDatos; Actualiza_datos executes it
                ' and sets bolErrorDatos on failure.
                strDatos = strAge
                Actualiza_datos()
                If bolErrorDatos Then Exit Sub
                ' strTipo and strActividad are read by Registra_seguridad, so they are set right
                ' before it is called; "M" marks a modification.
                strTipo = "M"
                strActividad = "Modificación: Tabla Oct, " & _
                "Cli:" & txtCli.Text & ", " & _
                "Prv:" & txtPrv.Text & ", " & _
                "Alm:" & _
                txtAlm.Text & ", " & _
                "Agr:" & _
                txtAgr.Text
                Registra_seguridad()

                Beep()
            Else
                ' No column list is given, so the six values are matched to OpeOct's columns by
                ' position.
                strAge = "INSERT INTO OpeOct VALUES (" + _
                    PreparaStr(txtCli.Text) + "," + _
                    PreparaStr(txtPrv.Text) + "," + _
                    PreparaStr(txtAlm.Text) + "," + _
                    PreparaStr(txtAgr.Text) + "," + _
                    PreparaStr(CStr(intMet)) + "," + _
                    PreparaStr(strVecDia) + ")"

                dapAge.InsertCommand = New SqlCommand(strAge, cnnBDOpe)
                strDatos = strAge
                Actualiza_datos()
                If bolErrorDatos Then Exit Sub

                '//////////////// Inicio Conecta Bitácora Seguridad /////////////////////
                strTipo = "A"
                strActividad = "Alta: Tabla Oct, " & _
                "Cli:" & txtCli.Text & ", " & _
                "Prv:" & txtPrv.Text & ", " & _
                "Alm:" & _
                txtAlm.Text & ", " & _
                "Agr:" & _
                txtAgr.Text
                Registra_seguridad()

                Beep()
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString(), "Error", _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapAge.Dispose()
        End Try
        ' Reached only after a save. A validation failure, a missing key or a failed save returns
        ' earlier, which keeps the entered data on screen.
        Proceso_cancelar()
    End Sub

    ''' <summary>
    ''' Clears the fields, disables the dependent fields, reloads the grid and unlocks the client
    ''' key for a new entry.
    ''' </summary>
    Private Sub Proceso_cancelar()
        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        Exhibir_grid()
        txtCli.Enabled = True
        txtCli.Focus() 'Posiciona el cursor en el primer control
    End Sub

    Private Sub Proceso_borrar()
        ' The confirmation is asked before checking that a row is selected. Any answer other than
        ' Yes skips the delete, but the form is still reset below.
        intMensaje = 1
        Exhibe_mensaje() 'Para desplegar mensaje y p/decidir si desea borrar

        If lblCon.Text = "" Then
            Beep()
            MessageBox.Show("Debe seleccionar una clave.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Try
            intCon = lblCon.Text
        Catch ex As Exception
            intCon = 0
        End Try

        If Respuesta = MsgBoxResult.Yes Then

            Try
                ' T-SQL allows DELETE without FROM; the row is picked by its OpeOct_Con key alone.
                strAge = "DELETE OpeOct " & _
                "WHERE OpeOct_Con = " & PreparaStr(CStr(intCon))

                dapAge.DeleteCommand = New SqlCommand(strAge, cnnBDOpe)

                strDatos = strAge
                Actualiza_datos()
                If bolErrorDatos Then Exit Sub
                ' "B" marks a deletion, and the log text also records the deleted key.
                strTipo = "B"
                strActividad = "Baja: Tabla Oct, " & _
                "Cve:" & lblCon.Text & ", " & _
                "Cli:" & txtCli.Text & ", " & _
                "Prv:" & txtPrv.Text & ", " & _
                "Alm:" & _
                txtAlm.Text & ", " & _
                "Agr:" & _
                txtAgr.Text
                Registra_seguridad()

                Beep()
            Catch exc As Exception
                MessageBox.Show(exc.Message.ToString())
            Finally
                dapAge.Dispose()
            End Try
        End If
        Proceso_cancelar()
    End Sub

    ''' <summary>
    ''' Runs whatever query the caller left in strAge and only reports whether it returned any row.
    ''' </summary>
    Private Sub Existe_Agente()
        Try
            bolExisteAge = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            cmdAge = New SqlCommand(strAge, cnnBDOpe)
            dapAge.SelectCommand = New SqlCommand(strAge, cnnBDOpe)
            darAge = cmdAge.ExecuteReader()

            If darAge.HasRows Then
                bolExisteAge = True

            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString())

        Finally
            'Cierra y libera su conexión.
            cmdAge.Dispose()
            dapAge.Dispose()
            If Not darAge Is Nothing Then darAge.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()

        End Try
    End Sub

    ''' <summary>
    ''' Runs strDatos as a non-query on cnnBDOpe. bolErrorDatos is cleared on entry and set on any
    ''' exception, and callers check it before logging. The number of affected rows is not checked,
    ''' so an UPDATE or DELETE that matches nothing still counts as success.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            bolErrorDatos = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()

        Catch exc As Exception
            bolErrorDatos = True
            MessageBox.Show(exc.Message.ToString(), "Error", _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            'Cierra y libera su conexión.
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()

        End Try

    End Sub

    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub

    ''' <summary>
    ''' Looks up client, supplier, warehouse and grouping in that order. The first one missing gets
    ''' an ErrorProvider mark and returns False; earlier boxes have their marks cleared. As a side
    ''' effect, the name labels are refreshed.
    ''' </summary>
    Private Function ValidaDesc() As Boolean
        Leer_Cli()
        If Not bolExisteCli Then
            Beep()
            ErrorProv.SetError(txtCli, "No existe el cliente")
            Return False
        Else
            ErrorProv.SetError(txtCli, "")
        End If

        Leer_Prv()
        If Not bolExistePrv Then
            Beep()
            ErrorProv.SetError(txtPrv, "No existe el proveedor")
            Return False
        Else
            ErrorProv.SetError(txtPrv, "")
        End If

        Leer_Alm()
        If Not bolExisteAlm Then
            Beep()
            ErrorProv.SetError(txtAlm, "No existe el almacen")
            Return False
        Else
            ErrorProv.SetError(txtAlm, "")
        End If

        Leer_Grupo()
        If Not bolExisteGpo Then
            Beep()
            ErrorProv.SetError(txtAgr, "No existe la agrupación")
            Return False
        Else
            ErrorProv.SetError(txtAgr, "")
        End If

        Return True
    End Function

    'V1.0 PreparaStr
    Private Function PreparaStr(ByVal strValor As String) As String
        'Duplica los apóstrofes para cuando deba darse de alta
        'algún texto en el DBMS que contenga apóstrofes.
        If strValor.Trim = "" Then
            ' A blank or whitespace-only value becomes the unquoted SQL NULL.
            Return "NULL"
        End If
        ' Each apostrophe is doubled, then the trimmed value is quoted, e.g. " ab'c " becomes
        ' 'ab''c'.
        strValor = Replace(strValor, "'", "''", , , vbBinaryCompare)
        Return "'" & strValor.Trim & "'" 'Delimita los apóstrofes al valor
    End Function

    Private Sub Exhibe_mensaje()
        ' Only case 1 sets Respuesta; case 2 shows a notice and leaves Respuesta unchanged.
        Select Case intMensaje
            Case 1 'Confirma si desea eliminar
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)

            Case 2 'No se permite Elimnar el registro
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub

    ''' <summary>
    ''' Searches OpeAge for the first unused four-digit key, from 0001 to 9999, on one connection
    ''' kept open for the whole loop. This can take up to 9999 queries. If every key is taken, a
    ''' message is shown instead.
    ''' </summary>
    Private Sub mnuAsgNumAge_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAsgNumAge.Click
        cnnBDOpeAge2.ConnectionString = modstrcnnBDOpe
        cnnBDOpeAge2.Open()

        For intI = 1 To 9999
            ' Pads the counter to four digits, e.g. 7 becomes "0007".
            strClave = StrDup(4 - Len(intI.ToString().Trim()), "0") + _
            intI.ToString().Trim()

            Existe_Age2()

            If Not bolExisteAge Then
                ' One more zero gives the five-character client format, e.g. "0007" becomes
                ' "00007"; setting the text can trigger the TextChanged lookup.
                txtCli.Text = StrDup(5 - Len(strClave), "0") + strClave
                txtCli.Focus()
                cnnBDOpeAge2.Close()
                cnnBDOpeAge2.Dispose()
                Exit Sub
            End If
        Next
        MessageBox.Show("No hay espacio disponible", "Error", _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
        txtCli.Focus()
        cnnBDOpeAge2.Close()
        cnnBDOpeAge2.Dispose()
    End Sub

    ''' <summary>
    ''' Checks whether strClave exists in OpeAge on the already-open cnnBDOpeAge2. Only the reader
    ''' is closed here, which is required before the next ExecuteReader can run on the same
    ''' connection.
    ''' </summary>
    Private Sub Existe_Age2()
        Try
            bolExisteAge = False

            strAge2 = "SELECT * FROM OpeAge WHERE OpeAge_Cve = " + _
            PreparaStr(strClave)

            cmdAge2 = New SqlCommand(strAge2, cnnBDOpeAge2)
            dapAge2.SelectCommand = New SqlCommand(strAge2, cnnBDOpeAge2)
            darAge2 = cmdAge2.ExecuteReader()

            If darAge2.HasRows Then
                bolExisteAge = True

            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString())

        Finally
            'Cierra y libera su conexión.
            cmdAge2.Dispose()
            dapAge2.Dispose()
            If Not darAge2 Is Nothing Then darAge2.Close()

        End Try
    End Sub
    ''' <summary>
    ''' Opens the client picker. A non-empty choice is loaded, the client key is locked and the
    ''' dependent fields are enabled. Setting txtCli.Text can also fire TextChanged, so Leer_Cli may
    ''' run twice.
    ''' </summary>
    Private Sub Proceso_consultarClientes()
        Dim frmB As New frmOrd_ConsultaClientes
        frmB.ShowDialog()

        If modClaveCli = "" Then
            txtCli.Focus()
            Exit Sub
        End If

        txtCli.Text = modClaveCli
        Leer_Cli()
        txtCli.Enabled = False
        ActivarInactivar_campos(True)
        txtPrv.Focus()
    End Sub

    ''' <summary>
    ''' The label is cleared before the query, so a key that is not found leaves it blank. The name
    ''' is column 2 of SELECT *, so it depends on the column order of OpeCli.
    ''' </summary>
    Private Sub Leer_Cli()

        strClave = txtCli.Text.Trim()
        lblCli.Text = ""

        bolExisteCli = False


        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe

            cnnBDOpe.Open()

            strClientes = "SELECT * FROM OpeCli WHERE OpeCli_Cve = " + _
            PreparaStr(strClave)

            cmdClientes = New SqlCommand(strClientes, cnnBDOpe)
            dapClientes.SelectCommand = New SqlCommand(strClientes, cnnBDOpe)
            darClientes = cmdClientes.ExecuteReader()

            If darClientes.HasRows Then
                If darClientes.Read() Then
                    Try
                        ' A null or non-string name leaves the label blank, but the client still
                        ' counts as existing.
                        lblCli.Text = darClientes.GetString(2).Trim
                    Catch ex As Exception
                        lblCli.Text = ""
                    End Try

                    bolExisteCli = True
                End If
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString())

        Finally
            'Cierra y libera su conexión.
            cmdClientes.Dispose()
            dapClientes.Dispose()
            If Not darClientes Is Nothing Then darClientes.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()

        End Try
    End Sub

    Private Sub ConsultarClientesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarClientesToolStripMenuItem.Click
        Proceso_consultarClientes()
    End Sub

    ''' <summary>
    ''' Opens the supplier picker; a non-empty choice is loaded and focus moves to the warehouse
    ''' key.
    ''' </summary>
    Private Sub ConsultarProveedoresToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarProveedoresToolStripMenuItem.Click
        Dim frmB As New frmOrd_ConsultaProveedores
        frmB.ShowDialog()

        If modClavePrv = "" Then
            txtPrv.Focus()
            Exit Sub
        End If

        txtPrv.Text = modClavePrv
        Leer_Prv()

        txtAlm.Focus()
    End Sub

    ''' <summary>
    ''' Opens the warehouse picker; a non-empty choice is loaded and focus moves to the grouping
    ''' key.
    ''' </summary>
    Private Sub ConsultarAlmacenesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarAlmacenesToolStripMenuItem.Click
        Dim frmB As New frmord_ConsultaAlmacen
        frmB.ShowDialog()

        If modClaveAlm = "" Then
            txtAlm.Focus()
            Exit Sub
        End If

        txtAlm.Text = modClaveAlm
        Leer_Alm()

        txtAgr.Focus()
    End Sub

    ''' <summary>
    ''' Reuses the client lookup's command, adapter and reader fields. The warehouse name is column
    ''' 1 of SELECT * from OpeAlm.
    ''' </summary>
    Private Sub Leer_Alm()
        strClave = txtAlm.Text.Trim()
        lblAlm.Text = ""


        Try
            bolExisteAlm = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe

            cnnBDOpe.Open()

            strClientes = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = " + _
            PreparaStr(strClave)

            cmdClientes = New SqlCommand(strClientes, cnnBDOpe)
            dapClientes.SelectCommand = New SqlCommand(strClientes, cnnBDOpe)
            darClientes = cmdClientes.ExecuteReader()

            If darClientes.HasRows Then
                If darClientes.Read() Then
                    Try
                        lblAlm.Text = darClientes.GetString(1).Trim
                    Catch ex As Exception
                        lblAlm.Text = ""
                    End Try

                    bolExisteAlm = True
                End If
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString())

        Finally
            'Cierra y libera su conexión.
            cmdClientes.Dispose()
            dapClientes.Dispose()
            If Not darClientes Is Nothing Then darClientes.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()

        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as Leer_Cli against OpePrv, with the name taken from column 2.
    ''' </summary>
    Private Sub Leer_Prv()

        strClave = txtPrv.Text.Trim()
        lblPrv.Text = ""


        Try
            bolExistePrv = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe

            cnnBDOpe.Open()

            strClientes = "SELECT * FROM OpePrv WHERE OpePrv_Cve = " + _
            PreparaStr(strClave)

            cmdClientes = New SqlCommand(strClientes, cnnBDOpe)
            dapClientes.SelectCommand = New SqlCommand(strClientes, cnnBDOpe)
            darClientes = cmdClientes.ExecuteReader()

            If darClientes.HasRows Then
                If darClientes.Read() Then
                    Try
                        lblPrv.Text = darClientes.GetString(2).Trim
                    Catch ex As Exception
                        lblPrv.Text = ""
                    End Try

                    bolExistePrv = True
                End If
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString())

        Finally
            'Cierra y libera su conexión.
            cmdClientes.Dispose()
            dapClientes.Dispose()
            If Not darClientes Is Nothing Then darClientes.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()

        End Try
    End Sub

    Private Sub Exhibe_Cdx()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            ' Inner joins leave out any OpeOct row whose client, supplier, warehouse or grouping
            ' key has no match in its table. The constant "-" in aNomMet is replaced later by
            ' Exhibir_grid.
            strCdx = "SELECT " & _
                    " OpeOct.OpeOct_Con AS aCon, " & _
                    "OpeOct.OpeOct_Id AS aId, " & _
                    "OpeCli.OpeCli_Nom AS aNomId, " & _
                    "OpeOct.OpeOct_Prv AS aPrv, " & _
                    "OpePrv.OpePrv_Nom AS aNomPrv, " & _
                    "OpeOct.OpeOct_Alm AS aAlm, " & _
                    "OpeAlm.OpeAlm_Desc AS aNomAlm, " & _
                    "OpeOct.OpeOct_Met AS aMet, " & _
                    "'-' AS aNomMet, " & _
                    "OpeOct.OpeOct_Agr AS aAgr, " & _
                    "OpeGpo.OpeGpo_Desc AS aNomAgr, " & _
                    "OpeOct.OpeOct_VecDia AS aVecDia " & _
            "FROM   OpeOct INNER JOIN " & _
            "OpeCli ON OpeOct.OpeOct_Id = OpeCli.OpeCli_Cve INNER JOIN " & _
            "OpePrv ON OpeOct.OpeOct_Prv = OpePrv.OpePrv_Cve INNER JOIN " & _
            "OpeAlm ON OpeOct.OpeOct_Alm = OpeAlm.OpeAlm_Clave INNER JOIN " & _
            "OpeGpo ON OpeOct.OpeOct_Agr = OpeGpo.OpeGpo_Clave"


            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpe)

            ' A new DataSet on every call means the grid is refilled from scratch instead of
            ' adding to earlier rows.
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")

            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tabCdx").DefaultView
                grdCdx.DataSource = davCdx
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString())

        Finally
            'Cierra y libera su conexión.
            cmdCdx.Dispose()
            dapCdx.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()

        End Try
    End Sub

    Private Sub grdCdx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdCdx.Click
        ' The fields are filled from the clicked row. Setting the key texts can fire the
        ' TextChanged lookups, and bolExiste is set last so the next Save updates this row.
        If grdCdx.CurrentRowIndex = -1 Then Exit Sub
        lblCon.Text = davCdx.Item(grdCdx.CurrentRowIndex).Item("aCon").ToString
        txtCli.Text = davCdx.Item(grdCdx.CurrentRowIndex).Item("aId").ToString().Trim
        txtPrv.Text = davCdx.Item(grdCdx.CurrentRowIndex).Item("aPrv").ToString().Trim
        txtAlm.Text = davCdx.Item(grdCdx.CurrentRowIndex).Item("aAlm").ToString().Trim
        txtAgr.Text = davCdx.Item(grdCdx.CurrentRowIndex).Item("aAgr").ToString().Trim
        ' The stored method flag comes back as a number.
        intMet = CInt(davCdx.Item(grdCdx.CurrentRowIndex).Item("aMet"))

        Try
            strVecDia = CStr(davCdx.Item(grdCdx.CurrentRowIndex).Item("aVecDia"))
        Catch ex As Exception
            ' A null vector cannot be converted, so every day is shown unchecked.
            strVecDia = "0000000"
        End Try
        Exhibe_strVecDia()

        ' Only 0 and 1 set a checkbox; any other value leaves the checkboxes unchanged.
        Select Case intMet
            Case 0 : chkMaxInv.Checked = True
            Case 1 : chkMinMax.Checked = True
        End Select
        bolExiste = True

    End Sub

    ''' <summary>
    ''' Loads the grid and then names each row's method: 0 becomes MaxInv, 1 becomes MaxMin, and any
    ''' other value keeps "-". intMet is left holding the last row's value, which is why
    ''' Proceso_grabar recomputes it from chkMaxInv.
    ''' </summary>
    Private Sub Exhibir_grid()

        Exhibe_Cdx()
        For intI = 0 To davCdx.Count - 1

            intMet = CInt(davCdx.Item(intI).Item("aMet"))

            Select Case intMet
                Case 0
                    davCdx.Item(intI).Item("aNomMet") = "MaxInv"
                Case 1
                    davCdx.Item(intI).Item("aNomMet") = "MaxMin"
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Writes one character per checkbox, e.g. Monday, Wednesday and Sunday checked gives
    ''' "1010001".
    ''' </summary>
    Private Sub Actualiza_strVecDia()
        Select Case chkLun.Checked
            Case False : Mid(strVecDia, 1, 1) = "0"
            Case True : Mid(strVecDia, 1, 1) = "1"
        End Select
        Select Case chkMar.Checked
            Case False : Mid(strVecDia, 2, 1) = "0"
            Case True : Mid(strVecDia, 2, 1) = "1"
        End Select
        Select Case chkMie.Checked
            Case False : Mid(strVecDia, 3, 1) = "0"
            Case True : Mid(strVecDia, 3, 1) = "1"
        End Select
        Select Case chkJue.Checked
            Case False : Mid(strVecDia, 4, 1) = "0"
            Case True : Mid(strVecDia, 4, 1) = "1"
        End Select
        Select Case chkVie.Checked
            Case False : Mid(strVecDia, 5, 1) = "0"
            Case True : Mid(strVecDia, 5, 1) = "1"
        End Select
        Select Case chkSab.Checked
            Case False : Mid(strVecDia, 6, 1) = "0"
            Case True : Mid(strVecDia, 6, 1) = "1"
        End Select
        Select Case chkDom.Checked
            Case False : Mid(strVecDia, 7, 1) = "0"
            Case True : Mid(strVecDia, 7, 1) = "1"
        End Select
    End Sub

    ''' <summary>
    ''' The inverse of Actualiza_strVecDia. A character other than "0" or "1" leaves its checkbox
    ''' unchanged.
    ''' </summary>
    Private Sub Exhibe_strVecDia()
        Select Case Mid(strVecDia, 1, 1)
            Case "0" : chkLun.Checked = False
            Case "1" : chkLun.Checked = True
        End Select
        Select Case Mid(strVecDia, 2, 1)
            Case "0" : chkMar.Checked = False
            Case "1" : chkMar.Checked = True
        End Select
        Select Case Mid(strVecDia, 3, 1)
            Case "0" : chkMie.Checked = False
            Case "1" : chkMie.Checked = True
        End Select
        Select Case Mid(strVecDia, 4, 1)
            Case "0" : chkJue.Checked = False
            Case "1" : chkJue.Checked = True
        End Select
        Select Case Mid(strVecDia, 5, 1)
            Case "0" : chkVie.Checked = False
            Case "1" : chkVie.Checked = True
        End Select
        Select Case Mid(strVecDia, 6, 1)
            Case "0" : chkSab.Checked = False
            Case "1" : chkSab.Checked = True
        End Select
        Select Case Mid(strVecDia, 7, 1)
            Case "0" : chkDom.Checked = False
            Case "1" : chkDom.Checked = True
        End Select
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Try
            ' Exceptions that escape the save are swallowed without a message.
            Proceso_grabar()
        Catch exc As Exception
        End Try
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Try
            Proceso_cancelar()
        Catch exc As Exception
        End Try
    End Sub

    Private Sub CortarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CortarToolStripButton.Click
        ' Proceso_borrar returns early when no row is selected or the delete fails, so the client
        ' box is unlocked and the form reset here as well.
        Proceso_borrar()
        txtCli.Enabled = True
        Proceso_cancelar()
        txtCli.Focus()
    End Sub
End Class
End Namespace
