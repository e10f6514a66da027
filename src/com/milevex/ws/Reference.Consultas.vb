Imports System.ServiceModel
Imports System.Xml.Serialization

Namespace SelraRix.com.milevex.ws
    
    ''' <summary>
    ''' IsWrapped makes the three body members children of one ConsultarVentasResponse element in
    ''' the namespace given here. Changing WrapperName or WrapperNamespace would stop this class
    ''' from matching the reply the service sends.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(WrapperName:="ConsultarVentasResponse", WrapperNamespace:="http://milevex.com/", IsWrapped:=true),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class ConsultarVentasResponse
        
        ''' <summary>
        ''' Order:=0 makes the result flag the first element inside the wrapper, ahead of respuesta
        ''' (1) and mensaje (2). The Order values must follow the element sequence the service
        ''' emits.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=0)>  _
        Public ConsultarVentasResult As Boolean
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=1)>  _
        Public respuesta As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=2)>  _
        Public mensaje As String
        
        ''' <summary>
        ''' Leaves the flag at False and both strings at Nothing until they are assigned. This lets
        ''' code build the message one field at a time.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Copies each argument into the field of the same name. The Me. prefix is required because
        ''' each parameter shadows its field.
        ''' </summary>
        Public Sub New(ByVal ConsultarVentasResult As Boolean, ByVal respuesta As String, ByVal mensaje As String)
            MyBase.New
            Me.ConsultarVentasResult = ConsultarVentasResult
            Me.respuesta = respuesta
            Me.mensaje = mensaje
        End Sub
    End Class
    
    ''' <summary>
    ''' Request counterpart of ConsultaMapaResponse. The wrapper element ConsultaMapa holds fecha
    ''' and then usuarioconsulta, and the credentials travel separately in the header.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(WrapperName:="ConsultaMapa", WrapperNamespace:="http://milevex.com/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")>  _
    Public Class ConsultaMapaRequest
        
        ''' <summary>
        ''' MessageHeaderAttribute puts this object in the SOAP header rather than inside the
        ''' wrapper, which is why it carries no Order value. The same header member appears on every
        ''' request class in this namespace.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://milevex.com/")>  _
        Public AuthenticationHeader As AuthenticationHeader
        
        ''' <summary>
        ''' Date is a value type and can't be Nothing, so an unset fecha carries Date's default
        ''' value of midnight, 1 January of year 1.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=0)>  _
        Public fecha As Date
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=1)>  _
        Public usuarioconsulta As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Parameters come in the header-then-body order, and the body part follows the Order
        ''' values, so positional callers pass the date before the user string.
        ''' </summary>
        Public Sub New(ByVal AuthenticationHeader As AuthenticationHeader, ByVal fecha As Date, ByVal usuarioconsulta As String)
            MyBase.New
            Me.AuthenticationHeader = AuthenticationHeader
            Me.fecha = fecha
            Me.usuarioconsulta = usuarioconsulta
        End Sub
    End Class
    
    ''' <summary>
    ''' Same shape as the other three-field responses: a flag at Order 0, respuesta at 1 and mensaje
    ''' at 2. Only the flag's name and the wrapper name differ, and those names are what bind the
    ''' reply elements to these fields.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ConsultaMapaResponse", WrapperNamespace:="http://milevex.com/", IsWrapped:=true)>  _
    Public Class ConsultaMapaResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=0)>  _
        Public ConsultaMapaResult As Boolean
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=1)>  _
        Public respuesta As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=2)>  _
        Public mensaje As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal ConsultaMapaResult As Boolean, ByVal respuesta As String, ByVal mensaje As String)
            MyBase.New
            Me.ConsultaMapaResult = ConsultaMapaResult
            Me.respuesta = respuesta
            Me.mensaje = mensaje
        End Sub
    End Class
    
    ''' <summary>
    ''' Field-for-field identical to ConsultaMapaRequest. Only the wrapper name ConsultaCompras
    ''' differs, and that name is what distinguishes this operation's message on the wire.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(WrapperName:="ConsultaCompras", WrapperNamespace:="http://milevex.com/", IsWrapped:=true),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class ConsultaComprasRequest
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://milevex.com/")>  _
        Public AuthenticationHeader As AuthenticationHeader
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=0)>  _
        Public fecha As Date
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=1)>  _
        Public usuarioconsulta As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal AuthenticationHeader As AuthenticationHeader, ByVal fecha As Date, ByVal usuarioconsulta As String)
            MyBase.New
            Me.AuthenticationHeader = AuthenticationHeader
            Me.fecha = fecha
            Me.usuarioconsulta = usuarioconsulta
        End Sub
    End Class
    
    ''' <summary>
    ''' The reply to ConsultaCompras, read from the ConsultaComprasResponse wrapper. The flag comes
    ''' first, then respuesta and mensaje.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ConsultaComprasResponse", WrapperNamespace:="http://milevex.com/", IsWrapped:=true),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")>  _
    Public Class ConsultaComprasResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=0)>  _
        Public ConsultaComprasResult As Boolean
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=1)>  _
        Public respuesta As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=2)>  _
        Public mensaje As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Argument order matches the Order values 0, 1 and 2, so a positional call lists the flag,
        ''' then respuesta, then mensaje.
        ''' </summary>
        Public Sub New(ByVal ConsultaComprasResult As Boolean, ByVal respuesta As String, ByVal mensaje As String)
            MyBase.New
            Me.ConsultaComprasResult = ConsultaComprasResult
            Me.respuesta = respuesta
            Me.mensaje = mensaje
        End Sub
    End Class
    
    ''' <summary>
    ''' Unlike the dated queries, this request carries no fecha. Its only body element,
    ''' usuarioconsulta, therefore takes Order 0.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ConsultaConco", WrapperNamespace:="http://milevex.com/", IsWrapped:=true),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")>  _
    Public Class ConsultaConcoRequest
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://milevex.com/")>  _
        Public AuthenticationHeader As AuthenticationHeader
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=0)>  _
        Public usuarioconsulta As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Two-argument form: the header, then the single body string.
        ''' </summary>
        Public Sub New(ByVal AuthenticationHeader As AuthenticationHeader, ByVal usuarioconsulta As String)
            MyBase.New
            Me.AuthenticationHeader = AuthenticationHeader
            Me.usuarioconsulta = usuarioconsulta
        End Sub
    End Class
    
    ''' <summary>
    ''' The reply to ConsultaConco, using the same flag-then-two-strings layout as the other
    ''' responses.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ConsultaConcoResponse", WrapperNamespace:="http://milevex.com/", IsWrapped:=true)>  _
    Public Class ConsultaConcoResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=0)>  _
        Public ConsultaConcoResult As Boolean
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=1)>  _
        Public respuesta As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=2)>  _
        Public mensaje As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal ConsultaConcoResult As Boolean, ByVal respuesta As String, ByVal mensaje As String)
            MyBase.New
            Me.ConsultaConcoResult = ConsultaConcoResult
            Me.respuesta = respuesta
            Me.mensaje = mensaje
        End Sub
    End Class
    
    ''' <summary>
    ''' Same header, fecha and usuarioconsulta layout as ConsultaMapaRequest, under the wrapper name
    ''' ConsultaVentasUtil.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(WrapperName:="ConsultaVentasUtil", WrapperNamespace:="http://milevex.com/", IsWrapped:=true),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class ConsultaVentasUtilRequest
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://milevex.com/")>  _
        Public AuthenticationHeader As AuthenticationHeader
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=0)>  _
        Public fecha As Date
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=1)>  _
        Public usuarioconsulta As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal AuthenticationHeader As AuthenticationHeader, ByVal fecha As Date, ByVal usuarioconsulta As String)
            MyBase.New
            Me.AuthenticationHeader = AuthenticationHeader
            Me.fecha = fecha
            Me.usuarioconsulta = usuarioconsulta
        End Sub
    End Class
    
    ''' <summary>
    ''' The only response here with two answer strings. respuestaGasolineros at Order 1 and
    ''' respuestaindustriales at Order 2 push mensaje to Order 3.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(WrapperName:="ConsultaVentasUtilResponse", WrapperNamespace:="http://milevex.com/", IsWrapped:=true),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class ConsultaVentasUtilResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=0)>  _
        Public ConsultaVentasUtilResult As Boolean
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=1)>  _
        Public respuestaGasolineros As String
        
        ''' <summary>
        ''' The field name is matched against the reply element name, including its lowercase i.
        ''' Renaming it for consistency with respuestaGasolineros would leave it unbound.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=2)>  _
        Public respuestaindustriales As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=3)>  _
        Public mensaje As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The four parameters follow Order 0 to 3. Both answer strings are String typed, so
        ''' swapping them in a positional call compiles without error.
        ''' </summary>
        Public Sub New(ByVal ConsultaVentasUtilResult As Boolean, ByVal respuestaGasolineros As String, ByVal respuestaindustriales As String, ByVal mensaje As String)
            MyBase.New
            Me.ConsultaVentasUtilResult = ConsultaVentasUtilResult
            Me.respuestaGasolineros = respuestaGasolineros
            Me.respuestaindustriales = respuestaindustriales
            Me.mensaje = mensaje
        End Sub
    End Class
    
    ''' <summary>
    ''' Sends usuario and password as body elements beside the authentication header. The class does
    ''' no encoding or hashing of its own, so both strings reach the serializer exactly as assigned.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="LoginUsuarios", WrapperNamespace:="http://milevex.com/", IsWrapped:=true),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")>  _
    Public Class LoginUsuariosRequest
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://milevex.com/")>  _
        Public AuthenticationHeader As AuthenticationHeader
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=0)>  _
        Public usuario As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=1)>  _
        Public password As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Header first, then usuario and password in their Order sequence. Both are Strings, so
        ''' reversing them in a positional call would not be caught by the compiler.
        ''' </summary>
        Public Sub New(ByVal AuthenticationHeader As AuthenticationHeader, ByVal usuario As String, ByVal password As String)
            MyBase.New
            Me.AuthenticationHeader = AuthenticationHeader
            Me.usuario = usuario
            Me.password = password
        End Sub
    End Class
    
    ''' <summary>
    ''' The reply to LoginUsuarios, with the same flag, respuesta and mensaje layout as the query
    ''' responses.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(WrapperName:="LoginUsuariosResponse", WrapperNamespace:="http://milevex.com/", IsWrapped:=true),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class LoginUsuariosResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=0)>  _
        Public LoginUsuariosResult As Boolean
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=1)>  _
        Public respuesta As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=2)>  _
        Public mensaje As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal LoginUsuariosResult As Boolean, ByVal respuesta As String, ByVal mensaje As String)
            MyBase.New
            Me.LoginUsuariosResult = LoginUsuariosResult
            Me.respuesta = respuesta
            Me.mensaje = mensaje
        End Sub
    End Class
    
    ''' <summary>
    ''' The wrapper name starts with a lowercase letter. XML element names are case sensitive, so
    ''' consultaProveedor must be kept exactly as written to match the service.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="consultaProveedor", WrapperNamespace:="http://milevex.com/", IsWrapped:=true)>  _
    Public Class consultaProveedorRequest
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://milevex.com/")>  _
        Public AuthenticationHeader As AuthenticationHeader
        
        ''' <summary>
        ''' rfc is the only body element, so it takes Order 0.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=0)>  _
        Public rfc As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal AuthenticationHeader As AuthenticationHeader, ByVal rfc As String)
            MyBase.New
            Me.AuthenticationHeader = AuthenticationHeader
            Me.rfc = rfc
        End Sub
    End Class
    
    ''' <summary>
    ''' The reply to consultaProveedor. Its flag field is also lowercase to match the element name
    ''' in the reply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="consultaProveedorResponse", WrapperNamespace:="http://milevex.com/", IsWrapped:=true)>  _
    Public Class consultaProveedorResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=0)>  _
        Public consultaProveedorResult As Boolean
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=1)>  _
        Public respuesta As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=2)>  _
        Public mensaje As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal consultaProveedorResult As Boolean, ByVal respuesta As String, ByVal mensaje As String)
            MyBase.New
            Me.consultaProveedorResult = consultaProveedorResult
            Me.respuesta = respuesta
            Me.mensaje = mensaje
        End Sub
    End Class
    
    ''' <summary>
    ''' Carries one body element, noOrden, at Order 0. The order number is sent as a String, so any
    ''' leading zeros or letters pass through unchanged.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="consultaOrdenEstatus", WrapperNamespace:="http://milevex.com/", IsWrapped:=true)>  _
    Public Class consultaOrdenEstatusRequest
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://milevex.com/")>  _
        Public AuthenticationHeader As AuthenticationHeader
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=0)>  _
        Public noOrden As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal AuthenticationHeader As AuthenticationHeader, ByVal noOrden As String)
            MyBase.New
            Me.AuthenticationHeader = AuthenticationHeader
            Me.noOrden = noOrden
        End Sub
    End Class
    
    ''' <summary>
    ''' The reply to consultaOrdenEstatus, in the common flag, respuesta and mensaje layout.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="consultaOrdenEstatusResponse", WrapperNamespace:="http://milevex.com/", IsWrapped:=true)>  _
    Public Class consultaOrdenEstatusResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=0)>  _
        Public consultaOrdenEstatusResult As Boolean
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=1)>  _
        Public respuesta As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=2)>  _
        Public mensaje As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal consultaOrdenEstatusResult As Boolean, ByVal respuesta As String, ByVal mensaje As String)
            MyBase.New
            Me.consultaOrdenEstatusResult = consultaOrdenEstatusResult
            Me.respuesta = respuesta
            Me.mensaje = mensaje
        End Sub
    End Class
    
    ''' <summary>
    ''' The largest request: ten body elements at Order 0 to 9 after the header. The class does not
    ''' check that the amounts agree. For example, subtotal 100, descuento 10, ieps 0, impuesto 14.4
    ''' and total 104.4 are sent exactly as set, and so would a total of 500.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="nuevaOrdenCompra", WrapperNamespace:="http://milevex.com/", IsWrapped:=true)>  _
    Public Class nuevaOrdenCompraRequest
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://milevex.com/")>  _
        Public AuthenticationHeader As AuthenticationHeader
        
        ''' <summary>
        ''' An Integer field can't be Nothing, so an unset sucursal is sent as 0. The same holds for
        ''' tipoMoneda.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=0)>  _
        Public sucursal As Integer
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=1)>  _
        Public rfcproveedor As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=2)>  _
        Public usuarioRegistro As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=3)>  _
        Public tipoMoneda As Integer
        
        ''' <summary>
        ''' Decimal keeps base-10 amounts exact; for example, 0.1 plus 0.2 stays 0.3. This avoids
        ''' the rounding that Double would add before the value is serialized.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=4)>  _
        Public subtotal As Decimal
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=5)>  _
        Public descuento As Decimal
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=6)>  _
        Public ieps As Decimal
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=7)>  _
        Public impuesto As Decimal
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=8)>  _
        Public total As Decimal
        
        ''' <summary>
        ''' comentario is the last body element (Order 9). It stays Nothing unless set.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=9)>  _
        Public comentario As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The eleven parameters run header first, then Order 0 to 9. Five adjacent parameters are
        ''' Decimal, so passing descuento and ieps in each other's place compiles silently and sends
        ''' the wrong amounts.
        ''' </summary>
        Public Sub New(ByVal AuthenticationHeader As AuthenticationHeader, ByVal sucursal As Integer, ByVal rfcproveedor As String, ByVal usuarioRegistro As String, ByVal tipoMoneda As Integer, ByVal subtotal As Decimal, ByVal descuento As Decimal, ByVal ieps As Decimal, ByVal impuesto As Decimal, ByVal total As Decimal, ByVal comentario As String)
            MyBase.New
            Me.AuthenticationHeader = AuthenticationHeader
            Me.sucursal = sucursal
            Me.rfcproveedor = rfcproveedor
            Me.usuarioRegistro = usuarioRegistro
            Me.tipoMoneda = tipoMoneda
            Me.subtotal = subtotal
            Me.descuento = descuento
            Me.ieps = ieps
            Me.impuesto = impuesto
            Me.total = total
            Me.comentario = comentario
        End Sub
    End Class
    
    ''' <summary>
    ''' Adds idordencompra at Order 1, ahead of respuesta. This shifts respuesta to Order 2 and
    ''' mensaje to Order 3 compared with the other responses.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(WrapperName:="nuevaOrdenCompraResponse", WrapperNamespace:="http://milevex.com/", IsWrapped:=true),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class nuevaOrdenCompraResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=0)>  _
        Public nuevaOrdenCompraResult As Boolean
        
        ''' <summary>
        ''' The identifier is received as a String, so callers that need a number must convert it
        ''' themselves.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=1)>  _
        Public idordencompra As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=2)>  _
        Public respuesta As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://milevex.com/", Order:=3)>  _
        Public mensaje As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Parameter order follows Order 0 to 3: the flag, then idordencompra, then respuesta, then
        ''' mensaje. All three strings share a type, so their positions must be kept by hand.
        ''' </summary>
        Public Sub New(ByVal nuevaOrdenCompraResult As Boolean, ByVal idordencompra As String, ByVal respuesta As String, ByVal mensaje As String)
            MyBase.New
            Me.nuevaOrdenCompraResult = nuevaOrdenCompraResult
            Me.idordencompra = idordencompra
            Me.respuesta = respuesta
            Me.mensaje = mensaje
        End Sub
    End Class
End Namespace
