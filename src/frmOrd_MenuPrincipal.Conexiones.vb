' Manages this form's database connections and the operating parameters it loads at startup, and
' animates a spinning logo. Leer_Parametros reads one OpePrm row into module-level settings; mail,
' tax-rate, warehouse and flag-string values are among them. Each PruebaConexion_* method opens a
' shared SqlConnection to test it, records the result in one character of mVecCnx, and closes and
' disposes it again. The callers need only the returned message or the flag. Define_conexion
' builds the connection strings used by these tests. Timer2 counts ticks and periodically starts
' Timer1, which rotates the logo one degree per tick through a full turn.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Security.Cryptography
Imports System.Management
Imports System.Data.SqlClient.SqlDataReader

Namespace SelraRix
Partial Public Class frmOrd_MenuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the OpePrm row whose key is strClave, using fixed column ordinals. bolExisteRegistro
    ''' is True only when a row was read; any failure outside the per-field blocks shows a message
    ''' and leaves it False.
    ''' </summary>
    Private Sub Leer_Parametros()
        Try
            bolExisteRegistro = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strPrm = "SELECT * FROM OpePrm WHERE OpePrm_Cve = @OpePrm_Cve"
            cmdOpe = New SqlCommand(strPrm, cnnBDOpe)
            ' A Nothing key is sent as an empty string, so the query runs and simply matches
            ' nothing.
            cmdOpe.Parameters.AddWithValue("@OpePrm_Cve", If(strClave, ""))
            dapOpe.SelectCommand = New SqlCommand(strPrm, cnnBDOpe)
            darOpe = cmdOpe.ExecuteReader
            If darOpe.HasRows Then
                If darOpe.Read Then

                    ' Each field has its own Try so that a NULL or wrongly typed column falls back
                    ' to its default without losing the fields read after it.
                    Try
                        modMesOpe = darOpe.GetString(7).Trim
                        ' Left-pads the month to two digits, so "3" becomes "03". A value longer
                        ' than two characters gives StrDup a negative count, which throws and
                        ' lands on "01".
                        modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") + modMesOpe.Trim
                    Catch ex As Exception
                        modMesOpe = "01"
                    End Try

                    Try
                        modTca = darOpe.GetDecimal(13)
                    Catch ex As Exception
                        modTca = 1
                    End Try

                    Try
                        modAlmCom = darOpe.GetString(18)
                    Catch ex As Exception
                        modAlmCom = "001"
                    End Try
                    Try
                        modAlmVta = darOpe.GetString(19)
                    Catch ex As Exception
                        modAlmVta = "001"
                    End Try
                    Try
                        modAdu = darOpe.GetString(20)
                    Catch ex As Exception
                        modAdu = ""
                    End Try

                    Try
                        modCtaIva = darOpe.GetString(21)
                    Catch ex As Exception
                        modCtaIva = ""
                    End Try
                    Try
                        modNomCtaIva = darOpe.GetString(22)
                    Catch ex As Exception
                        modNomCtaIva = ""
                    End Try
                    Try
                        modTipo = darOpe.GetString(23)
                    Catch ex As Exception
                        modTipo = ""
                    End Try
                    Try
                        modCtaComPrv = darOpe.GetString(24)
                    Catch ex As Exception
                        modCtaComPrv = ""
                    End Try
                    Try
                        modNomComPrv = darOpe.GetString(25)
                    Catch ex As Exception
                        modNomComPrv = ""
                    End Try
                    Try
                        modVecCom = darOpe.GetString(26)
                    Catch ex As Exception
                        ' The flag string defaults to 250 zeros, so every single-character switch
                        ' read from it with Mid, such as positions 59 and 108 used below, reads as
                        ' "0".
                        modVecCom = StrDup(250, "0")
                    End Try
                    Try
                        modVecFac = darOpe.GetString(32)
                    Catch ex As Exception
                        modVecFac = StrDup(250, "0")
                    End Try
                    Try
                        modLugExp = darOpe.GetString(39).Trim
                    Catch ex As Exception
                        modLugExp = ""
                    End Try
                    Try
                        modMensaje2 = darOpe.GetString(40).Trim
                    Catch ex As Exception
                        modMensaje2 = ""
                    End Try
                    Try
                        modComent = darOpe.GetString(43).Trim
                    Catch ex As Exception
                        modComent = ""
                    End Try
                    Try
                        modForPre = darOpe.GetString(45).Trim
                    Catch ex As Exception
                        modForPre = ""
                    End Try
                    Try
                        modAge = darOpe.GetString(47).Trim
                    Catch ex As Exception
                        modAge = ""
                    End Try
                    Try
                        modForFac = darOpe.GetString(74)
                    Catch ex As Exception
                        modForFac = "000"
                    End Try
                    Try
                        mSvrSmtp = darOpe.GetString(94).Trim
                    Catch ex As Exception
                        mSvrSmtp = "smtp.live.com"
                    End Try
                    Try
                        mCveSmtp = darOpe.GetString(95).Trim
                    Catch ex As Exception
                        mCveSmtp = ""
                    End Try
                    Try
                        mSegSmtp = darOpe.GetString(96).Trim
                    Catch ex As Exception
                        mSegSmtp = "0"
                    End Try
                    Try
                        mPtoSmtp = darOpe.GetString(97).Trim
                    Catch ex As Exception
                        mPtoSmtp = "587"
                    End Try
                    Try
                        mDeEmi = darOpe.GetString(98).Trim
                    Catch ex As Exception
                        mDeEmi = ""
                    End Try
                    Try
                        mPswEmi = darOpe.GetString(99).Trim
                    Catch ex As Exception
                        mPswEmi = ""
                    End Try
                    Try
                        mAsuEmi = darOpe.GetString(100).Trim
                    Catch ex As Exception
                        mAsuEmi = ""
                    End Try
                    Try
                        mMsgEmi = darOpe.GetString(101).Trim
                    Catch ex As Exception
                        mMsgEmi = ""
                    End Try
                    Try
                        mCopia = darOpe.GetString(102).Trim
                    Catch ex As Exception
                        mCopia = ""
                    End Try
                    Try
                        mIva0 = darOpe.GetDecimal(103)
                    Catch ex As Exception
                        mIva0 = 16
                    End Try
                    Try
                        mIva1 = darOpe.GetDecimal(104)
                    Catch ex As Exception
                        mIva1 = 11
                    End Try
                    Try
                        mIva2 = darOpe.GetDecimal(105)
                    Catch ex As Exception
                        mIva2 = 0
                    End Try
                    Try
                        mIva3 = darOpe.GetDecimal(106)
                    Catch ex As Exception
                        mIva3 = 0
                    End Try


                    Try
                        mUrlSvrCorp = darOpe.GetString(121).Trim
                    Catch ex As Exception
                        mUrlSvrCorp = ""
                    End Try

                    Try
                        mCveIdeCli = darOpe.GetString(138)
                    Catch ex As Exception
                        mCveIdeCli = ""
                    End Try

                    Try
                        mCveIdePrv = darOpe.GetString(139)
                    Catch ex As Exception
                        mCveIdePrv = ""
                    End Try

                    Try
                        strVecVarios = darOpe.GetString(140)
                    Catch ex As Exception
                        strVecVarios = StrDup(500, " ")
                    End Try

                    Try
                        ' Takes characters 4 to 9 of the flag string and left-pads them with zeros
                        ' to six, so "12" becomes "000012". With the 500-space default, Mid
                        ' returns six spaces, and those are kept unpadded.
                        mLicSvrCorp = Mid(strVecVarios, 4, 6)
                        mLicSvrCorp = StrDup(6 - Len(mLicSvrCorp), "0") + mLicSvrCorp
                    Catch ex As Exception
                        mLicSvrCorp = "000000"
                    End Try

                    Try
                        mTelRem = darOpe.GetString(161).Trim
                    Catch ex As Exception
                        mTelRem = ""
                    End Try

                    Try
                        mEmaRem = darOpe.GetString(162).Trim
                    Catch ex As Exception
                        mEmaRem = ""
                    End Try

                    ' Reached only after every field has its value, whether read or defaulted.
                    bolExisteRegistro = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cmdOpe IsNot Nothing Then cmdOpe.Dispose()
            dapOpe.Dispose()
            ' The reader is closed before the connection it depends on is closed and disposed.
            If darOpe IsNot Nothing Then darOpe.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Draws one frame of the logo animation by rotating PicLogoF's image by intIr degrees about
    ''' its centre and showing the result in PicLogo.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim img As Bitmap
        Dim imgRot As Bitmap
        Dim grx As Graphics
        Dim imageWidth, imageHeight, centerX, centerY As Single
        Dim points(3) As Point
        Dim i As Long
        Dim ptx, pty, boundingWidth As Single
        Dim boundingHeight, min_x, min_y, sin_theta, cos_theta As Single

        ' The current angle is taken before the increment, so the first frame uses the starting
        ' value of intIr.
        strRota = CType(intIr, String)
        intIr = intIr + 1
        img = New Bitmap(PicLogoF.Image)
        imageWidth = img.Width
        imageHeight = img.Height
        ' The four corners are moved so the image centre is at the origin. The rotated corners
        ' then stay symmetric around it.
        points(0) = New Point(0, 0)
        points(1) = New Point(imageWidth, 0)
        points(2) = New Point(0, imageHeight)
        points(3) = New Point(imageWidth, imageHeight)
        centerX = imageWidth / 2
        centerY = imageHeight / 2
        For i = 0 To 3
            points(i).X -= centerX
            points(i).Y -= centerY
        Next i
        Dim theta As Single = CType(Single.Parse(strRota) * Math.PI / 180.0, Single)
        sin_theta = CType(Math.Sin(theta), Single)
        cos_theta = CType(Math.Cos(theta), Single)
        For i = 0 To 3
            ptx = points(i).X
            pty = points(i).Y
            ' Rotation by theta. For a 100x50 image at 90 degrees, sin is 1 and cos is 0, so
            ' corner (-50,-25) becomes (-25,50).
            points(i).X = CType((ptx * cos_theta) + (pty * sin_theta), Integer)
            points(i).Y = CType(-ptx * sin_theta + pty * cos_theta, Integer)
        Next i
        min_x = points(0).X
        min_y = points(0).Y
        For i = 1 To 3
            If min_x > points(i).X Then min_x = points(i).X
            If min_y > points(i).Y Then min_y = points(i).Y
        Next i
        For i = 0 To 3
            points(i).X -= min_x
            points(i).Y -= min_y
        Next i
        ' Because the corners are symmetric about the origin, the rotated bounding box is twice
        ' the distance to the most negative corner. In the 100x50 at 90 degrees case, min_x is -25
        ' and min_y is -50, which gives a 50x100 bitmap.
        imgRot = New Bitmap(CType(-2 * min_x, Integer), CType(-2 * min_y, Integer))
        grx = Graphics.FromImage(imgRot)
        ' DrawImage with three points maps the source's upper-left, upper-right and lower-left
        ' corners, so the fourth point is dropped.
        ReDim Preserve points(2)
        grx.DrawImage(img, points)
        grx.Dispose()
        img.Dispose()
        ' The previous frame is disposed only after PicLogo holds the new one, so the control
        ' never refers to a disposed image.
        Dim imgAnt As Image = PicLogo.Image
        PicLogo.Image = imgRot
        If imgAnt IsNot Nothing Then imgAnt.Dispose()
        ' After a full turn, the animation stops and restarts from one degree the next time Timer2
        ' enables it.
        If intIr > 360 Then
            Timer1.Enabled = False
            intIr = 1
        End If
    End Sub

    ''' <summary>
    ''' Counts ticks, and every time the count reaches intSegundos it starts a new logo rotation and
    ''' restarts the count at 1.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick

        intJr = intJr + 1
        If intJr = intSegundos Then
            Timer1.Enabled = True
            intJr = 1
        End If

    End Sub

    ''' <summary>
    ''' Returns an empty string when BDSeg can be opened or is already open, otherwise the exception
    ''' message. The connection is only opened as a test and is closed and disposed again.
    ''' </summary>
    Public Function PruebaConexion_BDSeg(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String

        If cnnBDSEG.State <> ConnectionState.Open Then
            Try
                cnnBDSEG.ConnectionString = modstrCnnBDSEG
                cnnBDSEG.Open()
                PruebaConexion_BDSeg = ""
            Catch e As Exception
                ' mMet chooses how a failure is reported: 0 shows a message box, and 1 writes to
                ' the error log. For any other value the failure is only returned.
                Select Case mMet
                    Case 0 'Mensaje
                        MessageBox.Show("No puede abrir la Base de Datos " + vbCr + cnnBDSEG.Database, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Case 1 'Regitra en Error Log
                        ' strMsgLog must be set before Grabar_ErrLog is called, since that is the
                        ' text recorded.
                        strMsgLog = "No hay conexión con BDSeg"
                        Grabar_ErrLog()
                End Select
                PruebaConexion_BDSeg = e.Message
            Finally
                cnnBDSEG.Close()
                cnnBDSEG.Dispose()
            End Try
        Else
            PruebaConexion_BDSeg = ""
        End If
    End Function

    ''' <summary>
    ''' Same test as for BDSeg, but it also records the outcome in character 2 of mVecCnx. The flag
    ''' is cleared first and set to "1" only after Open succeeds.
    ''' </summary>
    Public Function PruebaConexion_BDOpe(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String

        Mid(mVecCnx, 2, 1) = "0"
        If cnnBDOpe.State <> ConnectionState.Open Then
            Try
                cnnBDOpe.ConnectionString = modstrcnnBDOpe
                cnnBDOpe.Open()
                Mid(mVecCnx, 2, 1) = "1"
                PruebaConexion_BDOpe = ""
            Catch e As Exception
                Select Case mMet
                    Case 0 'Mensaje
                        MessageBox.Show(e.Message, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Case 1 'Regitra en Error Log
                        strMsgLog = "No hay conexión con BDOpe"
                        Grabar_ErrLog()
                End Select
                PruebaConexion_BDOpe = e.Message
            Finally
                cnnBDOpe.Close()
                cnnBDOpe.Dispose()
            End Try
        Else
            PruebaConexion_BDOpe = ""
        End If
    End Function

    ''' <summary>
    ''' Tests the accounts-payable connection and records it in character 3 of mVecCnx. Failures are
    ''' only returned, never shown or logged.
    ''' </summary>
    Public Function PruebaConexion_BDCxp(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String

        Mid(mVecCnx, 3, 1) = "0"
        If cnnBDCxp.State <> ConnectionState.Open Then
            Try
                ' Character 108 of the flag string selects the corporate server's connection
                ' string when it is "1". Otherwise the local one is used.
                If Mid(modVecCom, 108, 1) = "1" Then
                    cnnBDCxp.ConnectionString = strcnnBDSvrCorpCxp
                Else
                    cnnBDCxp.ConnectionString = modstrcnnBDCxp
                End If
                cnnBDCxp.Open()
                Mid(mVecCnx, 3, 1) = "1"
                PruebaConexion_BDCxp = ""
            Catch e As Exception
                PruebaConexion_BDCxp = e.Message
            Finally
                cnnBDCxp.Close()
                cnnBDCxp.Dispose()
            End Try
        Else
            PruebaConexion_BDCxp = ""
        End If
    End Function


    ''' <summary>
    ''' Builds the BDSeg and BDOpe connection strings, sets the connection type, and shows both in
    ''' the status bar.
    ''' </summary>
    Private Sub Define_conexion()
        ' Runs before the strings are assembled from modSvrSql and modPswSql.
        claLic.Leer_servidor()

        modstrBDSEG = "BDSeg"
        ' POOLING=FALSE makes each Open create a new physical connection, so the open-close tests
        ' above really reach the server.
        modstrCnnBDSEG = "Data Source=" + modSvrSql + ";User ID=sa;Password=" + modPswSql + ";Initial Catalog=" + modstrBDSEG + ";POOLING=FALSE"

        modstrBDOpe = "BDOpe"
        modstrcnnBDOpe = "Data Source=" + modSvrSql + ";User ID=sa;Password=" + modPswSql + ";Initial Catalog=" + modstrBDOpe + ";POOLING=FALSE"

        Asigna_modCnx()

        sbaPrincipal.Panels(4).Text = strNomSvr
        sbaPrincipal.Panels(5).Text = modSvrSql
    End Sub

    ''' <summary>
    ''' Maps the six-character access code to a connection kind: 0 local, 1 network, 2 internet. Any
    ''' unrecognised code is treated as local.
    ''' </summary>
    Private Sub Asigna_modCnx()

        Select Case modAccBD
            Case "010010" 'Sql-Local
                modCnx = 0
                strNomSvr = "Local"
            Case "010110" 'Sql-Red
                modCnx = 1
                strNomSvr = "Red"
            Case "011010" 'Sql-Internet
                modCnx = 2
                strNomSvr = "Internet"
            Case Else
                modCnx = 0
                strNomSvr = "Local"
        End Select
        mTipCnx = strNomSvr
    End Sub

    ''' <summary>
    ''' Replaces the stored SQL password with the new one. ModificaPasswordSql must run first,
    ''' because it sends modPswSql as the old password.
    ''' </summary>
    Private Sub Modifica_LicSvr()

        claLic.Leer_servidor()

        modPswSql = modPswSqlNew
    End Sub

    ''' <summary>
    ''' Creates two fixed folders if they are missing. CreateDirectory also creates the intermediate
    ''' folder of the nested path.
    ''' </summary>
    Private Sub Crear_carpeta()

        If Not Directory.Exists("c:\Prueba") Then Directory.CreateDirectory("c:\Prueba")
        If Not Directory.Exists("c:\Prueba2\SubPrueba") Then Directory.CreateDirectory("c:\Prueba2\SubPrueba")
    End Sub

    ''' <summary>
    ''' Changes a SQL login password through sp_password, sending the old password, the new one and
    ''' the login name as parameters. It connects with strcnnBDOpe.
    ''' </summary>
    Private Sub ModificaPasswordSql()
        Try
            cnnBDOpe.ConnectionString = strcnnBDOpe
            cnnBDOpe.Open()

            strParametros = "EXEC sp_password @PswAnt, @PswNew, @Usuario"
            cmdParametros = New SqlCommand(strParametros, cnnBDOpe)
            ' Nothing values are passed as empty strings, so the parameters are never left without
            ' a value.
            cmdParametros.Parameters.AddWithValue("@PswAnt", If(modPswSql, ""))
            cmdParametros.Parameters.AddWithValue("@PswNew", If(modPswSqlNew, ""))
            cmdParametros.Parameters.AddWithValue("@Usuario", If(modSa, ""))
            dapParametros.UpdateCommand = New SqlCommand(strParametros, cnnBDOpe)
            cmdParametros.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapParametros.Dispose()
            If cmdParametros IsNot Nothing Then cmdParametros.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Prepares text for a SQL literal: blank or whitespace-only input gives the word NULL, and
    ''' other input loses every single quote and is trimmed, so "O'Neil " becomes "ONeil". Nothing
    ''' input throws on Trim.
    ''' </summary>
    Private Function EliminaComillas(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        Return Replace(strValor, "'", "").Trim
    End Function

    ''' <summary>
    ''' Tests the accounting connection and records the outcome in character 4 of mVecCnx, on the
    ''' same pattern as the other tests.
    ''' </summary>
    Public Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String

        Mid(mVecCnx, 4, 1) = "0"
        If cnnBDCnt.State <> ConnectionState.Open Then
            Try
                cnnBDCnt.ConnectionString = modstrcnnBDCnt
                cnnBDCnt.Open()
                Mid(mVecCnx, 4, 1) = "1"
                PruebaConexion_BDCnt = ""
            Catch e As Exception
                PruebaConexion_BDCnt = e.Message
            Finally
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End Try
        Else
            PruebaConexion_BDCnt = ""
        End If
    End Function

    ''' <summary>
    ''' Turns the connection test's returned message into a status flag: "1" when it is empty, "0"
    ''' otherwise.
    ''' </summary>
    Private Sub Conexion_a_Dot()

        If Me.PruebaConexion_BDDot <> "" Then
            modStaCnxDot = "0"
        Else
            modStaCnxDot = "1"
        End If

    End Sub


    ''' <summary>
    ''' Tests the BDDot connection and records the outcome in character 5 of mVecCnx.
    ''' </summary>
    Public Function PruebaConexion_BDDot(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String

        Mid(mVecCnx, 5, 1) = "0"
        If cnnBDDot.State <> ConnectionState.Open Then
            Try
                cnnBDDot.ConnectionString = modstrcnnBDDot
                cnnBDDot.Open()
                Mid(mVecCnx, 5, 1) = "1"
                PruebaConexion_BDDot = ""
            Catch e As Exception
                PruebaConexion_BDDot = e.Message
            Finally
                cnnBDDot.Close()
                cnnBDDot.Dispose()
            End Try
        Else
            PruebaConexion_BDDot = ""
        End If
    End Function

    ''' <summary>
    ''' Sets the accounts-payable status from the connection test. Character 59 of the flag string
    ''' being "0" forces the status to "0" even when the test succeeded, though the test still runs
    ''' and updates mVecCnx.
    ''' </summary>
    Private Sub Conexion_a_Cxp()
        If Me.PruebaConexion_BDCxp <> "" Then
            staCnxCxp = "0"
        Else
            staCnxCxp = "1"
        End If
        If Mid(modVecCom, 59, 1) = "0" Then
            staCnxCxp = "0"
        End If
        modStaCnxCxp = staCnxCxp
    End Sub
End Class
End Namespace
