' Helpers for the main menu form, all kept in one partial class and sharing its module-level
' fields. Leer_VectorAnos and Leer_Opciones read from the security database and store results in
' shared fields. Leer_Opciones fills strVectorOpciones, a string of digit flags, and
' Autoriza_Opciones then enables or disables menu items from that string, so the read must come
' first. Actualiza_Datos and Actualiza_DatosOpe run whatever statement the caller left in
' strDatos, usually built with PreparaStr. The remaining routines set image paths, test the
' machine licence, and derive the month name and the month's last day from modMesOpe and modAno.
#Region "Importaciones"
Imports System.Data.SqlClient
#End Region

#Region "Form Principal"
Namespace SelraRix
Partial Public Class frmOrd_MenuPrincipal
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"

#End Region

#Region "Leer_VectorAnos"
    ''' <summary>
    ''' Looks up the SegAnos row whose key equals strClaveAnos and copies its second column into
    ''' both strVectorAnos and the module-wide modVectorAnos. Only the first matching row is used.
    ''' </summary>
    Private Sub Leer_VectorAnos()
        Try
            cnnBDSEG.ConnectionString = modstrCnnBDSEG
            cnnBDSEG.Open()
            strAnos = "SELECT * " & _
                    "FROM SegAnos " & _
                    "WHERE SegAnos_Clave = @Clave"
            cmdDatos = New SqlCommand(strAnos, cnnBDSEG)
            ' A blank key is sent as DBNull, and "= NULL" matches no row, so a blank key always
            ' ends in the "No existe" message.
            cmdDatos.Parameters.AddWithValue("@Clave", If(strClaveAnos.ToString.Trim = "", CObj(DBNull.Value), strClaveAnos.ToString.Trim))
            darTemp = cmdDatos.ExecuteReader
            If darTemp.HasRows Then
                If darTemp.Read Then
                    ' Ordinal 1 is the second column returned by SELECT *, so this depends on the
                    ' column order of SegAnos. GetString throws if that column is NULL, and the
                    ' Catch block then reports it.
                    strVectorAnos = darTemp.GetString(1)
                    modVectorAnos = strVectorAnos
                Else
                    MessageBox.Show("Error al leer registro: " & Err.Number & " " & Err.Description, "Error", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("No existe: " & Err.Number & " " & Err.Description, "Error", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            MessageBox.Show("Error al leer registro: " & Err.Number & " " & Err.Description, "Error", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The reader is closed and the connection closed and disposed whether or not the read
            ' succeeded, so no connection stays open after a failure.
            If cmdDatos IsNot Nothing Then cmdDatos.Dispose()
            If darTemp IsNot Nothing Then darTemp.Close()
            cnnBDSEG.Close()
            cnnBDSEG.Dispose()
        End Try
    End Sub
#End Region

#Region "Actualiza_Datos"
    ''' <summary>
    ''' Runs the statement held in strDatos against the security database and returns nothing. The
    ''' caller must fill strDatos first. The text is executed as given, so any values in it need to
    ''' be escaped beforehand, for example with PreparaStr.
    ''' </summary>
    Private Sub Actualiza_Datos()
        Try
            cnnBDSEG.ConnectionString = modstrCnnBDSEG
            cnnBDSEG.Open()
            ' No parameters are added, so strDatos must be complete SQL text.
            cmdDatos = New SqlCommand(strDatos, cnnBDSEG)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & _
                  Err.Description, "Error", _
                  MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDSEG.Close()
            cmdDatos.Dispose()
        End Try
    End Sub
#End Region

#Region "Actualiza_DatosOpe"
    ''' <summary>
    ''' Same as Actualiza_Datos, but runs strDatos on the operations connection built from
    ''' modstrcnnBDOpe.
    ''' </summary>
    Private Sub Actualiza_DatosOpe()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", _
                  MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cmdDatos.Dispose()
        End Try
    End Sub
#End Region

#Region "PreparaStr"
    ''' <summary>
    ''' Turns a value into an SQL literal for statements built by concatenation. For example,
    ''' "O'Brien " becomes 'O''Brien', and "   " becomes the bare word NULL.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        'Si la cadena está vacía regresa NULL
        If strValor.Trim = "" Then
            ' Returned without quotes so that the built statement stores a database NULL rather
            ' than an empty string.
            PreparaStr = "NULL"
            Exit Function
        Else
            'Reemplaza las comillas sencillas por dobles para que no marque error SQL
            strValor = Replace(strValor, "'", "''")

            'Regresa la cadena con comillas sencillas al inicio y al final
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function
#End Region

#Region "Carga_ParametrosImagenes"
    ''' <summary>
    ''' Builds five image file paths by joining modPathImag and a fixed file name with a backslash.
    ''' The files are not checked for existence here.
    ''' </summary>
    Private Sub Carga_ParametrosImagenes()
        modLogoChico = modPathImag & "\" & "Sierra1x.png"
        modLogoGrande = modPathImag & "\" & "Sierra1.png"
        modLogoSolo = modPathImag & "\" & "Sierra6.jpg"
        modLogoSierra = modPathImag & "\" & "Sierra4.jpg"
        modSierraNet = modPathImag & "\" & "SierraNet.png"
    End Sub
#End Region

#Region "Leer_MLicPc"
    ''' <summary>
    ''' Sets bolExisteLicPc to True if one of the values produced by the licence classes equals
    ''' mLicPc, otherwise False. It returns as soon as a match is found.
    ''' </summary>
    Private Sub Leer_MLicPc()
        bolExisteLicPc = False
        ' When modCnx is 1 the licence check is skipped and the machine is accepted outright.
        If modCnx <> 1 Then
            claLicMacAdr.Licencia_MacAdr()
            ' Scans entries 1 to 10 of modLicMacAdr after Licencia_MacAdr has run.
            For intI = 1 To 10
                If modLicMacAdr(intI) = mLicPc Then
                    bolExisteLicPc = True
                    Exit Sub
                End If
            Next intI
            ' This is a string comparison, so the second scan runs only when strVerSO sorts at or
            ' after "6". It rescans the same array after Licencia_MacAdrVista has run.
            If strVerSO >= "6" Then
                claLicMacAdrVista.Licencia_MacAdrVista()
                For intI = 1 To 10
                    If modLicMacAdr(intI) = mLicPc Then
                        bolExisteLicPc = True
                        Exit Sub
                    End If
                Next intI
            End If
        Else
            ' Reached only when modCnx equals 1.
            bolExisteLicPc = True
        End If
    End Sub
#End Region

#Region "Leer_Opciones"
    ''' <summary>
    ''' Reads the SegOpciones row for strUsuarioSistema and takes the user name from the second
    ''' column and the option string from the third. It then sums the option digits into intOpc and
    ''' publishes the string as modOpciones for use elsewhere.
    ''' </summary>
    Private Sub Leer_Opciones()
        Dim myExceptionU As Exception
        Try
            cnnBDSEG.ConnectionString = modstrCnnBDSEG
            cnnBDSEG.Open()
            strOpciones = "SELECT * " & _
                     "FROM SegOpciones " & _
                     "WHERE SegOpciones_ClaveUsuarioSistema = @Usuario"

            cmdDatos = New SqlCommand(strOpciones, cnnBDSEG)
            ' A blank user is sent as DBNull, which matches no row, so the HasRows branch below
            ' sets intOpc to 0.
            cmdDatos.Parameters.AddWithValue("@Usuario", If(strUsuarioSistema.ToString.Trim = "", CObj(DBNull.Value), strUsuarioSistema.ToString.Trim))
            darTemp = cmdDatos.ExecuteReader
            If darTemp.HasRows Then
                If darTemp.Read Then
                    ' These ordinals depend on the column order of SegOpciones. A NULL in either
                    ' column throws and ends up in the Catch message.
                    strNombre = darTemp.GetString(1).Trim
                    strVectorOpciones = darTemp.GetString(2)
                    ' En el ciclo que sigue se va obteniendo
                    ' el número que corresponde a los permisos
                    ' que tiene el usuario
                    intOpc = 0
                    ' Adds each of the first intMaxOpc characters as a number. With "10110" and
                    ' intMaxOpc = 5, the sum is 1+0+1+1+0 = 3. Positions past the end of the
                    ' string give "" and Val("") = 0.
                    For intI = 1 To intMaxOpc
                        intOpc = intOpc + Val(Mid(strVectorOpciones, intI, 1))
                    Next intI
                Else
                    MessageBox.Show("Error al leer registro: " & Err.Number & " " & Err.Description, "Error", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                ' No row for the user means no permissions are counted.
                intOpc = 0
            End If
        Catch myExceptionU
            MessageBox.Show(myExceptionU.Message.ToString, "Error", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cmdDatos IsNot Nothing Then cmdDatos.Dispose()
            If darTemp IsNot Nothing Then darTemp.Close()
            cnnBDSEG.Close()
            cnnBDSEG.Dispose()
        End Try
        ' Condiciones agregadas para el caso de los usuarios nuevos, es decir
        ' que no tenga ningún permiso. Antes no se hacia hace posible que 
        ' un usuario que entra por primera vez y que ingresa al sistema por
        ' primera vez
        If strNombre = "" Then
            bolExisteRegistro = False
            ' One hundred "0" flags make every position read by Autoriza_Opciones come out as not
            ' "1", so all those menu items are disabled.
            strVectorOpciones = StrDup(100, "0")
        Else
            bolExisteRegistro = True
            If strVectorOpciones = "" Then
                strVectorOpciones = StrDup(100, "0")
            End If
        End If

        ' Hace global el módulo de seguridad para su uso en OC y en los Concursos
        modOpciones = strVectorOpciones
    End Sub
#End Region

#Region "Nombre_Mes"
    ''' <summary>
    ''' Maps modMesOpe to its Spanish month name. Val gives "03" as 3, producing "Marzo". Any value
    ''' outside 1 to 12 leaves modNomMes unchanged.
    ''' </summary>
    Private Sub Nombre_Mes()
        Select Case Val(modMesOpe)
            Case 1
                modNomMes = "Enero"
            Case 2
                modNomMes = "Febrero"
            Case 3
                modNomMes = "Marzo"
            Case 4
                modNomMes = "Abril"
            Case 5
                modNomMes = "Mayo"
            Case 6
                modNomMes = "Junio"
            Case 7
                modNomMes = "Julio"
            Case 8
                modNomMes = "Agosto"
            Case 9
                modNomMes = "Septiembre"
            Case 10
                modNomMes = "Octubre"
            Case 11
                modNomMes = "Noviembre"
            Case 12
                modNomMes = "Diciembre"
        End Select
    End Sub
#End Region

#Region "Calcular_UltDia"
    ''' <summary>
    ''' Stores in modDia the last day of month modMesOpe. For a value outside 1 to 12, modDia keeps
    ''' its previous value.
    ''' </summary>
    Private Sub Calcular_UltDia()
        Select Case Val(modMesOpe)
            Case 1, 3, 5, 7, 8, 10, 12
                modDia = 31
            Case 4, 6, 9, 11
                modDia = 30
            Case 2
                ' Leap test on the year offset from 1900. For example, 2024 gives 124 Mod 4 = 0,
                ' so 29 days, and 2023 gives 123 Mod 4 = 3, so 28 days.
                If (Val(modAno) - 1900) Mod 4 = 0 Then
                    modDia = 29
                Else
                    modDia = 28
                End If
        End Select
    End Sub
#End Region

#Region "Autoriza_Opciones"
    Private Sub Autoriza_Opciones()
        ' Este bloque es para Ordenes de Compra
        If Mid(strVectorOpciones, 1, 1) = "1" Then
            ' Each of positions 1 to 33 of strVectorOpciones controls one menu item. Only the
            ' character "1" enables it, and any other character, or a position past the end of the
            ' string, disables it. With "1010" the first and third items are enabled and the
            ' second and fourth are disabled.
            Me.OrdenesDeCompraToolStripMenuItem.Enabled = True
        Else
            Me.OrdenesDeCompraToolStripMenuItem.Enabled = False
        End If

        If Mid(strVectorOpciones, 2, 1) = "1" Then
            Me.InsumosEnConcursoAltToolStripMenuItem.Enabled = True
        Else
            Me.InsumosEnConcursoAltToolStripMenuItem.Enabled = False
        End If

        If Mid(strVectorOpciones, 3, 1) = "1" Then
            Me.ProveedoresEnConcursoAltToolStripMenuItem.Enabled = True
        Else
            Me.ProveedoresEnConcursoAltToolStripMenuItem.Enabled = False
        End If

        If Mid(strVectorOpciones, 4, 1) = "1" Then
            Me.CotizacionesDeConsursoAltToolStripMenuItem.Enabled = True
        Else
            Me.CotizacionesDeConsursoAltToolStripMenuItem.Enabled = False
        End If

        If Mid(strVectorOpciones, 5, 1) = "1" Then
            Me.InsumosToolStripMenuItem.Enabled = True
        Else
            Me.InsumosToolStripMenuItem.Enabled = False
        End If

        If Mid(strVectorOpciones, 6, 1) = "1" Then
            Me.ProveedoresToolStripMenuItem.Enabled = True
        Else
            Me.ProveedoresToolStripMenuItem.Enabled = False
        End If

        If Mid(strVectorOpciones, 7, 1) = "1" Then
            Me.AlmacenesToolStripMenuItem.Enabled = True
        Else
            Me.AlmacenesToolStripMenuItem.Enabled = False
        End If

        If Mid(strVectorOpciones, 8, 1) = "1" Then
            Me.CiudadesToolStripMenuItem.Enabled = True
        Else
            Me.CiudadesToolStripMenuItem.Enabled = False
        End If

        If Mid(strVectorOpciones, 9, 1) = "1" Then
            Me.TablasDeIvaToolStripMenuItem.Enabled = True
        Else
            Me.TablasDeIvaToolStripMenuItem.Enabled = False
        End If

        If Mid(strVectorOpciones, 10, 1) = "1" Then
            Me.GruposToolStripMenuItem.Enabled = True
        Else
            Me.GruposToolStripMenuItem.Enabled = False
        End If

        If Mid(strVectorOpciones, 11, 1) = "1" Then
            Me.SeleccionesToolStripMenuItem.Enabled = True
        Else
            Me.SeleccionesToolStripMenuItem.Enabled = False
        End If

        If Mid(strVectorOpciones, 12, 1) = "1" Then
            Me.AgrupacionesToolStripMenuItem.Enabled = True
        Else
            Me.AgrupacionesToolStripMenuItem.Enabled = False
        End If

        If Mid(strVectorOpciones, 13, 1) = "1" Then
            Me.InsumosToolStripMenuItem1.Enabled = True
        Else
            Me.InsumosToolStripMenuItem1.Enabled = False
        End If

        If Mid(strVectorOpciones, 14, 1) = "1" Then
            Me.ProveedoresToolStripMenuItem1.Enabled = True
        Else
            Me.ProveedoresToolStripMenuItem1.Enabled = False
        End If

        If Mid(strVectorOpciones, 15, 1) = "1" Then
            Me.AlmacenesToolStripMenuItem1.Enabled = True
        Else
            Me.AlmacenesToolStripMenuItem1.Enabled = False
        End If

        If Mid(strVectorOpciones, 16, 1) = "1" Then
            Me.CiudadesToolStripMenuItem1.Enabled = True
        Else
            Me.CiudadesToolStripMenuItem1.Enabled = False
        End If

        If Mid(strVectorOpciones, 17, 1) = "1" Then
            Me.TablasDeIvaToolStripMenuItem1.Enabled = True
        Else
            Me.TablasDeIvaToolStripMenuItem1.Enabled = False
        End If

        If Mid(strVectorOpciones, 18, 1) = "1" Then
            Me.GruposToolStripMenuItem1.Enabled = True
        Else
            Me.GruposToolStripMenuItem1.Enabled = False
        End If

        If Mid(strVectorOpciones, 19, 1) = "1" Then
            Me.SeleccionesToolStripMenuItem1.Enabled = True
        Else
            Me.SeleccionesToolStripMenuItem1.Enabled = False
        End If

        If Mid(strVectorOpciones, 20, 1) = "1" Then
            Me.AgrupacionesToolStripMenuItem1.Enabled = True
        Else
            Me.AgrupacionesToolStripMenuItem1.Enabled = False
        End If

        If Mid(strVectorOpciones, 21, 1) = "1" Then
            Me.InsumosEnConcursoRepToolStripMenuItem.Enabled = True
        Else
            Me.InsumosEnConcursoRepToolStripMenuItem.Enabled = False
        End If

        If Mid(strVectorOpciones, 22, 1) = "1" Then
            Me.ProveedoresEnConcursoRepToolStripMenuItem.Enabled = True
        Else
            Me.ProveedoresEnConcursoRepToolStripMenuItem.Enabled = False
        End If

        If Mid(strVectorOpciones, 23, 1) = "1" Then
            Me.CotizacionesDeProveedoresRepToolStripMenuItem.Enabled = True
        Else
            Me.CotizacionesDeProveedoresRepToolStripMenuItem.Enabled = False
        End If

        If Mid(strVectorOpciones, 24, 1) = "1" Then
            Me.ComparativoDePreciosToolStripMenuItem.Enabled = True
        Else
            Me.ComparativoDePreciosToolStripMenuItem.Enabled = False
        End If

        If Mid(strVectorOpciones, 25, 1) = "1" Then
            Me.OrdenesDeCompraRepToolStripMenuItem.Enabled = True
        Else
            Me.OrdenesDeCompraRepToolStripMenuItem.Enabled = False
        End If

        If Mid(strVectorOpciones, 26, 1) = "1" Then
            Me.AnalisisDeConcursosToolStripMenuItem.Enabled = True
        Else
            Me.AnalisisDeConcursosToolStripMenuItem.Enabled = False
        End If

        ' Positions 27 and 28 control the parameter and definition menus. Positions 29 to 31
        ' control modifying and deleting orders and contests.
        If Mid(strVectorOpciones, 27, 1) = "1" Then
            Me.ParámetrosToolStripMenuItem.Enabled = True
        Else
            Me.ParámetrosToolStripMenuItem.Enabled = False
        End If

        If Mid(strVectorOpciones, 28, 1) = "1" Then
            Me.DefinirToolStripMenuItem.Enabled = True
        Else
            Me.DefinirToolStripMenuItem.Enabled = False
        End If

        If Mid(strVectorOpciones, 29, 1) = "1" Then
            Me.ModificarOCToolStripMenuItem1.Enabled = True
        Else
            Me.ModificarOCToolStripMenuItem1.Enabled = False
        End If

        If Mid(strVectorOpciones, 30, 1) = "1" Then
            Me.BorrarOcToolStripMenuItem1.Enabled = True
        Else
            Me.BorrarOcToolStripMenuItem1.Enabled = False
        End If

        If Mid(strVectorOpciones, 31, 1) = "1" Then
            Me.BorrarConcursosToolStripMenuItem.Enabled = True
        Else
            Me.BorrarConcursosToolStripMenuItem.Enabled = False
        End If

        ' Positions 32 and 33 control the security query and delete menus, so a user whose string
        ' is shorter than 33 characters loses both of them.
        If Mid(strVectorOpciones, 32, 1) = "1" Then
            Me.ConsultarSeguridadToolStripMenuItem.Enabled = True
        Else
            Me.ConsultarSeguridadToolStripMenuItem.Enabled = False
        End If

        If Mid(strVectorOpciones, 33, 1) = "1" Then
            Me.BorrarSeguridadToolStripMenuItem.Enabled = True
        Else
            Me.BorrarSeguridadToolStripMenuItem.Enabled = False
        End If

    End Sub
#End Region
End Class

End Namespace
#End Region
