' Validates a supplier RFC and submits purchase orders through a SOAP client
' (ContadosServiceSoapClient), then records each attempt in SQL Server tables and in a text log.
' The two public entry points, SierraNorretixValidarProveedor and SierraNorretixEnvioOrdenCompra,
' run the same sequence. ReadCfgFile loads credentials into module fields, GetVecCom picks the
' connection string, RevisarBdOpe creates the audit tables, a wrapper calls the service, and a
' Guardar...Cdx method inserts the outcome. State is shared through module-level fields, so
' credentials, opeConnStr and the table-check flag persist between calls. Failures become response
' values and log lines instead of exceptions.
Imports SelraRix.com.milevex.ws
Imports System.IO
Namespace SelraRix
Module sierra_norretix

    ''' <summary>
    ''' Sent in the AuthenticationHeader of every service call. ReadCfgFile replaces these from the
    ''' config file before each entry point runs, and writes these initial values when the file does
    ''' not exist.
    ''' </summary>
    Public NorretixUsername As String = "YOUR_USERNAME"
    Public NorretixPassword As String = "YOUR_PASSWORD"
    ''' <summary>
    ''' Third line of the config file. It is passed as the user argument of nuevaOrdenCompra and
    ''' stored in the Request_Usuario column, which is varchar(10).
    ''' </summary>
    Public NorretixUsuario As String = "122"

    ''' <summary>
    ''' Mid(CurDir, 1, 2) keeps the first two characters of the current directory, normally a drive
    ''' letter and colon, so the Data and Logs folders live on the drive the process was started
    ''' from.
    ''' </summary>
    Public mRootPath As String = Mid(CurDir, 1, 2) & "\SierraDocs\WebApi_Norretix"
    Public mCfgFile As String = "EnvioNorretix.cfg"
    Public mLogFile As String = "EnvioNorretix.log"

    ''' <summary>
    ''' Holds the exception text from the last failed RevisarBdOpe. The entry points copy it into
    ''' the Mensaje they return and store when they skip the service call.
    ''' </summary>
    Dim BdMsgError As String

    ''' <summary>
    ''' Connection string used by the table check and both audit inserts. It is reset from
    ''' modstrcnnBDOpe at the start of each entry point and may then be replaced by a string built
    ''' from mUrlSvrCorp.
    ''' </summary>
    Private opeConnStr As String = modstrcnnBDOpe


    ''' <summary>
    ''' Checks an RFC with the service and attempts to record the result. Status 1 means the tables
    ''' were ready and the service wrapper ran, whatever it answered. Status 0 means RevisarBdOpe
    ''' failed and the service was not called.
    ''' </summary>
    Function SierraNorretixValidarProveedor(rfc As String) As ConsultarProveedorResponse

        Dim Respuesta As New ConsultarProveedorResponse
        Dim Estado As Boolean
        Dim mensaje As String
        Dim respuesta2 As String

        Dim status As Integer

        ' Reloads credentials on every call, so edits to the config file take effect without
        ' restarting the process.
        ReadCfgFile()

        ' Reset first so that an alternate connection string chosen by an earlier call does not
        ' linger when the flag below is off.
        opeConnStr = modstrcnnBDOpe

        Dim vecCom As String = GetVecCom()

        ' The character at zero-based index 101 (the 102nd) of the parameter string selects the
        ' alternate database. GetVecCom returns 250 '0' characters when it cannot read the value,
        ' so the default connection is kept then. The stored value must be at least 102 characters
        ' long for this Substring call.
        If vecCom.Substring(101, 1) = "1" Then
            ' Also overwrites the shared modstrBDOpe with the name "BDOpe_", the value of
            ' mLicSvrCorp, "_", and the value of modAno.
            modstrBDOpe = "BDOpe_" & mLicSvrCorp & "_" & modAno

            ' POOLING=FALSE makes each SqlConnection open a fresh physical connection. The
            ' 10-second timeout limits how long an unreachable server can delay the call.
            opeConnStr =
                "Data Source=" & mUrlSvrCorp & _
                ";User ID=sa;Password=" & modPswSql & _
                ";Initial Catalog=" & modstrBDOpe & _
                ";POOLING=FALSE;Connection Timeout=10"
        End If


        ' RevisarBdOpe reads opeConnStr, so it must run after the string is chosen above. Once one
        ' check has succeeded in this process, it returns True immediately.
        If RevisarBdOpe() Then

            ' rs is declared Object, so Estado, Mensaje and Respuesta are read by late binding.
            ' ValidarProveedor catches its own errors, so a service failure arrives here as a
            ' response with Estado False rather than as an exception.
            Dim rs As Object = ValidarProveedor(rfc)

            Estado = rs.Estado
            mensaje = rs.Mensaje
            respuesta2 = rs.Respuesta
            status = 1

        Else

            ' The service is not called when the tables cannot be checked. BdMsgError carries the
            ' SQL error text back to the caller.
            Estado = False
            mensaje = BdMsgError
            respuesta2 = "Error al preparar la base de datos"
            status = 0

        End If

        ' The insert's Boolean result is ignored. A failed audit insert only adds a log line, and
        ' the response below is still returned.
        GuardarValidarProveedorCdx(status, rfc, Estado, mensaje, respuesta2)
        WriteLog("SierraNorretixValidarProveedor -- rfc: " & rfc & ", estado: " & Estado & ", mensaje: " & mensaje & ", respuesta: " & respuesta2 & "")

        Respuesta.Estado = Estado
        Respuesta.Mensaje = mensaje
        Respuesta.Respuesta = respuesta2

        Return Respuesta

    End Function

    ''' <summary>
    ''' Sends one purchase order and records it. The compra number and date are not separate service
    ''' arguments; they reach the service only inside the comment text.
    ''' </summary>
    Function SierraNorretixEnvioOrdenCompra(compra As String, fechaCompra As Date, almacen As String, rfcproveedor As String,
                                         tipoMoneda As Integer, subtotal As Decimal, descuento As Decimal, ieps As Decimal,
                                         impuesto As Decimal, total As Decimal) As EnvioOrdenCompraResponse

        Dim respuesta As New EnvioOrdenCompraResponse
        Dim Estado As Boolean
        Dim mensaje As String
        Dim respuesta2 As String
        Dim idordencompra As String
        Dim status As Integer

        ' For compra "1045", this gives "C/1045", two spaces, then the date as day, month and
        ' four-digit year. In a .NET custom format, "/" is the culture's date separator, so the
        ' separator can differ by machine culture.
        Dim Comentario As String = "C/" & compra & "  " & fechaCompra.ToString("dd/MM/yyyy")

        ReadCfgFile()

        ' Same reset and database selection as in SierraNorretixValidarProveedor, for the same
        ' reasons.
        opeConnStr = modstrcnnBDOpe

        Dim vecCom As String = GetVecCom()

        If vecCom.Substring(101, 1) = "1" Then
            modstrBDOpe = "BDOpe_" & mLicSvrCorp & "_" & modAno

            opeConnStr =
                "Data Source=" & mUrlSvrCorp & _
                ";User ID=sa;Password=" & modPswSql & _
                ";Initial Catalog=" & modstrBDOpe & _
                ";POOLING=FALSE;Connection Timeout=10"
        End If

        If RevisarBdOpe() Then
            ' Status 1 below only means the service call was attempted. Whether the order was
            ' accepted is carried by Estado and IdOrdenCompra.
            Dim rs As Object = EnviarOrdenCompra(almacen, rfcproveedor, tipoMoneda, subtotal, descuento, ieps, impuesto, total, Comentario)

            Estado = rs.Estado
            mensaje = rs.Mensaje
            respuesta2 = rs.Respuesta
            idordencompra = rs.IdOrdenCompra
            status = 1

        Else

            ' An empty idordencompra, rather than Nothing, keeps the NOT NULL OrdenNorretix column
            ' satisfiable when the failure is recorded.
            Estado = False
            mensaje = BdMsgError
            respuesta2 = "Error al preparar la base de datos"
            idordencompra = ""
            status = 0

        End If

        ' Arguments follow the method's parameter order, not the table's column order. Swapping
        ' two String arguments would still compile and store values in the wrong columns.
        GuardarEnvioOrdenCompraCdx(compra, fechaCompra, status, almacen, rfcproveedor, tipoMoneda, subtotal, descuento,
                                   ieps, impuesto, total, Comentario, Estado, idordencompra, mensaje, respuesta2)
        ' Puts every request and response field into one log line, so the text log alone shows
        ' each call in full.
        WriteLog("SierraNorretixEnvioOrdenCompra -- compra: " & compra & ", " &
                                                "fechaCompra: " & fechaCompra.ToString("dd/MM/yyyy") & ", " &
                                                "status: " & status & ", " &
                                                "sucursal: " & almacen & ", " &
                                                "rfcproveedor: " & rfcproveedor & ", " &
                                                "tipoMoneda: " & tipoMoneda & ", " &
                                                "subtotal: " & subtotal & ", " &
                                                "descuento: " & descuento & ", " &
                                                "ieps: " & ieps & ", " &
                                                "impuesto: " & impuesto & ", " &
                                                "total: " & total & ", " &
                                                "comentario: " & Comentario & ", " &
                                                "estado: " & Estado & ", " &
                                                "idordencompra: " & idordencompra & ", " &
                                                "mensaje: " & mensaje & ", " &
                                                "respuesta: " & respuesta2 & ""
                    )

        respuesta.IdOrdenCompra = idordencompra
        respuesta.Estado = Estado
        respuesta.Mensaje = mensaje
        respuesta.Respuesta = respuesta2

        Return respuesta

    End Function

    ''' <summary>
    ''' Calls consultaProveedor with the RFC trimmed of surrounding spaces. respuesta and mensaje
    ''' are read back after the call, which relies on the proxy taking them by reference. Any
    ''' exception, including late-binding or conversion errors, becomes Estado False, Respuesta
    ''' "Error" and the exception message.
    ''' </summary>
    Function ValidarProveedor(rfc As String) As ConsultarProveedorResponse

        Dim response As New ConsultarProveedorResponse

        Try

            ' Declaring these locals as Object makes the calls late-bound. Member names and
            ' argument counts are checked only at run time, and a mismatch ends up in the Catch
            ' below.
            Dim autenticacion As Object = New AuthenticationHeader() With {
                    .UserName = NorretixUsername,
                    .Password = NorretixPassword
                }

            Dim servicio As Object = New ContadosServiceSoapClient

            Dim respuesta As String = String.Empty
            Dim mensaje As String = String.Empty


            Dim result As Object = servicio.consultaProveedor(autenticacion, rfc.Trim, respuesta, mensaje)

            ' The return value is converted through its string form. "True" or "False" in any
            ' case, or numeric text, converts (nonzero gives True). Any other text throws and is
            ' handled by the Catch.
            response.Estado = CType(result.ToString, Boolean)
            response.Mensaje = mensaje
            response.Respuesta = respuesta

        Catch ex As Exception
            response.Estado = False
            response.Mensaje = ex.Message
            response.Respuesta = "Error"

            WriteLog("ValidarProveedor Error: " & ex.Message)

        End Try

        Return response
    End Function

    ''' <summary>
    ''' Submits one order through nuevaOrdenCompra. The response starts with failure values, so any
    ''' field the code below does not set stays False or empty.
    ''' </summary>
    Function EnviarOrdenCompra(sucursal As String, rfcproveedor As String, tipoMoneda As Integer, subtotal As Decimal, descuento As Decimal, ieps As Decimal, impuesto As Decimal, total As Decimal, comentario As String) As EnvioOrdenCompraResponse


        Dim response As New EnvioOrdenCompraResponse With {
            .Estado = False,
            .IdOrdenCompra = "",
            .Mensaje = "",
            .Respuesta = ""
        }


        Try

            Dim autenticacion As Object = New AuthenticationHeader() With {
                    .UserName = NorretixUsername,
                    .Password = NorretixPassword
                }

            Dim servicio As Object = New ContadosServiceSoapClient

            Dim respuesta As String = String.Empty
            Dim mensaje As String = String.Empty
            Dim idordencompra As String = String.Empty

            ' The last three arguments (idordencompra, respuesta, mensaje) are read back after the
            ' call as the service's outputs. NorretixUsuario is sent as the user, taken from the
            ' config file.
            Dim result As Object = servicio.nuevaOrdenCompra(autenticacion,
                                               sucursal,
                                               rfcproveedor,
                                               NorretixUsuario,
                                               tipoMoneda,
                                               subtotal,
                                               descuento,
                                               ieps,
                                               impuesto,
                                               total,
                                               comentario, idordencompra, respuesta, mensaje)

            ' Same string-to-Boolean conversion as in ValidarProveedor. If it throws,
            ' IdOrdenCompra stays at its initial empty value.
            response.Estado = CType(result.ToString, Boolean)
            response.IdOrdenCompra = idordencompra
            response.Mensaje = mensaje
            response.Respuesta = respuesta

        Catch ex As Exception
            response.Estado = False
            response.Mensaje = ex.Message
            response.Respuesta = "Error"
            response.IdOrdenCompra = ""

            WriteLog("EnviarOrdenCompra Error: " & ex.Message)

        End Try

        Return response
    End Function

    ''' <summary>
    ''' Inserts one audit row for a supplier check. Returns True only when the insert completes. A
    ''' connection error, or a value longer than its column (for example an RFC over the
    ''' 15-character column), is logged and returns False.
    ''' </summary>
    Function GuardarValidarProveedorCdx(status As Integer,
                                        rfc As String,
                                        estado As Boolean,
                                        mensaje As String,
                                        respuesta As String
                                        ) As Boolean
        Dim resultado As Boolean = False

        Dim estadoOpe As Integer

        Try

            ' The Boolean service result is stored as 1 or 0 in the int Response_Status column.
            If estado Then estadoOpe = 1 Else estadoOpe = 0

            ' Opens a separate connection for each insert, using the opeConnStr chosen by the
            ' calling entry point.
            Using cnn As New SqlClient.SqlConnection(opeConnStr)

                Using cmd As New SqlClient.SqlCommand

                    With cmd
                        .Connection = cnn
                        .CommandType = CommandType.Text
                        .CommandText = "" _
                                     & "INSERT INTO OpeNorretixValidaPrv (" _
                                     & " OpeNorretixValidaPrv_Fec," _
                                     & " OpeNorretixValidaPrv_Status," _
                                     & " OpeNorretixValidaPrv_Request_Rfc," _
                                     & " OpeNorretixValidaPrv_Response_Status,OpeNorretixValidaPrv_Response_Respuesta, OpeNorretixValidaPrv_Response_Mensaje" _
                                     & " ) VALUES (" _
                                     & " @OpeNorretixValidaPrv_Fec," _
                                     & " @OpeNorretixValidaPrv_Status," _
                                     & " @OpeNorretixValidaPrv_Request_Rfc," _
                                     & " @OpeNorretixValidaPrv_Response_Status,@OpeNorretixValidaPrv_Response_Respuesta, @OpeNorretixValidaPrv_Response_Mensaje" _
                                     & " ); "

                        ' The row time comes from the client clock here, so the column's getdate()
                        ' default is never used by this insert.
                        .Parameters.Add("@OpeNorretixValidaPrv_Fec", SqlDbType.DateTime).Value = Date.Now
                        .Parameters.Add("@OpeNorretixValidaPrv_Status", SqlDbType.Int).Value = status
                        .Parameters.Add("@OpeNorretixValidaPrv_Request_Rfc", SqlDbType.VarChar).Value = rfc

                        .Parameters.Add("@OpeNorretixValidaPrv_Response_Status", SqlDbType.Int).Value = estadoOpe
                        .Parameters.Add("@OpeNorretixValidaPrv_Response_Respuesta", SqlDbType.VarChar).Value = respuesta
                        .Parameters.Add("@OpeNorretixValidaPrv_Response_Mensaje", SqlDbType.VarChar).Value = mensaje

                    End With

                    ' The connection is opened only after the command is fully built. The Using
                    ' blocks close it even if ExecuteNonQuery throws.
                    cnn.Open()

                    cmd.ExecuteNonQuery()
                    cmd.Parameters.Clear()

                    resultado = True

                End Using

            End Using

        Catch ex As Exception

            WriteLog("GuardarValidarProveedorCdx Error: " & ex.Message)
            resultado = False

        End Try

        Return resultado

    End Function

    ''' <summary>
    ''' Inserts one audit row for an order submission. compra fills both OrdenSierra and Compra, and
    ''' idordencompra fills both OrdenNorretix and Response_IdOrdenCompra. Values longer than the
    ''' table's columns (Sucursal 5, RfcProveedor 15, Usuario 10, Comentario 255) make the insert
    ''' fail, which is logged and returns False.
    ''' </summary>
    Function GuardarEnvioOrdenCompraCdx(compra As String, fecCompra As Date, status As Integer, sucursal As String, rfcproveedor As String, tipomoneda As Integer, subtotal As Decimal, descuento As Decimal, ieps As Decimal, impuesto As Decimal, total As Decimal, comentario As String, estado As Boolean, idordencompra As String, mensaje As String, respuesta As String) As Boolean

        Dim resultado As Boolean = False
        Dim estadoOpe As Integer

        Try

            If estado Then estadoOpe = 1 Else estadoOpe = 0

            Using cnn As New SqlClient.SqlConnection(opeConnStr)

                Using cmd As New SqlClient.SqlCommand

                    With cmd
                        .Connection = cnn
                        .CommandType = CommandType.Text
                        .CommandText = "" _
                                    & "INSERT INTO OpeNorretixCxpEnvio " _
                                    & "(" _
                                    & "OpeNorretixCxpEnvio_Fec," _
                                    & "OpeNorretixCxpEnvio_Status," _
                                    & "OpeNorretixCxpEnvio_OrdenSierra," _
                                    & "OpeNorretixCxpEnvio_OrdenNorretix," _
                                    & "OpeNorretixCxpEnvio_Compra," _
                                    & "OpeNorretixCxpEnvio_Fec_Compra," _
                                    & "OpeNorretixCxpEnvio_Request_Sucursal," _
                                    & "OpeNorretixCxpEnvio_Request_RfcProveedor," _
                                    & "OpeNorretixCxpEnvio_Request_Usuario," _
                                    & "OpeNorretixCxpEnvio_Request_TipoMoneda," _
                                    & "OpeNorretixCxpEnvio_Request_Subtotal," _
                                    & "OpeNorretixCxpEnvio_Request_Descuento," _
                                    & "OpeNorretixCxpEnvio_Request_Ieps," _
                                    & "OpeNorretixCxpEnvio_Request_Impuesto," _
                                    & "OpeNorretixCxpEnvio_Request_Total," _
                                    & "OpeNorretixCxpEnvio_Request_Comentario," _
                                    & "OpeNorretixCxpEnvio_Response_IdOrdenCompra," _
                                    & "OpeNorretixCxpEnvio_Response_Respuesta," _
                                    & "OpeNorretixCxpEnvio_Response_Mensaje" _
                                    & " )" _
                                    & "VALUES (" _
                                    & "@OpeNorretixCxpEnvio_Fec," _
                                    & "@OpeNorretixCxpEnvio_Status," _
                                    & "@OpeNorretixCxpEnvio_OrdenSierra," _
                                    & "@OpeNorretixCxpEnvio_OrdenNorretix," _
                                    & "@OpeNorretixCxpEnvio_Compra," _
                                    & "@OpeNorretixCxpEnvio_Fec_Compra," _
                                    & "@OpeNorretixCxpEnvio_Request_Sucursal," _
                                    & "@OpeNorretixCxpEnvio_Request_RfcProveedor," _
                                    & "@OpeNorretixCxpEnvio_Request_Usuario," _
                                    & "@OpeNorretixCxpEnvio_Request_TipoMoneda," _
                                    & "@OpeNorretixCxpEnvio_Request_Subtotal," _
                                    & "@OpeNorretixCxpEnvio_Request_Descuento," _
                                    & "@OpeNorretixCxpEnvio_Request_Ieps," _
                                    & "@OpeNorretixCxpEnvio_Request_Impuesto," _
                                    & "@OpeNorretixCxpEnvio_Request_Total," _
                                    & "@OpeNorretixCxpEnvio_Request_Comentario," _
                                    & "@OpeNorretixCxpEnvio_Response_IdOrdenCompra," _
                                    & "@OpeNorretixCxpEnvio_Response_Respuesta," _
                                    & "@OpeNorretixCxpEnvio_Response_Mensaje" _
                                    & " );"

                        ' Fec records when the row was written. Fec_Compra receives the order date
                        ' passed in by the caller.
                        .Parameters.Add("@OpeNorretixCxpEnvio_Fec", SqlDbType.DateTime).Value = Date.Now
                        .Parameters.Add("@OpeNorretixCxpEnvio_Status", SqlDbType.Int).Value = status
                        .Parameters.Add("@OpeNorretixCxpEnvio_OrdenSierra", SqlDbType.VarChar).Value = compra
                        .Parameters.Add("@OpeNorretixCxpEnvio_OrdenNorretix", SqlDbType.VarChar).Value = idordencompra
                        .Parameters.Add("@OpeNorretixCxpEnvio_Compra", SqlDbType.VarChar).Value = compra
                        .Parameters.Add("@OpeNorretixCxpEnvio_Fec_Compra", SqlDbType.DateTime).Value = fecCompra
                        .Parameters.Add("@OpeNorretixCxpEnvio_Request_Sucursal", SqlDbType.VarChar).Value = sucursal
                        .Parameters.Add("@OpeNorretixCxpEnvio_Request_RfcProveedor", SqlDbType.VarChar).Value = rfcproveedor
                        .Parameters.Add("@OpeNorretixCxpEnvio_Request_Usuario", SqlDbType.VarChar).Value = NorretixUsuario
                        .Parameters.Add("@OpeNorretixCxpEnvio_Request_TipoMoneda", SqlDbType.Int).Value = tipomoneda
                        ' The amounts go into decimal(18,2) columns, so SQL Server rounds them to
                        ' two decimal places; 10.005 would be stored as 10.01.
                        .Parameters.Add("@OpeNorretixCxpEnvio_Request_Subtotal", SqlDbType.Decimal).Value = subtotal
                        .Parameters.Add("@OpeNorretixCxpEnvio_Request_Descuento", SqlDbType.Decimal).Value = descuento
                        .Parameters.Add("@OpeNorretixCxpEnvio_Request_Ieps", SqlDbType.Decimal).Value = ieps
                        .Parameters.Add("@OpeNorretixCxpEnvio_Request_Impuesto", SqlDbType.Decimal).Value = impuesto
                        .Parameters.Add("@OpeNorretixCxpEnvio_Request_Total", SqlDbType.Decimal).Value = total
                        .Parameters.Add("@OpeNorretixCxpEnvio_Request_Comentario", SqlDbType.VarChar).Value = comentario
                        .Parameters.Add("@OpeNorretixCxpEnvio_Response_IdOrdenCompra", SqlDbType.VarChar).Value = idordencompra
                        .Parameters.Add("@OpeNorretixCxpEnvio_Response_Respuesta", SqlDbType.VarChar).Value = respuesta
                        .Parameters.Add("@OpeNorretixCxpEnvio_Response_Mensaje", SqlDbType.VarChar).Value = mensaje

                    End With

                    cnn.Open()

                    cmd.ExecuteNonQuery()
                    cmd.Parameters.Clear()

                    resultado = True

                End Using

            End Using


        Catch ex As Exception

            WriteLog("GuardarEnvioOrdenCompraCdx Error: " & ex.Message)
            resultado = False

        End Try

        Return resultado

    End Function

    ''' <summary>
    ''' Set to True only after a successful check and never reset in this module. After one success,
    ''' the schema is not inspected again in this process.
    ''' </summary>
    Private bolBDCheck As Boolean = False
    ''' <summary>
    ''' Creates the audit tables OpeNorretixCxpEnvio, OpeNorretixCxpRecep and OpeNorretixValidaPrv
    ''' when they are absent. On any error it logs, stores the message in BdMsgError and returns
    ''' False, leaving bolBDCheck False so the next call tries again.
    ''' </summary>
    Function RevisarBdOpe() As Boolean

        If bolBDCheck Then Return True

        Dim cnn As New SqlClient.SqlConnection

        Try

            Dim dt As DataTable
            Dim queryString As String
            Dim cmd As SqlClient.SqlCommand

            cnn = New SqlClient.SqlConnection
            cmd = New SqlClient.SqlCommand
            With cnn
                .ConnectionString = opeConnStr
                .Open()
                cmd.Connection = cnn
            End With

            ' GetSchema("Columns") returns one row per column of every table in the connected
            ' database, so a table exists when at least one row carries its name. The filter
            ' matches the name only, in any schema.
            dt = cnn.GetSchema("Columns")

            ''Tabla de OpeNorretixCxpEnvio
            If dt.Select("TABLE_NAME = 'OpeNorretixCxpEnvio'").Length = 0 Then
                ' One batch creates the table with an identity primary key, getdate() defaults for
                ' both date columns, a zero default for Status, and nonclustered indexes on
                ' OrdenNorretix and OrdenSierra for lookups by either order number.
                queryString = "" _
                   & "CREATE TABLE [dbo].[OpeNorretixCxpEnvio](" _
                   & "	 [OpeNorretixCxpEnvio_id] [int] IDENTITY(1,1) NOT NULL," _
                   & "	 [OpeNorretixCxpEnvio_Fec] [datetime] NOT NULL," _
                   & "	 [OpeNorretixCxpEnvio_Status] [int] NOT NULL," _
                   & "	 [OpeNorretixCxpEnvio_OrdenSierra] [varchar](30) NOT NULL," _
                   & "	 [OpeNorretixCxpEnvio_OrdenNorretix] [varchar](30) NOT NULL, " _
                   & " [OpeNorretixCxpEnvio_Compra] [varchar](30) NULL, " _
                   & " [OpeNorretixCxpEnvio_Fec_Compra] [datetime] NOT NULL," _
                   & "	 [OpeNorretixCxpEnvio_Request_Sucursal] [varchar](5) NULL," _
                   & "	 [OpeNorretixCxpEnvio_Request_RfcProveedor] [varchar](15) NULL," _
                   & "	 [OpeNorretixCxpEnvio_Request_Usuario] [varchar](10) NULL," _
                   & "	 [OpeNorretixCxpEnvio_Request_TipoMoneda] [int] NULL," _
                   & "	 [OpeNorretixCxpEnvio_Request_Subtotal] [decimal](18, 2) NULL," _
                   & "	 [OpeNorretixCxpEnvio_Request_Descuento] [decimal](18, 2) NULL," _
                   & "	 [OpeNorretixCxpEnvio_Request_Ieps] [decimal](18, 2) NULL," _
                   & "	 [OpeNorretixCxpEnvio_Request_Impuesto] [decimal](18, 2) NULL," _
                   & "	 [OpeNorretixCxpEnvio_Request_Total] [decimal](18, 2) NULL," _
                   & "	 [OpeNorretixCxpEnvio_Request_Comentario] [varchar](255) NULL," _
                   & "	 [OpeNorretixCxpEnvio_Response_IdOrdenCompra] [varchar](30) NULL," _
                   & "	 [OpeNorretixCxpEnvio_Response_Respuesta] [varchar](255) NULL," _
                   & "	 [OpeNorretixCxpEnvio_Response_Mensaje] [varchar](255) NULL, " _
                   & " CONSTRAINT [PK_OpeNorretixCxpEnvio] PRIMARY KEY CLUSTERED " _
                   & "( [OpeNorretixCxpEnvio_id] ASC )" _
                   & " ) ON [PRIMARY];" _
                   & "ALTER TABLE [dbo].[OpeNorretixCxpEnvio] ADD DEFAULT (getdate()) FOR [OpeNorretixCxpEnvio_Fec];" _
                   & "ALTER TABLE [dbo].[OpeNorretixCxpEnvio] ADD DEFAULT (getdate()) FOR [OpeNorretixCxpEnvio_Fec_Compra];" _
                   & "ALTER TABLE [dbo].[OpeNorretixCxpEnvio] ADD DEFAULT ((0)) FOR [OpeNorretixCxpEnvio_Status];" _
                   & "CREATE NONCLUSTERED INDEX [IX_OpeNorretixCxpEnvio_OrdenNorretix] On [dbo].[OpeNorretixCxpEnvio] ( [OpeNorretixCxpEnvio_OrdenNorretix] ASC );" _
                   & "CREATE NONCLUSTERED INDEX [IX_OpeNorretixCxpEnvio_OrdenSierra] On [dbo].[OpeNorretixCxpEnvio] ( [OpeNorretixCxpEnvio_OrdenSierra] ASC );"
                cmd.CommandText = queryString
                ' The semicolon-separated statements run in a single ExecuteNonQuery round trip.
                cmd.ExecuteNonQuery()
            End If

            ''Tabla de OpeNorretixCxpRecep
            dt = cnn.GetSchema("Columns")
            ' This table stores TipoCambio as decimal(18,2), so an exchange rate keeps two
            ' decimals. Only OrdenNorretix is indexed.
            If dt.Select("TABLE_NAME = 'OpeNorretixCxpRecep'").Length = 0 Then
                queryString = "" _
                   & "CREATE TABLE [dbo].[OpeNorretixCxpRecep](" _
                   & "	 [OpeNorretixCxpRecep_id] [int] IDENTITY(1,1) NOT NULL," _
                   & "	 [OpeNorretixCxpRecep_Fec] [datetime] NOT NULL," _
                   & "	 [OpeNorretixCxpRecep_Status] [int] NOT NULL," _
                   & "	 [OpeNorretixCxpRecep_OrdenSierra] [varchar](30) NULL," _
                   & "	 [OpeNorretixCxpRecep_OrdenNorretix] [varchar](30) NULL," _
                   & "	 [OpeNorretixCxpRecep_Request_IdOrdenCompra] [varchar](30) NULL," _
                   & "	 [OpeNorretixCxpRecep_Request_Rfc] [varchar](15) NULL," _
                   & "	 [OpeNorretixCxpRecep_Request_Total] [decimal](18, 2) NULL," _
                   & "	 [OpeNorretixCxpRecep_Request_TipoMoneda] [int] NULL," _
                   & "	 [OpeNorretixCxpRecep_Request_TipoCambio] [decimal](18, 2) NULL," _
                   & "	 [OpeNorretixCxpRecep_Response_Status] [int] NOT NULL," _
                   & "	 [OpeNorretixCxpRecep_Response_Respuesta] [varchar](255) NULL," _
                   & "	 [OpeNorretixCxpRecep_Response_Mensaje] [varchar](255) NULL," _
                   & "	 [OpeNorretixCxpRecep_Response_Guid] [varchar](255) NULL, " _
                   & " CONSTRAINT [PK_OpeNorretixCxpRecep] PRIMARY KEY CLUSTERED  " _
                   & " ( [OpeNorretixCxpRecep_id] ASC )" _
                   & " ) ON [PRIMARY];" _
                   & "ALTER TABLE [dbo].[OpeNorretixCxpRecep] ADD DEFAULT (getdate()) FOR [OpeNorretixCxpRecep_Fec];" _
                   & "ALTER TABLE [dbo].[OpeNorretixCxpRecep] ADD DEFAULT ((0)) FOR [OpeNorretixCxpRecep_Status];" _
                   & "ALTER TABLE [dbo].[OpeNorretixCxpRecep] ADD DEFAULT ((0)) FOR [OpeNorretixCxpRecep_Response_Status];" _
                   & "CREATE NONCLUSTERED INDEX [IX_OpeNorretixCxpRecep_OrdenNorretix] ON [dbo].[OpeNorretixCxpRecep] ( [OpeNorretixCxpRecep_OrdenNorretix] ASC );"
                cmd.CommandText = queryString
                cmd.ExecuteNonQuery()
            End If

            ''Tabla de OpeNorretixValidaPrv
            dt = cnn.GetSchema("Columns")
            ' The index on Request_Rfc supports listing the check history of one RFC.
            If dt.Select("TABLE_NAME = 'OpeNorretixValidaPrv'").Length = 0 Then
                queryString = "" _
                    & "CREATE TABLE [dbo].[OpeNorretixValidaPrv](" _
                    & "	 [OpeNorretixValidaPrv_id] [int] IDENTITY(1,1) NOT NULL," _
                    & "	 [OpeNorretixValidaPrv_Fec] [datetime] NOT NULL," _
                    & "	 [OpeNorretixValidaPrv_Status] [int] NOT NULL," _
                    & "	 [OpeNorretixValidaPrv_Request_Rfc] [varchar](15) NULL," _
                    & "	 [OpeNorretixValidaPrv_Response_Status] [int] NOT NULL," _
                    & "	 [OpeNorretixValidaPrv_Response_Respuesta] [varchar](255) NULL," _
                    & "	 [OpeNorretixValidaPrv_Response_Mensaje] [varchar](255) NULL, " _
                    & " CONSTRAINT [PK_OpeNorretixValidaPrv] PRIMARY KEY CLUSTERED " _
                    & " ( [OpeNorretixValidaPrv_id] ASC ) " _
                    & ") ON [PRIMARY];" _
                    & "ALTER TABLE [dbo].[OpeNorretixValidaPrv] ADD DEFAULT (getdate()) FOR [OpeNorretixValidaPrv_Fec];" _
                    & "ALTER TABLE [dbo].[OpeNorretixValidaPrv] ADD DEFAULT ((0)) FOR [OpeNorretixValidaPrv_Status];" _
                    & "ALTER TABLE [dbo].[OpeNorretixValidaPrv] ADD DEFAULT ((0)) FOR [OpeNorretixValidaPrv_Response_Status];" _
                    & "CREATE NONCLUSTERED INDEX [IX_OpeNorretixValidaPrv] ON [dbo].[OpeNorretixValidaPrv] ( [OpeNorretixValidaPrv_Request_Rfc] ASC );"
                cmd.CommandText = queryString
                cmd.ExecuteNonQuery()
            End If

            ' Closed and disposed explicitly because cnn is not in a Using block. The Catch
            ' disposes it on the failure path.
            cnn.Close()
            cnn.Dispose()

            ' Set only after all three checks finish without error, so a failure at any step leads
            ' to a new check on the next call.
            bolBDCheck = True
            Return True

        Catch ex As Exception

            WriteLog("RevisarBdOpe Error: " & ex.Message)
            BdMsgError = ex.Message
            cnn.Dispose()
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Reads OpePrm_VecCom through modstrcnnBDOpe, the default connection, never through
    ''' opeConnStr. If OpePrm has several rows, the last row read wins. A NULL value throws on
    ''' assignment to the String and is handled by the Catch, which keeps the value held at that
    ''' point.
    ''' </summary>
    Function GetVecCom() As String
        ' Default of 250 '0' characters, so a missing table, an empty table or a connection error
        ' leaves every flag position at "0".
        Dim vecCom As String = StrDup(250, "0")
        Try

            Using cnn As New SqlClient.SqlConnection(modstrcnnBDOpe)
                Using cmd As New SqlClient.SqlCommand("SELECT OpePrm_VecCom FROM OpePrm", cnn)
                    cmd.CommandType = CommandType.Text
                    cnn.Open()
                    Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader()
                        If dr.HasRows Then
                            While dr.Read
                                vecCom = dr(0)
                            End While
                        End If
                    End Using
                    cnn.Close()
                End Using
            End Using

        Catch ex As Exception
            WriteLog("GetVecCom Error: " & ex.Message)
        End Try

        Return vecCom
    End Function

    ''' <summary>
    ''' Loads username, password and user, one per line, from Data\EnvioNorretix.cfg into the module
    ''' fields. A file with fewer than three lines sets the missing fields to Nothing, because
    ''' ReadLine returns Nothing at the end of the stream. Returns False and logs when any step
    ''' throws.
    ''' </summary>
    Function ReadCfgFile() As Boolean

        Dim resultado As Boolean = False

        Try

            ' CreateDirectory does nothing when the folder already exists, so it can run on every
            ' call.
            System.IO.Directory.CreateDirectory(mRootPath & "\Data\")

            If File.Exists(mRootPath & "\Data\" & mCfgFile) Then

                Dim fs As FileStream
                ' FileShare.ReadWrite lets the file be read while another process has it open for
                ' writing. Disposing the StreamReader also closes this FileStream.
                fs = New FileStream(mRootPath & "\Data\" & mCfgFile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)

                Using sr As Object = New StreamReader(fs)

                    NorretixUsername = sr.ReadLine()
                    NorretixPassword = sr.ReadLine()
                    NorretixUsuario = sr.ReadLine()

                End Using

            Else

                ' When the file is missing, the current field values are written so that later
                ' runs read from the file.
                Using swCfg As New StreamWriter(mRootPath & "\Data\" & mCfgFile, False)

                    swCfg.WriteLine(NorretixUsername)
                    swCfg.WriteLine(NorretixPassword)
                    swCfg.WriteLine(NorretixUsuario)

                End Using

                ' The recursion stops because the file now exists. If the write above threw,
                ' control jumps to the Catch before reaching this line.
                ReadCfgFile()
            End If

            resultado = True

        Catch ex As Exception

            resultado = False
            WriteLog("Error: " & ex.Message)

        End Try

        Return resultado

    End Function

    ''' <summary>
    ''' Appends one line of the form "&lt;&lt;- timestamp -&gt;&gt; message" to
    ''' Logs\EnvioNorretix.log. Every exception is swallowed, so a logging failure never reaches the
    ''' caller.
    ''' </summary>
    Sub WriteLog(str As String)
        Try

            Dim tm As String
            System.IO.Directory.CreateDirectory(mRootPath & "\Logs\")

            ' The ffff specifier gives ten-thousandths of a second. "/" and ":" in a custom format
            ' string are replaced by the culture's date and time separators.
            tm = Date.Now.ToString("yyyy/MM/dd HH:mm:ss:ffff")
            ' The second argument True opens the file in append mode. The writer is closed after
            ' each line, so each message is flushed to disk before the method returns.
            Dim sw As StreamWriter = New StreamWriter(mRootPath & "\Logs\" & mLogFile, True)
            sw.WriteLine("<<- " & tm & " ->> " & str)
            sw.Close()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Cleans every String column of the table in place: DBNull becomes "" and other values are
    ''' trimmed of leading and trailing white space. The same DataTable instance is returned, so
    ''' callers can use the result or the original reference.
    ''' </summary>
    Friend Function Trim_Datatable(ByVal dt As DataTable) As DataTable
        For Each dr As DataRow In dt.Rows
            For Each dc As DataColumn In dt.Columns
                ' Compared by Type identity, so only columns whose DataType is exactly
                ' System.String are changed.
                If dc.DataType Is System.Type.GetType("System.String") Then
                    If IsDBNull(dr(dc.ColumnName)) Then
                        dr(dc.ColumnName) = ""
                    Else
                        ' trim is called late-bound on the Object value, which resolves to
                        ' String.Trim for these columns.
                        dr(dc.ColumnName) = dr(dc.ColumnName).trim
                    End If
                End If
            Next
        Next
        Return dt
    End Function

End Module
End Namespace
