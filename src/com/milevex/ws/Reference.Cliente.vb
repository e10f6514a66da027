' Defines the contract for a remote SOAP service in the milevex.com namespace and a client class
' that calls it. The operations cover sale registration, tank and station status reports, sales
' and purchase queries, user login, supplier lookup and purchase orders. The client offers each
' operation in two forms: a message form that takes one request object and forwards it to the WCF
' channel, and a flat overload that copies its arguments into a new request, calls the message
' form through the contract interface, copies the response fields into ByRef outputs and returns
' the Boolean result. The only state shared between calls is the channel held by the ClientBase
' base class, which is built from the endpoint chosen by the constructor and opened on first use;
' no operation here must be called before another.
Namespace SelraRix.com.milevex.ws
    
    ''' <summary>
    ''' The Namespace value becomes the XML namespace of the SOAP body elements. The
    ''' ConfigurationName is the string that a client endpoint's contract attribute in the
    ''' application configuration must equal. Changing the first alters the wire format, and
    ''' changing the second stops configuration lookup from finding the endpoint.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(Namespace:="http://milevex.com/", ConfigurationName:="com.milevex.ws.ContadosServiceSoap")>  _
    Public Interface ContadosServiceSoap
        
        ''' <summary>
        ''' Every operation pairs an Action, which is sent as the SOAP action and must match what
        ''' the server dispatches on, with ReplyAction "*", which accepts a reply carrying any
        ''' action. XmlSerializerFormat makes WCF serialize the request and response types with
        ''' XmlSerializer, so their public members and XML attributes decide the message layout, not
        ''' data contract attributes.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://milevex.com/RegistrarVenta", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function RegistrarVenta(ByVal request As RegistrarVentaRequest) As RegistrarVentaResponse
        
        ''' <summary>
        ''' Uses the same sale shape as RegistrarVenta plus extra fields; its distinct Action routes
        ''' the message to a different server operation even though most request fields overlap.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://milevex.com/RegistrarVentaCampoExtra", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function RegistrarVentaCampoExtra(ByVal request As RegistrarVentaCampoExtraRequest) As RegistrarVentaCampoExtraResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://milevex.com/RegistrarVentaCampoExtrayPromocion", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function RegistrarVentaCampoExtrayPromocion(ByVal request As RegistrarVentaCampoExtrayPromocionRequest) As RegistrarVentaCampoExtrayPromocionResponse
        
        ''' <summary>
        ''' Action strings are matched as exact text, so mixed case such as UCCVPs2 must be kept
        ''' character for character.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://milevex.com/RegistrarEstatusUCCVPs2Activo", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function RegistrarEstatusUCCVPs2Activo(ByVal request As RegistrarEstatusUCCVPs2ActivoRequest) As RegistrarEstatusUCCVPs2ActivoResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://milevex.com/RegistrarVentaProducto", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function RegistrarVentaProducto(ByVal request As RegistrarVentaProductoRequest) As RegistrarVentaProductoResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://milevex.com/RegistrarEstatus", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function RegistrarEstatus(ByVal request As RegistrarEstatusRequest) As RegistrarEstatusResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://milevex.com/RegistrarTanqueAutoabasto", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function RegistrarTanqueAutoabasto(ByVal request As RegistrarTanqueAutoabastoRequest) As RegistrarTanqueAutoabastoResponse
        
        ''' <summary>
        ''' Shares the sale field names with RegistrarVenta but has its own Action and request type,
        ''' so it reaches a separate server operation.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://milevex.com/RegistrarVentaMina", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function RegistrarVentaMina(ByVal request As RegistrarVentaMinaRequest) As RegistrarVentaMinaResponse
        
        ''' <summary>
        ''' ConsultarVentas and ConsultaVentasUtil differ by a few letters in their Actions; an edit
        ''' meant for one must not be applied to the other.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://milevex.com/ConsultarVentas", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function ConsultarVentas(ByVal request As ConsultarVentasRequest) As ConsultarVentasResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://milevex.com/ConsultaMapa", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function ConsultaMapa(ByVal request As ConsultaMapaRequest) As ConsultaMapaResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://milevex.com/ConsultaCompras", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function ConsultaCompras(ByVal request As ConsultaComprasRequest) As ConsultaComprasResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://milevex.com/ConsultaConco", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function ConsultaConco(ByVal request As ConsultaConcoRequest) As ConsultaConcoResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://milevex.com/ConsultaVentasUtil", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function ConsultaVentasUtil(ByVal request As ConsultaVentasUtilRequest) As ConsultaVentasUtilResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://milevex.com/LoginUsuarios", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function LoginUsuarios(ByVal request As LoginUsuariosRequest) As LoginUsuariosResponse
        
        ''' <summary>
        ''' The lowercase first letter of this Action, and of the two that follow, is part of the
        ''' value the server matches, so it must stay as written even though the other operations
        ''' start with a capital.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://milevex.com/consultaProveedor", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function consultaProveedor(ByVal request As consultaProveedorRequest) As consultaProveedorResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://milevex.com/consultaOrdenEstatus", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function consultaOrdenEstatus(ByVal request As consultaOrdenEstatusRequest) As consultaOrdenEstatusResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://milevex.com/nuevaOrdenCompra", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute()>  _
        Function nuevaOrdenCompra(ByVal request As nuevaOrdenCompraRequest) As nuevaOrdenCompraResponse
        
    End Interface
    
    ''' <summary>
    ''' DebuggerStepThrough makes the debugger step over these members, so a breakpoint must be set
    ''' inside one to stop there. The class inherits ClientBase of the contract, which supplies
    ''' Channel and the open and close lifecycle, and it also implements the contract, so callers
    ''' can hold it as either type. After a communication error the ClientBase channel becomes
    ''' Faulted and later calls on that instance throw, so that instance should be aborted and
    ''' replaced rather than reused.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")>  _
    Public Class ContadosServiceSoapClient
        Inherits System.ServiceModel.ClientBase(Of SelraRix.com.milevex.ws.ContadosServiceSoap)
        Implements SelraRix.com.milevex.ws.ContadosServiceSoap
        
        ''' <summary>
        ''' With no endpoint name, ClientBase looks for the single client endpoint in configuration
        ''' whose contract equals the ConfigurationName above. It throws if there is no such
        ''' endpoint or if there is more than one.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Selects the client endpoint element by its name attribute and takes both the binding and
        ''' the address from configuration.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Keeps the binding and behaviours of the named endpoint but replaces its address with
        ''' this string, which must be a valid URI.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Works like the previous constructor but takes a prepared EndpointAddress, which can also
        ''' carry an identity and address headers.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Needs no configuration: the caller supplies both the binding and the address, so the
        ''' ConfigurationName is not used to find an endpoint.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' The message-form operations carry EditorBrowsable Advanced so that code completion can
        ''' hide them in favour of the flat overloads; they remain public and callable.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function RegistrarVenta(ByVal request As SelraRix.com.milevex.ws.RegistrarVentaRequest) As SelraRix.com.milevex.ws.RegistrarVentaResponse Implements SelraRix.com.milevex.ws.ContadosServiceSoap.RegistrarVenta
            ' Channel is the contract proxy created by ClientBase, and the first call through it
            ' opens the channel if the caller has not already done so. Transport failures,
            ' timeouts and SOAP faults surface here as exceptions, not as a False result.
            Return MyBase.Channel.RegistrarVenta(request)
        End Function
        
        ''' <summary>
        ''' Registers one sale and sends the inputs unchanged; nothing here checks that importe plus
        ''' iva equals total or that cantidad times precio equals importe. The amounts are Single,
        ''' which holds about seven significant digits. For example, 123456.78 is stored as
        ''' 123456.78125, and from 262144 upward adjacent Single values are 0.015625 or more apart,
        ''' so cents can no longer be held exactly.
        ''' </summary>
        Public Function RegistrarVenta(ByVal AuthenticationHeader As SelraRix.com.milevex.ws.AuthenticationHeader, ByVal numero As String, ByVal estacion As Integer, ByVal fecha As Date, ByVal idbomba As Integer, ByVal idproducto As Integer, ByVal producto As String, ByVal precio As Single, ByVal preciopublico As Single, ByVal cantidad As Single, ByVal importe As Single, ByVal iva As Single, ByVal total As Single, ByVal tipo As String, <System.Runtime.InteropServices.OutAttribute()> ByRef venta As String, <System.Runtime.InteropServices.OutAttribute()> ByRef respuesta As String, <System.Runtime.InteropServices.OutAttribute()> ByRef mensaje As String) As Boolean
            ' Each call builds a new request object, so no field set on an earlier call can leak
            ' into this one.
            Dim inValue As SelraRix.com.milevex.ws.RegistrarVentaRequest = New SelraRix.com.milevex.ws.RegistrarVentaRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.numero = numero
            inValue.estacion = estacion
            inValue.fecha = fecha
            inValue.idbomba = idbomba
            inValue.idproducto = idproducto
            inValue.producto = producto
            inValue.precio = precio
            inValue.preciopublico = preciopublico
            inValue.cantidad = cantidad
            inValue.importe = importe
            inValue.iva = iva
            inValue.total = total
            inValue.tipo = tipo
            ' Casting Me to the contract calls the interface member, which this class implements
            ' with the message-form overload above; that method is what puts the request on the
            ' channel. If the call throws, none of the ByRef outputs below are assigned, and the
            ' caller's variables keep their previous values.
            Dim retVal As SelraRix.com.milevex.ws.RegistrarVentaResponse = CType(Me,SelraRix.com.milevex.ws.ContadosServiceSoap).RegistrarVenta(inValue)
            ' venta, respuesta and mensaje are copied only after a reply arrives. Their text is
            ' whatever the server put in the reply, and any of them is Nothing if the reply omits
            ' that element.
            venta = retVal.venta
            respuesta = retVal.respuesta
            mensaje = retVal.mensaje
            ' The Boolean is the success flag carried in the reply, separate from transport
            ' errors, which arrive as exceptions instead. A False result still comes with
            ' respuesta and mensaje filled from the reply.
            Return retVal.RegistrarVentaResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function RegistrarVentaCampoExtra(ByVal request As SelraRix.com.milevex.ws.RegistrarVentaCampoExtraRequest) As SelraRix.com.milevex.ws.RegistrarVentaCampoExtraResponse Implements SelraRix.com.milevex.ws.ContadosServiceSoap.RegistrarVentaCampoExtra
            Return MyBase.Channel.RegistrarVentaCampoExtra(request)
        End Function
        
        ''' <summary>
        ''' Extends RegistrarVenta with rfc and tipotarjeta; the other fourteen inputs and the three
        ''' outputs are handled in the same way and the same order.
        ''' </summary>
        Public Function RegistrarVentaCampoExtra(ByVal AuthenticationHeader As SelraRix.com.milevex.ws.AuthenticationHeader, ByVal numero As String, ByVal estacion As Integer, ByVal fecha As Date, ByVal idbomba As Integer, ByVal idproducto As Integer, ByVal producto As String, ByVal precio As Single, ByVal preciopublico As Single, ByVal cantidad As Single, ByVal importe As Single, ByVal iva As Single, ByVal total As Single, ByVal tipo As String, ByVal rfc As String, ByVal tipotarjeta As String, <System.Runtime.InteropServices.OutAttribute()> ByRef venta As String, <System.Runtime.InteropServices.OutAttribute()> ByRef respuesta As String, <System.Runtime.InteropServices.OutAttribute()> ByRef mensaje As String) As Boolean
            Dim inValue As SelraRix.com.milevex.ws.RegistrarVentaCampoExtraRequest = New SelraRix.com.milevex.ws.RegistrarVentaCampoExtraRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.numero = numero
            inValue.estacion = estacion
            inValue.fecha = fecha
            inValue.idbomba = idbomba
            inValue.idproducto = idproducto
            inValue.producto = producto
            inValue.precio = precio
            inValue.preciopublico = preciopublico
            inValue.cantidad = cantidad
            inValue.importe = importe
            inValue.iva = iva
            inValue.total = total
            inValue.tipo = tipo
            inValue.rfc = rfc
            inValue.tipotarjeta = tipotarjeta
            ' The flat overload and the message form share the name RegistrarVentaCampoExtra;
            ' calling through the interface reaches the message form directly instead of relying
            ' on overload resolution between the two.
            Dim retVal As SelraRix.com.milevex.ws.RegistrarVentaCampoExtraResponse = CType(Me,SelraRix.com.milevex.ws.ContadosServiceSoap).RegistrarVentaCampoExtra(inValue)
            venta = retVal.venta
            respuesta = retVal.respuesta
            mensaje = retVal.mensaje
            Return retVal.RegistrarVentaCampoExtraResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function RegistrarVentaCampoExtrayPromocion(ByVal request As SelraRix.com.milevex.ws.RegistrarVentaCampoExtrayPromocionRequest) As SelraRix.com.milevex.ws.RegistrarVentaCampoExtrayPromocionResponse Implements SelraRix.com.milevex.ws.ContadosServiceSoap.RegistrarVentaCampoExtrayPromocion
            Return MyBase.Channel.RegistrarVentaCampoExtrayPromocion(request)
        End Function
        
        ''' <summary>
        ''' Adds promocion and ventauccv to the RegistrarVentaCampoExtra inputs. Both are strings,
        ''' so the caller must format any numeric promotion or sale reference as text before the
        ''' call.
        ''' </summary>
        Public Function RegistrarVentaCampoExtrayPromocion(ByVal AuthenticationHeader As SelraRix.com.milevex.ws.AuthenticationHeader, ByVal numero As String, ByVal estacion As Integer, ByVal fecha As Date, ByVal idbomba As Integer, ByVal idproducto As Integer, ByVal producto As String, ByVal precio As Single, ByVal preciopublico As Single, ByVal cantidad As Single, ByVal importe As Single, ByVal iva As Single, ByVal total As Single, ByVal tipo As String, ByVal rfc As String, ByVal tipotarjeta As String, ByVal promocion As String, ByVal ventauccv As String, <System.Runtime.InteropServices.OutAttribute()> ByRef venta As String, <System.Runtime.InteropServices.OutAttribute()> ByRef respuesta As String, <System.Runtime.InteropServices.OutAttribute()> ByRef mensaje As String) As Boolean
            Dim inValue As SelraRix.com.milevex.ws.RegistrarVentaCampoExtrayPromocionRequest = New SelraRix.com.milevex.ws.RegistrarVentaCampoExtrayPromocionRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.numero = numero
            inValue.estacion = estacion
            inValue.fecha = fecha
            inValue.idbomba = idbomba
            inValue.idproducto = idproducto
            inValue.producto = producto
            inValue.precio = precio
            inValue.preciopublico = preciopublico
            inValue.cantidad = cantidad
            inValue.importe = importe
            inValue.iva = iva
            inValue.total = total
            inValue.tipo = tipo
            inValue.rfc = rfc
            inValue.tipotarjeta = tipotarjeta
            ' The order of these assignments does not affect the message, because XmlSerializer
            ' writes elements in the order the request type declares its members.
            inValue.promocion = promocion
            inValue.ventauccv = ventauccv
            Dim retVal As SelraRix.com.milevex.ws.RegistrarVentaCampoExtrayPromocionResponse = CType(Me,SelraRix.com.milevex.ws.ContadosServiceSoap).RegistrarVentaCampoExtrayPromocion(inValue)
            venta = retVal.venta
            respuesta = retVal.respuesta
            mensaje = retVal.mensaje
            Return retVal.RegistrarVentaCampoExtrayPromocionResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function RegistrarEstatusUCCVPs2Activo(ByVal request As SelraRix.com.milevex.ws.RegistrarEstatusUCCVPs2ActivoRequest) As SelraRix.com.milevex.ws.RegistrarEstatusUCCVPs2ActivoResponse Implements SelraRix.com.milevex.ws.ContadosServiceSoap.RegistrarEstatusUCCVPs2Activo
            Return MyBase.Channel.RegistrarEstatusUCCVPs2Activo(request)
        End Function
        
        ''' <summary>
        ''' Sends one tank reading for a station: tank number, product key, time, volume and
        ''' temperature. Unlike the sale overloads, the outputs come in the order mensaje then
        ''' respuesta, so callers passing arguments by position must supply their variables in that
        ''' order.
        ''' </summary>
        Public Function RegistrarEstatusUCCVPs2Activo(ByVal AuthenticationHeader As SelraRix.com.milevex.ws.AuthenticationHeader, ByVal notanque As String, ByVal claveProducto As String, ByVal estacion As Integer, ByVal fecha As Date, ByVal volumen As Single, ByVal temperatura As Single, <System.Runtime.InteropServices.OutAttribute()> ByRef mensaje As String, <System.Runtime.InteropServices.OutAttribute()> ByRef respuesta As String) As Boolean
            Dim inValue As SelraRix.com.milevex.ws.RegistrarEstatusUCCVPs2ActivoRequest = New SelraRix.com.milevex.ws.RegistrarEstatusUCCVPs2ActivoRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.notanque = notanque
            inValue.claveProducto = claveProducto
            inValue.estacion = estacion
            inValue.fecha = fecha
            inValue.volumen = volumen
            inValue.temperatura = temperatura
            Dim retVal As SelraRix.com.milevex.ws.RegistrarEstatusUCCVPs2ActivoResponse = CType(Me,SelraRix.com.milevex.ws.ContadosServiceSoap).RegistrarEstatusUCCVPs2Activo(inValue)
            mensaje = retVal.mensaje
            respuesta = retVal.respuesta
            Return retVal.RegistrarEstatusUCCVPs2ActivoResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function RegistrarVentaProducto(ByVal request As SelraRix.com.milevex.ws.RegistrarVentaProductoRequest) As SelraRix.com.milevex.ws.RegistrarVentaProductoResponse Implements SelraRix.com.milevex.ws.ContadosServiceSoap.RegistrarVentaProducto
            Return MyBase.Channel.RegistrarVentaProducto(request)
        End Function
        
        ''' <summary>
        ''' Sends a single volume for a product at a station and time; its outputs are also in
        ''' mensaje, respuesta order, as in RegistrarEstatusUCCVPs2Activo.
        ''' </summary>
        Public Function RegistrarVentaProducto(ByVal AuthenticationHeader As SelraRix.com.milevex.ws.AuthenticationHeader, ByVal claveProducto As String, ByVal estacion As Integer, ByVal fecha As Date, ByVal volumen As Single, <System.Runtime.InteropServices.OutAttribute()> ByRef mensaje As String, <System.Runtime.InteropServices.OutAttribute()> ByRef respuesta As String) As Boolean
            Dim inValue As SelraRix.com.milevex.ws.RegistrarVentaProductoRequest = New SelraRix.com.milevex.ws.RegistrarVentaProductoRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.claveProducto = claveProducto
            inValue.estacion = estacion
            inValue.fecha = fecha
            inValue.volumen = volumen
            Dim retVal As SelraRix.com.milevex.ws.RegistrarVentaProductoResponse = CType(Me,SelraRix.com.milevex.ws.ContadosServiceSoap).RegistrarVentaProducto(inValue)
            mensaje = retVal.mensaje
            respuesta = retVal.respuesta
            Return retVal.RegistrarVentaProductoResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function RegistrarEstatus(ByVal request As SelraRix.com.milevex.ws.RegistrarEstatusRequest) As SelraRix.com.milevex.ws.RegistrarEstatusResponse Implements SelraRix.com.milevex.ws.ContadosServiceSoap.RegistrarEstatus
            Return MyBase.Channel.RegistrarEstatus(request)
        End Function
        
        ''' <summary>
        ''' Takes only the station number besides the header, and returns its outputs in respuesta,
        ''' mensaje order like the sale overloads.
        ''' </summary>
        Public Function RegistrarEstatus(ByVal AuthenticationHeader As SelraRix.com.milevex.ws.AuthenticationHeader, ByVal estacion As Integer, <System.Runtime.InteropServices.OutAttribute()> ByRef respuesta As String, <System.Runtime.InteropServices.OutAttribute()> ByRef mensaje As String) As Boolean
            Dim inValue As SelraRix.com.milevex.ws.RegistrarEstatusRequest = New SelraRix.com.milevex.ws.RegistrarEstatusRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.estacion = estacion
            Dim retVal As SelraRix.com.milevex.ws.RegistrarEstatusResponse = CType(Me,SelraRix.com.milevex.ws.ContadosServiceSoap).RegistrarEstatus(inValue)
            respuesta = retVal.respuesta
            mensaje = retVal.mensaje
            Return retVal.RegistrarEstatusResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function RegistrarTanqueAutoabasto(ByVal request As SelraRix.com.milevex.ws.RegistrarTanqueAutoabastoRequest) As SelraRix.com.milevex.ws.RegistrarTanqueAutoabastoResponse Implements SelraRix.com.milevex.ws.ContadosServiceSoap.RegistrarTanqueAutoabasto
            Return MyBase.Channel.RegistrarTanqueAutoabasto(request)
        End Function
        
        ''' <summary>
        ''' Reports a tank reading for a client. lecturalitros is Decimal while capacidad and
        ''' lecturaocio are Integer, so a value such as 1523.75 litres is sent exactly, but the
        ''' other two must be whole numbers.
        ''' </summary>
        Public Function RegistrarTanqueAutoabasto(ByVal AuthenticationHeader As SelraRix.com.milevex.ws.AuthenticationHeader, ByVal idcliente As Integer, ByVal idtanque As Integer, ByVal capacidad As Integer, ByVal lecturaocio As Integer, ByVal lecturalitros As Decimal, <System.Runtime.InteropServices.OutAttribute()> ByRef respuesta As String, <System.Runtime.InteropServices.OutAttribute()> ByRef mensaje As String) As Boolean
            Dim inValue As SelraRix.com.milevex.ws.RegistrarTanqueAutoabastoRequest = New SelraRix.com.milevex.ws.RegistrarTanqueAutoabastoRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.idcliente = idcliente
            inValue.idtanque = idtanque
            inValue.capacidad = capacidad
            inValue.lecturaocio = lecturaocio
            inValue.lecturalitros = lecturalitros
            Dim retVal As SelraRix.com.milevex.ws.RegistrarTanqueAutoabastoResponse = CType(Me,SelraRix.com.milevex.ws.ContadosServiceSoap).RegistrarTanqueAutoabasto(inValue)
            respuesta = retVal.respuesta
            mensaje = retVal.mensaje
            Return retVal.RegistrarTanqueAutoabastoResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function RegistrarVentaMina(ByVal request As SelraRix.com.milevex.ws.RegistrarVentaMinaRequest) As SelraRix.com.milevex.ws.RegistrarVentaMinaResponse Implements SelraRix.com.milevex.ws.ContadosServiceSoap.RegistrarVentaMina
            Return MyBase.Channel.RegistrarVentaMina(request)
        End Function
        
        ''' <summary>
        ''' Takes the same fields as RegistrarVenta but with different numeric types: numero is
        ''' Integer instead of String, idbomba is Byte (0 to 255) and idproducto is Short (-32768 to
        ''' 32767). With the default overflow checks, a caller converting an Integer pump id of 300
        ''' with CByte gets an OverflowException before this method runs.
        ''' </summary>
        Public Function RegistrarVentaMina(ByVal AuthenticationHeader As SelraRix.com.milevex.ws.AuthenticationHeader, ByVal numero As Integer, ByVal estacion As Integer, ByVal fecha As Date, ByVal idbomba As Byte, ByVal idproducto As Short, ByVal producto As String, ByVal precio As Single, ByVal preciopublico As Single, ByVal cantidad As Single, ByVal importe As Single, ByVal iva As Single, ByVal total As Single, ByVal tipo As String, <System.Runtime.InteropServices.OutAttribute()> ByRef venta As String, <System.Runtime.InteropServices.OutAttribute()> ByRef respuesta As String, <System.Runtime.InteropServices.OutAttribute()> ByRef mensaje As String) As Boolean
            Dim inValue As SelraRix.com.milevex.ws.RegistrarVentaMinaRequest = New SelraRix.com.milevex.ws.RegistrarVentaMinaRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.numero = numero
            inValue.estacion = estacion
            inValue.fecha = fecha
            inValue.idbomba = idbomba
            inValue.idproducto = idproducto
            inValue.producto = producto
            inValue.precio = precio
            inValue.preciopublico = preciopublico
            inValue.cantidad = cantidad
            inValue.importe = importe
            inValue.iva = iva
            inValue.total = total
            inValue.tipo = tipo
            Dim retVal As SelraRix.com.milevex.ws.RegistrarVentaMinaResponse = CType(Me,SelraRix.com.milevex.ws.ContadosServiceSoap).RegistrarVentaMina(inValue)
            venta = retVal.venta
            respuesta = retVal.respuesta
            mensaje = retVal.mensaje
            Return retVal.RegistrarVentaMinaResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ConsultarVentas(ByVal request As SelraRix.com.milevex.ws.ConsultarVentasRequest) As SelraRix.com.milevex.ws.ConsultarVentasResponse Implements SelraRix.com.milevex.ws.ContadosServiceSoap.ConsultarVentas
            Return MyBase.Channel.ConsultarVentas(request)
        End Function
        
        ''' <summary>
        ''' Queries sales between two dates for the given empresa string, and the result comes back
        ''' as text in respuesta for the caller to interpret. Both dates are sent as given; nothing
        ''' here checks that fechainicial is not after fechafinal.
        ''' </summary>
        Public Function ConsultarVentas(ByVal AuthenticationHeader As SelraRix.com.milevex.ws.AuthenticationHeader, ByVal fechainicial As Date, ByVal fechafinal As Date, ByVal empresa As String, <System.Runtime.InteropServices.OutAttribute()> ByRef respuesta As String, <System.Runtime.InteropServices.OutAttribute()> ByRef mensaje As String) As Boolean
            Dim inValue As SelraRix.com.milevex.ws.ConsultarVentasRequest = New SelraRix.com.milevex.ws.ConsultarVentasRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.fechainicial = fechainicial
            inValue.fechafinal = fechafinal
            inValue.empresa = empresa
            Dim retVal As SelraRix.com.milevex.ws.ConsultarVentasResponse = CType(Me,SelraRix.com.milevex.ws.ContadosServiceSoap).ConsultarVentas(inValue)
            respuesta = retVal.respuesta
            mensaje = retVal.mensaje
            Return retVal.ConsultarVentasResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ConsultaMapa(ByVal request As SelraRix.com.milevex.ws.ConsultaMapaRequest) As SelraRix.com.milevex.ws.ConsultaMapaResponse Implements SelraRix.com.milevex.ws.ContadosServiceSoap.ConsultaMapa
            Return MyBase.Channel.ConsultaMapa(request)
        End Function
        
        ''' <summary>
        ''' ConsultaMapa and ConsultaCompras have identical parameter lists (header, fecha,
        ''' usuarioconsulta) and differ only in request type and Action. Swapping one call for the
        ''' other compiles without error but queries the other operation.
        ''' </summary>
        Public Function ConsultaMapa(ByVal AuthenticationHeader As SelraRix.com.milevex.ws.AuthenticationHeader, ByVal fecha As Date, ByVal usuarioconsulta As String, <System.Runtime.InteropServices.OutAttribute()> ByRef respuesta As String, <System.Runtime.InteropServices.OutAttribute()> ByRef mensaje As String) As Boolean
            Dim inValue As SelraRix.com.milevex.ws.ConsultaMapaRequest = New SelraRix.com.milevex.ws.ConsultaMapaRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.fecha = fecha
            inValue.usuarioconsulta = usuarioconsulta
            Dim retVal As SelraRix.com.milevex.ws.ConsultaMapaResponse = CType(Me,SelraRix.com.milevex.ws.ContadosServiceSoap).ConsultaMapa(inValue)
            respuesta = retVal.respuesta
            mensaje = retVal.mensaje
            Return retVal.ConsultaMapaResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ConsultaCompras(ByVal request As SelraRix.com.milevex.ws.ConsultaComprasRequest) As SelraRix.com.milevex.ws.ConsultaComprasResponse Implements SelraRix.com.milevex.ws.ContadosServiceSoap.ConsultaCompras
            Return MyBase.Channel.ConsultaCompras(request)
        End Function
        
        ''' <summary>
        ''' Takes the same inputs and returns the same outputs as ConsultaMapa; only the request
        ''' type decides which Action the channel sends.
        ''' </summary>
        Public Function ConsultaCompras(ByVal AuthenticationHeader As SelraRix.com.milevex.ws.AuthenticationHeader, ByVal fecha As Date, ByVal usuarioconsulta As String, <System.Runtime.InteropServices.OutAttribute()> ByRef respuesta As String, <System.Runtime.InteropServices.OutAttribute()> ByRef mensaje As String) As Boolean
            Dim inValue As SelraRix.com.milevex.ws.ConsultaComprasRequest = New SelraRix.com.milevex.ws.ConsultaComprasRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.fecha = fecha
            inValue.usuarioconsulta = usuarioconsulta
            Dim retVal As SelraRix.com.milevex.ws.ConsultaComprasResponse = CType(Me,SelraRix.com.milevex.ws.ContadosServiceSoap).ConsultaCompras(inValue)
            respuesta = retVal.respuesta
            mensaje = retVal.mensaje
            Return retVal.ConsultaComprasResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ConsultaConco(ByVal request As SelraRix.com.milevex.ws.ConsultaConcoRequest) As SelraRix.com.milevex.ws.ConsultaConcoResponse Implements SelraRix.com.milevex.ws.ContadosServiceSoap.ConsultaConco
            Return MyBase.Channel.ConsultaConco(request)
        End Function
        
        ''' <summary>
        ''' Takes no date, only the querying user, unlike the neighbouring Consulta operations.
        ''' </summary>
        Public Function ConsultaConco(ByVal AuthenticationHeader As SelraRix.com.milevex.ws.AuthenticationHeader, ByVal usuarioconsulta As String, <System.Runtime.InteropServices.OutAttribute()> ByRef respuesta As String, <System.Runtime.InteropServices.OutAttribute()> ByRef mensaje As String) As Boolean
            Dim inValue As SelraRix.com.milevex.ws.ConsultaConcoRequest = New SelraRix.com.milevex.ws.ConsultaConcoRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.usuarioconsulta = usuarioconsulta
            Dim retVal As SelraRix.com.milevex.ws.ConsultaConcoResponse = CType(Me,SelraRix.com.milevex.ws.ContadosServiceSoap).ConsultaConco(inValue)
            respuesta = retVal.respuesta
            mensaje = retVal.mensaje
            Return retVal.ConsultaConcoResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ConsultaVentasUtil(ByVal request As SelraRix.com.milevex.ws.ConsultaVentasUtilRequest) As SelraRix.com.milevex.ws.ConsultaVentasUtilResponse Implements SelraRix.com.milevex.ws.ContadosServiceSoap.ConsultaVentasUtil
            Return MyBase.Channel.ConsultaVentasUtil(request)
        End Function
        
        ''' <summary>
        ''' Returns two result strings instead of a single respuesta. respuestaGasolineros and
        ''' respuestaindustriales are copied from the reply separately, and either one can be
        ''' Nothing regardless of the other.
        ''' </summary>
        Public Function ConsultaVentasUtil(ByVal AuthenticationHeader As SelraRix.com.milevex.ws.AuthenticationHeader, ByVal fecha As Date, ByVal usuarioconsulta As String, <System.Runtime.InteropServices.OutAttribute()> ByRef respuestaGasolineros As String, <System.Runtime.InteropServices.OutAttribute()> ByRef respuestaindustriales As String, <System.Runtime.InteropServices.OutAttribute()> ByRef mensaje As String) As Boolean
            Dim inValue As SelraRix.com.milevex.ws.ConsultaVentasUtilRequest = New SelraRix.com.milevex.ws.ConsultaVentasUtilRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.fecha = fecha
            inValue.usuarioconsulta = usuarioconsulta
            Dim retVal As SelraRix.com.milevex.ws.ConsultaVentasUtilResponse = CType(Me,SelraRix.com.milevex.ws.ContadosServiceSoap).ConsultaVentasUtil(inValue)
            respuestaGasolineros = retVal.respuestaGasolineros
            respuestaindustriales = retVal.respuestaindustriales
            mensaje = retVal.mensaje
            Return retVal.ConsultaVentasUtilResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function LoginUsuarios(ByVal request As SelraRix.com.milevex.ws.LoginUsuariosRequest) As SelraRix.com.milevex.ws.LoginUsuariosResponse Implements SelraRix.com.milevex.ws.ContadosServiceSoap.LoginUsuarios
            Return MyBase.Channel.LoginUsuarios(request)
        End Function
        
        ''' <summary>
        ''' Puts usuario and password in the request body next to the header. The Boolean return is
        ''' the server's answer to this login, and respuesta and mensaje carry its text.
        ''' </summary>
        Public Function LoginUsuarios(ByVal AuthenticationHeader As SelraRix.com.milevex.ws.AuthenticationHeader, ByVal usuario As String, ByVal password As String, <System.Runtime.InteropServices.OutAttribute()> ByRef respuesta As String, <System.Runtime.InteropServices.OutAttribute()> ByRef mensaje As String) As Boolean
            Dim inValue As SelraRix.com.milevex.ws.LoginUsuariosRequest = New SelraRix.com.milevex.ws.LoginUsuariosRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.usuario = usuario
            inValue.password = password
            Dim retVal As SelraRix.com.milevex.ws.LoginUsuariosResponse = CType(Me,SelraRix.com.milevex.ws.ContadosServiceSoap).LoginUsuarios(inValue)
            respuesta = retVal.respuesta
            mensaje = retVal.mensaje
            Return retVal.LoginUsuariosResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function consultaProveedor(ByVal request As SelraRix.com.milevex.ws.consultaProveedorRequest) As SelraRix.com.milevex.ws.consultaProveedorResponse Implements SelraRix.com.milevex.ws.ContadosServiceSoap.consultaProveedor
            Return MyBase.Channel.consultaProveedor(request)
        End Function
        
        ''' <summary>
        ''' Looks up a supplier by its rfc string, which is sent unchanged; any trimming or case
        ''' normalisation has to happen before the call.
        ''' </summary>
        Public Function consultaProveedor(ByVal AuthenticationHeader As SelraRix.com.milevex.ws.AuthenticationHeader, ByVal rfc As String, <System.Runtime.InteropServices.OutAttribute()> ByRef respuesta As String, <System.Runtime.InteropServices.OutAttribute()> ByRef mensaje As String) As Boolean
            Dim inValue As SelraRix.com.milevex.ws.consultaProveedorRequest = New SelraRix.com.milevex.ws.consultaProveedorRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.rfc = rfc
            Dim retVal As SelraRix.com.milevex.ws.consultaProveedorResponse = CType(Me,SelraRix.com.milevex.ws.ContadosServiceSoap).consultaProveedor(inValue)
            respuesta = retVal.respuesta
            mensaje = retVal.mensaje
            Return retVal.consultaProveedorResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function consultaOrdenEstatus(ByVal request As SelraRix.com.milevex.ws.consultaOrdenEstatusRequest) As SelraRix.com.milevex.ws.consultaOrdenEstatusResponse Implements SelraRix.com.milevex.ws.ContadosServiceSoap.consultaOrdenEstatus
            Return MyBase.Channel.consultaOrdenEstatus(request)
        End Function
        
        ''' <summary>
        ''' Takes the order number as a String and returns the status text in respuesta.
        ''' </summary>
        Public Function consultaOrdenEstatus(ByVal AuthenticationHeader As SelraRix.com.milevex.ws.AuthenticationHeader, ByVal noOrden As String, <System.Runtime.InteropServices.OutAttribute()> ByRef respuesta As String, <System.Runtime.InteropServices.OutAttribute()> ByRef mensaje As String) As Boolean
            Dim inValue As SelraRix.com.milevex.ws.consultaOrdenEstatusRequest = New SelraRix.com.milevex.ws.consultaOrdenEstatusRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.noOrden = noOrden
            Dim retVal As SelraRix.com.milevex.ws.consultaOrdenEstatusResponse = CType(Me,SelraRix.com.milevex.ws.ContadosServiceSoap).consultaOrdenEstatus(inValue)
            respuesta = retVal.respuesta
            mensaje = retVal.mensaje
            Return retVal.consultaOrdenEstatusResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function nuevaOrdenCompra(ByVal request As SelraRix.com.milevex.ws.nuevaOrdenCompraRequest) As SelraRix.com.milevex.ws.nuevaOrdenCompraResponse Implements SelraRix.com.milevex.ws.ContadosServiceSoap.nuevaOrdenCompra
            Return MyBase.Channel.nuevaOrdenCompra(request)
        End Function
        
        ''' <summary>
        ''' Creates a purchase order for a branch and a supplier. The amounts are Decimal, so cents
        ''' are kept exactly. With subtotal 1000.00, descuento 50.00, ieps 0 and impuesto 152.00,
        ''' total is whatever the caller passes (for example 1102.00), because nothing here derives
        ''' total from the other amounts. tipoMoneda is sent as the given Integer.
        ''' </summary>
        Public Function nuevaOrdenCompra(ByVal AuthenticationHeader As SelraRix.com.milevex.ws.AuthenticationHeader, ByVal sucursal As Integer, ByVal rfcproveedor As String, ByVal usuarioRegistro As String, ByVal tipoMoneda As Integer, ByVal subtotal As Decimal, ByVal descuento As Decimal, ByVal ieps As Decimal, ByVal impuesto As Decimal, ByVal total As Decimal, ByVal comentario As String, <System.Runtime.InteropServices.OutAttribute()> ByRef idordencompra As String, <System.Runtime.InteropServices.OutAttribute()> ByRef respuesta As String, <System.Runtime.InteropServices.OutAttribute()> ByRef mensaje As String) As Boolean
            Dim inValue As SelraRix.com.milevex.ws.nuevaOrdenCompraRequest = New SelraRix.com.milevex.ws.nuevaOrdenCompraRequest()
            inValue.AuthenticationHeader = AuthenticationHeader
            inValue.sucursal = sucursal
            inValue.rfcproveedor = rfcproveedor
            inValue.usuarioRegistro = usuarioRegistro
            inValue.tipoMoneda = tipoMoneda
            inValue.subtotal = subtotal
            inValue.descuento = descuento
            inValue.ieps = ieps
            inValue.impuesto = impuesto
            inValue.total = total
            inValue.comentario = comentario
            Dim retVal As SelraRix.com.milevex.ws.nuevaOrdenCompraResponse = CType(Me,SelraRix.com.milevex.ws.ContadosServiceSoap).nuevaOrdenCompra(inValue)
            ' idordencompra is the output specific to this operation. It is copied from the reply
            ' even when nuevaOrdenCompraResult is False, so callers should check the Boolean
            ' before relying on it.
            idordencompra = retVal.idordencompra
            respuesta = retVal.respuesta
            mensaje = retVal.mensaje
            Return retVal.nuevaOrdenCompraResult
        End Function
    End Class
End Namespace
