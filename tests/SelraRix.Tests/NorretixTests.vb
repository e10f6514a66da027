Imports System.Configuration
Imports SelraRix

''' <summary>
''' Servicio Norretix por el cliente generado del programa contra su reemplazo (stubs/Norretix, que
''' tests/run.sh arranca en la dirección de App.config). Licencia propia: catálogo nuevo.
''' </summary>
Public Class NorretixTests
    Public Sub New()
        Entorno.Preparar("000010")
        modVecCom = StrDup(250, "0")
        Mid(modVecCom, 163, 1) = "1"
        ' RevisarBdOpe recuerda por todo el proceso que ya creó las tablas de auditoría; este catálogo
        ' propio es como un arranque nuevo del programa.
        GetType(sierra_norretix).GetField("bolBDCheck", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).SetValue(Nothing, False)
    End Sub

    Private Function Renglones(ByVal strTabla As String, ByVal strDonde As String) As Integer
        ' Antes de la primera llamada la tabla de auditoría aún no existe: cero renglones.
        Try
            Return CInt(Entorno.Consulta(modstrcnnBDOpe, "SELECT COUNT(*) FROM " & strTabla & " WHERE " & strDonde))
        Catch ex As System.Data.SqlClient.SqlException
            Return 0
        End Try
    End Function

    <Fact>
    Public Sub Proveedor_en_lista_69B_se_rechaza()
        Dim strDonde As String = "OpeNorretixValidaPrv_Request_Rfc = 'AAA010101AAA' AND OpeNorretixValidaPrv_Response_Status = 1 AND OpeNorretixValidaPrv_Status = 1"
        Dim intAntes As Integer = Renglones("OpeNorretixValidaPrv", strDonde)
        Dim res As ConsultarProveedorResponse = SierraNorretixValidarProveedor("AAA010101AAA")
        Assert.True(res.Estado)
        Assert.Equal(intAntes + 1, Renglones("OpeNorretixValidaPrv", strDonde))
        Assert.True(IO.File.Exists(mRootPath & "\Data\" & mCfgFile))
    End Sub

    <Fact>
    Public Sub Proveedor_no_listado_se_acepta()
        Dim strDonde As String = "OpeNorretixValidaPrv_Request_Rfc = 'BBB020202BB1' AND OpeNorretixValidaPrv_Response_Status = 0 AND OpeNorretixValidaPrv_Status = 1"
        Dim intAntes As Integer = Renglones("OpeNorretixValidaPrv", strDonde)
        Dim res As ConsultarProveedorResponse = SierraNorretixValidarProveedor("BBB020202BB1")
        Assert.False(res.Estado)
        Assert.NotEqual("Error", res.Respuesta)
        Assert.Equal(intAntes + 1, Renglones("OpeNorretixValidaPrv", strDonde))
    End Sub

    <Fact>
    Public Sub Envio_de_orden_regresa_el_id_del_servicio()
        Dim strCompra As String = "C" & Now.ToString("HHmmssfff")
        Dim res As EnvioOrdenCompraResponse = SierraNorretixEnvioOrdenCompra(strCompra, Today, "001", "BBB020202BB1", 1, 100D, 0D, 0D, 16D, 116D)
        Assert.True(res.Estado)
        Assert.StartsWith("NX", res.IdOrdenCompra)
        Assert.Equal(1, Renglones("OpeNorretixCxpEnvio", "OpeNorretixCxpEnvio_Compra = '" & strCompra & "' AND OpeNorretixCxpEnvio_Response_IdOrdenCompra = '" & res.IdOrdenCompra & "'"))
    End Sub

    <Fact>
    Public Sub Servicio_caido_da_el_error_del_programa()
        ' El endpoint de App.config apunta, sólo en esta prueba, a un puerto donde nada escucha.
        Dim cli = CType(ConfigurationManager.GetSection("system.serviceModel/client"), ServiceModel.Configuration.ClientSection)
        Dim uriServicio As Uri = cli.Endpoints(0).Address
        Try
            cli.Endpoints(0).Address = New Uri("http://127.0.0.1:9/ContadosService.asmx")
            Dim strDonde As String = "OpeNorretixValidaPrv_Request_Rfc = 'CCC030303CC3' AND OpeNorretixValidaPrv_Response_Respuesta = 'Error'"
            Dim intAntes As Integer = Renglones("OpeNorretixValidaPrv", strDonde)
            Dim res As ConsultarProveedorResponse = SierraNorretixValidarProveedor("CCC030303CC3")
            Assert.False(res.Estado)
            Assert.Equal("Error", res.Respuesta)
            Assert.Equal(intAntes + 1, Renglones("OpeNorretixValidaPrv", strDonde))
        Finally
            cli.Endpoints(0).Address = uriServicio
        End Try
    End Sub
End Class
