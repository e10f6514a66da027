Imports SelraRix

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Lo que el arranque deja puesto tras las verificaciones de licencia: las variables globales de
''' Module1 con las conexiones al reemplazo de SQL Server en 127.0.0.1.
''' </summary>
Public Module Entorno
    Public ReadOnly PuertoSql As String = If(Environment.GetEnvironmentVariable("SELRARIX_SQL_PORT"), "14330")

    ''' <summary>Cada licencia es un juego de bases propio (BDOpe_&lt;licencia&gt;_&lt;año&gt;).</summary>
    Public Sub Preparar(Optional ByVal strLicencia As String = "000001")
        modSvrSql = "127.0.0.1," & PuertoSql
        modPswSql = "sa"
        modClaveLicencia = strLicencia
        modAno = CStr(Today.Year)
        modstrBDOpe = "BDOpe_" & modClaveLicencia & "_" & modAno
        modstrcnnBDOpe = Cadena(modstrBDOpe)
        modstrCnnBDSEG = Cadena("BDSeg")
        modstrcnnBDCnt = Cadena("BDCnt_" & modClaveLicencia & "_" & modAno)
        modClaveUsuario = "0001" : modClaveUsuarioAcceso = "0001"
        modNombreUsuario = "SUPERVISOR" : modNombreUsuarioAcceso = "SUPERVISOR"
        modOpciones = StrDup(200, "1")
    End Sub

    Public Function Cadena(ByVal strCatalogo As String) As String
        Return "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & strCatalogo & ";POOLING=FALSE"
    End Function

    ''' <summary>Corre un SQL en el catálogo dado y regresa la primera columna del primer renglón.</summary>
    Public Function Consulta(ByVal strCnn As String, ByVal strSql As String) As Object
        Using cnn As New System.Data.SqlClient.SqlConnection(strCnn)
            cnn.Open()
            Return New System.Data.SqlClient.SqlCommand(strSql, cnn).ExecuteScalar()
        End Using
    End Function

    ''' <summary>Corre un SQL en BDOpe con sus valores en @p0, @p1...</summary>
    Public Sub Ejecuta(ByVal strSql As String, ParamArray objValores() As Object)
        Using cnn As New System.Data.SqlClient.SqlConnection(modstrcnnBDOpe)
            cnn.Open()
            Dim cmd As New System.Data.SqlClient.SqlCommand(strSql, cnn)
            For intI = 0 To objValores.Length - 1
                cmd.Parameters.AddWithValue("@p" & intI, objValores(intI))
            Next
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>Dispara en el control el evento que Windows dispararía (OnKeyDown, OnClick, OnLostFocus...).</summary>
    Public Sub Evento(ByVal ctl As Control, ByVal strMetodo As String, Optional ByVal e As EventArgs = Nothing)
        GetType(Control).GetMethod(strMetodo, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ctl, {If(e, EventArgs.Empty)})
    End Sub

    Public Sub Tecla(ByVal ctl As Control, ByVal tecla As Keys)
        Evento(ctl, "OnKeyDown", New KeyEventArgs(tecla))
    End Sub

    ''' <summary>Una tecla como la pasa el ciclo de mensajes: primero los filtros de la aplicación, luego PreProcessMessage.</summary>
    Public Sub TeclaDelCiclo(ByVal ctl As Control, ByVal tecla As Keys)
        Dim m As Message = Message.Create(ctl.Handle, &H100, New IntPtr(tecla), IntPtr.Zero)
        If Not Application.FilterMessage(m) Then ctl.PreProcessControlMessage(m)
        Application.DoEvents()
    End Sub

    ''' <summary>Hace clic en el renglón (en su columna intCol) como el ratón: foco, OnMouseDown en la celda y OnClick (el manejador toma la posición del ratón).</summary>
    Public Sub ClicRenglon(ByVal grd As DataGrid, ByVal intRen As Integer, Optional ByVal intCol As Integer = 0)
        grd.Focus()
        Dim rec As Drawing.Rectangle = grd.GetCellBounds(intRen, intCol)
        Evento(grd, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, rec.X + 3, rec.Y + 3, 0))
        grd.CurrentRowIndex = intRen
        Cursor.Position = grd.PointToScreen(New Drawing.Point(rec.X + 3, rec.Y + 3))
        Application.DoEvents()
        Evento(grd, "OnClick")
    End Sub
End Module
