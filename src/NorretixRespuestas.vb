Namespace SelraRix
''' <summary>
''' Resultado de SierraNorretixValidarProveedor (consultaProveedor del servicio Norretix): Estado
''' True = el RFC está en la lista 69-B y el proveedor se rechaza.
''' </summary>
Public Class ConsultarProveedorResponse
    Public Property Estado As Boolean
    Public Property Mensaje As String
    Public Property Respuesta As String
End Class

''' <summary>Resultado de SierraNorretixEnvioOrdenCompra (nuevaOrdenCompra): el id que dio el servicio.</summary>
Public Class EnvioOrdenCompraResponse
    Public Property Estado As Boolean
    Public Property Mensaje As String
    Public Property Respuesta As String
    Public Property IdOrdenCompra As String
End Class
End Namespace
