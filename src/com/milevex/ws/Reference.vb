' Describes the message shapes for calling a SOAP service that lives in one XML namespace. Each
' operation has a request message contract, and each request except ConsultarVentasRequest has a
' matching response contract here. Every request carries an AuthenticationHeader in its SOAP
' header and its operation data as ordered body members inside a wrapper element. A caller fills a
' request, usually through its full constructor, and the ServiceModel stack serializes it. The
' reply is read back into the paired response class: a Boolean result first, then string fields.
' The only behaviour beyond copying fields is the property-change notification that
' AuthenticationHeader raises from its setters.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace SelraRix.com.milevex.ws
    
    ''' <summary>
    ''' XmlType puts the header's XML type in the service namespace, which is where the service
    ''' looks for the UserName and Password elements. Serializable also allows runtime serialization
    ''' of header instances. DebuggerStepThrough makes the debugger step over these members instead
    ''' of into them.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://milevex.com/"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9157"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.SerializableAttribute()>  _
    Public Class AuthenticationHeader
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing store for UserName. Assigning it directly instead of through the property skips
        ''' the PropertyChanged notification that the setter raises.
        ''' </summary>
        Private userNameField As String
        
        ''' <summary>
        ''' Backing store for Password. Like userNameField, a direct write raises no notification.
        ''' Nothing in this class clears or changes it after it is set, so one header instance can
        ''' be reused across requests.
        ''' </summary>
        Private passwordField As String
        
        ''' <summary>
        ''' Holds XML attributes on the header element that match no declared member. It stays
        ''' Nothing until it is assigned or filled while reading XML.
        ''' </summary>
        Private anyAttrField() As System.Xml.XmlAttribute
        
        ''' <summary>
        ''' Order 0 places UserName before Password inside the header. XmlSerializer requires that
        ''' once one element member of a type sets Order, all of them do, which is why Password
        ''' carries Order 1.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property UserName() As String
            Get
                ' Returns Nothing until a value has been assigned. No default user name is
                ' provided anywhere in this class.
                Return Me.userNameField
            End Get
            Set
                ' The value is stored before the event is raised, so a handler that reads UserName
                ' during the notification already sees the new value.
                Me.userNameField = value
                ' No comparison with the previous value is made. Assigning the same string again
                ' still raises PropertyChanged, and listeners must tolerate repeated
                ' notifications.
                Me.RaisePropertyChanged("UserName")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Password() As String
            Get
                ' Returns whatever was last assigned. Nothing comes back if no value has been set.
                Return Me.passwordField
            End Get
            Set
                ' Same store-then-notify order as UserName, so handlers observe the updated
                ' password when the event fires.
                Me.passwordField = value
                ' The literal passed must match the property name exactly. Listeners that filter
                ' on the name, such as data binding, ignore notifications whose name matches no
                ' property.
                Me.RaisePropertyChanged("Password")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlAnyAttribute sends unmatched attributes into this array when XML is read. Each entry
        ''' is written back as an attribute of the header element when XML is produced, so
        ''' round-tripping keeps extra attributes.
        ''' </summary>
        <System.Xml.Serialization.XmlAnyAttributeAttribute()>  _
        Public Property AnyAttr() As System.Xml.XmlAttribute()
            Get
                ' Returns the same array reference that is stored. Changing its elements alters
                ' what is serialized without raising PropertyChanged.
                Return Me.anyAttrField
            End Get
            Set
                ' Assigning Nothing or an empty array is accepted. Either one means no extra
                ' attributes are written.
                Me.anyAttrField = value
                ' Notification is raised even when the array reference is unchanged, matching the
                ' behaviour of the other two setters.
                Me.RaisePropertyChanged("AnyAttr")
            End Set
        End Property
        
        ''' <summary>
        ''' Satisfies INotifyPropertyChanged. Within this class the event is raised only through
        ''' RaisePropertyChanged, which each of the three setters calls.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected so that a derived class can signal changes to its own properties through the
        ''' same event. The name is forwarded as given, without checking that such a property
        ''' exists.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' RaiseEvent does nothing when no handler is attached, so the setters work the same on
            ' headers nobody observes. Attached handlers run synchronously before the setter
            ' returns.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' IsWrapped True wraps all body members in a single element named by WrapperName in the
    ''' service namespace. Renaming the wrapper changes the operation element the service receives,
    ''' so it must stay aligned with the service.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RegistrarVenta", WrapperNamespace:="http://milevex.com/", IsWrapped:=true)>  _
    Public Class RegistrarVentaRequest
        
        ''' <summary>
        ''' MessageHeader sends this object as a SOAP header element, not inside the wrapper. Every
        ''' request class in this file declares its header in exactly this way.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://milevex.com/")>  _
        Public AuthenticationHeader As AuthenticationHeader
        
        ''' <summary>
        ''' numero is a String here but an Integer in RegistrarVentaMinaRequest. Values moved
        ''' between the two contracts therefore need an explicit conversion.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=0)>  _
        Public numero As String
        
        ''' <summary>
        ''' estacion is sent as an integer element. A value of 0, the default, goes out unchanged if
        ''' the field is never set.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=1)>  _
        Public estacion As Integer
        
        ''' <summary>
        ''' An unset Date goes out as its type default, midnight of 1 January of year 1, because
        ''' nothing here substitutes the current time.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=2)>  _
        Public fecha As Date
        
        ''' <summary>
        ''' idbomba is an Integer here, while RegistrarVentaMinaRequest narrows the same name to
        ''' Byte.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=3)>  _
        Public idbomba As Integer
        
        ''' <summary>
        ''' idproducto is an Integer here but a Short in RegistrarVentaMinaRequest, so product
        ''' identifiers above 32767 only fit this contract.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=4)>  _
        Public idproducto As Integer
        
        ''' <summary>
        ''' producto is a String sent as given. Nothing here checks that it agrees with idproducto.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=5)>  _
        Public producto As String
        
        ''' <summary>
        ''' Single holds about seven significant digits. For example, 12345.67 is stored as the
        ''' nearest representable value, 12345.669921875, and that value is what gets serialized.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=6)>  _
        Public precio As Single
        
        ''' <summary>
        ''' preciopublico is a separate Single from precio. Nothing here relates the two values.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=7)>  _
        Public preciopublico As Single
        
        ''' <summary>
        ''' cantidad is a Single, so fractional quantities are allowed, with the same seven-digit
        ''' precision limit as the price fields.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=8)>  _
        Public cantidad As Single
        
        ''' <summary>
        ''' No relation among precio, cantidad, importe, iva and total is computed or checked here.
        ''' Each value is sent exactly as assigned, so the caller must supply consistent figures.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=9)>  _
        Public importe As Single
        
        ''' <summary>
        ''' iva is independent of importe in this contract. Changing one does not update the other.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=10)>  _
        Public iva As Single
        
        ''' <summary>
        ''' total is the last numeric member. A default-constructed request sends 0 for it and for
        ''' every other Single field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=11)>  _
        Public total As Single
        
        ''' <summary>
        ''' tipo closes this contract at Order 12. The two extended sale requests keep Orders 0 to
        ''' 12 identical and append their extra members after it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=12)>  _
        Public tipo As String
        
        ''' <summary>
        ''' Leaves every field at its type default: Nothing for strings and the header, 0 for
        ''' numbers, and the minimum Date. This gives serialization an instance to fill.
        ''' </summary>
        Public Sub New()
            ' Calls the Object constructor. No field is initialised explicitly.
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Parameters follow the header and then the body Order. Because numero, producto and tipo
        ''' are all Strings, passing them in the wrong positions still compiles; named arguments
        ''' avoid silent swaps.
        ''' </summary>
        Public Sub New(ByVal AuthenticationHeader As AuthenticationHeader, ByVal numero As String, ByVal estacion As Integer, ByVal fecha As Date, ByVal idbomba As Integer, ByVal idproducto As Integer, ByVal producto As String, ByVal precio As Single, ByVal preciopublico As Single, ByVal cantidad As Single, ByVal importe As Single, ByVal iva As Single, ByVal total As Single, ByVal tipo As String)
            ' Base construction runs before any field is copied.
            MyBase.New
            ' The header reference is stored as passed. A Nothing header is accepted without
            ' complaint.
            Me.AuthenticationHeader = AuthenticationHeader
            ' Each following line copies one argument into its field. No validation or
            ' normalisation takes place, so empty strings and zero amounts go out unchanged.
            Me.numero = numero
            Me.estacion = estacion
            Me.fecha = fecha
            Me.idbomba = idbomba
            Me.idproducto = idproducto
            Me.producto = producto
            Me.precio = precio
            Me.preciopublico = preciopublico
            Me.cantidad = cantidad
            Me.importe = importe
            Me.iva = iva
            Me.total = total
            Me.tipo = tipo
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply for RegistrarVenta. Its wrapper element name, the operation name plus "Response", is
    ''' what the returned body is expected to contain.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RegistrarVentaResponse", WrapperNamespace:="http://milevex.com/", IsWrapped:=true)>  _
    Public Class RegistrarVentaResponse
        
        ''' <summary>
        ''' The Boolean result comes first at Order 0. A default-constructed response holds False
        ''' until a reply fills it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=0)>  _
        Public RegistrarVentaResult As Boolean
        
        ''' <summary>
        ''' venta is returned as a string alongside the result flag. Nothing here parses or
        ''' validates it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=1)>  _
        Public venta As String
        
        ''' <summary>
        ''' respuesta precedes mensaje in this reply. Two of the other responses in this file list
        ''' them in the opposite order.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=2)>  _
        Public respuesta As String
        
        ''' <summary>
        ''' mensaje is Nothing on a default-constructed instance. Readers should expect Nothing
        ''' before a reply is applied.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=3)>  _
        Public mensaje As String
        
        ''' <summary>
        ''' Parameterless construction lets serialization create the object before setting its four
        ''' fields.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Arguments follow the body order: result, venta, respuesta, mensaje. The three strings
        ''' share a type, so swapped arguments compile silently.
        ''' </summary>
        Public Sub New(ByVal RegistrarVentaResult As Boolean, ByVal venta As String, ByVal respuesta As String, ByVal mensaje As String)
            MyBase.New
            Me.RegistrarVentaResult = RegistrarVentaResult
            Me.venta = venta
            Me.respuesta = respuesta
            Me.mensaje = mensaje
        End Sub
    End Class
    
    ''' <summary>
    ''' Extends the RegistrarVenta body with the same thirteen members at the same Orders, then adds
    ''' rfc and tipotarjeta. Code can therefore fill it from the same sale data plus two extra
    ''' strings.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RegistrarVentaCampoExtra", WrapperNamespace:="http://milevex.com/", IsWrapped:=true)>  _
    Public Class RegistrarVentaCampoExtraRequest
        
        ''' <summary>
        ''' Header declaration identical to the other requests, so one AuthenticationHeader instance
        ''' can be passed to any of them.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://milevex.com/")>  _
        Public AuthenticationHeader As AuthenticationHeader
        
        ''' <summary>
        ''' numero keeps the String type and Order 0 used by RegistrarVentaRequest.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=0)>  _
        Public numero As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=1)>  _
        Public estacion As Integer
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=2)>  _
        Public fecha As Date
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=3)>  _
        Public idbomba As Integer
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=4)>  _
        Public idproducto As Integer
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=5)>  _
        Public producto As String
        
        ''' <summary>
        ''' Same Single precision limit as the base sale request applies to every amount field from
        ''' here through total.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=6)>  _
        Public precio As Single
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=7)>  _
        Public preciopublico As Single
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=8)>  _
        Public cantidad As Single
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=9)>  _
        Public importe As Single
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=10)>  _
        Public iva As Single
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=11)>  _
        Public total As Single
        
        ''' <summary>
        ''' tipo stays at Order 12, so the extra members that follow do not shift any earlier
        ''' element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=12)>  _
        Public tipo As String
        
        ''' <summary>
        ''' rfc is sent at Order 13. Inserting a new member before it would change the element
        ''' sequence the service receives.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=13)>  _
        Public rfc As String
        
        ''' <summary>
        ''' tipotarjeta is the final member at Order 14. Like the other strings, it is sent as given
        ''' or omitted as Nothing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=14)>  _
        Public tipotarjeta As String
        
        ''' <summary>
        ''' Default construction leaves rfc and tipotarjeta Nothing along with the other strings.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The parameter list extends RegistrarVentaRequest's constructor by rfc and tipotarjeta in
        ''' that order. Both are Strings, so exchanging them still compiles.
        ''' </summary>
        Public Sub New(ByVal AuthenticationHeader As AuthenticationHeader, ByVal numero As String, ByVal estacion As Integer, ByVal fecha As Date, ByVal idbomba As Integer, ByVal idproducto As Integer, ByVal producto As String, ByVal precio As Single, ByVal preciopublico As Single, ByVal cantidad As Single, ByVal importe As Single, ByVal iva As Single, ByVal total As Single, ByVal tipo As String, ByVal rfc As String, ByVal tipotarjeta As String)
            MyBase.New
            Me.AuthenticationHeader = AuthenticationHeader
            Me.numero = numero
            Me.estacion = estacion
            Me.fecha = fecha
            Me.idbomba = idbomba
            Me.idproducto = idproducto
            Me.producto = producto
            Me.precio = precio
            Me.preciopublico = preciopublico
            Me.cantidad = cantidad
            Me.importe = importe
            Me.iva = iva
            Me.total = total
            Me.tipo = tipo
            ' The extra members are copied after tipo, in the same order as their Order values.
            Me.rfc = rfc
            Me.tipotarjeta = tipotarjeta
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply shape matches RegistrarVentaResponse apart from the name of its result member.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RegistrarVentaCampoExtraResponse", WrapperNamespace:="http://milevex.com/", IsWrapped:=true)>  _
    Public Class RegistrarVentaCampoExtraResponse
        
        ''' <summary>
        ''' The result member name follows the operation name, so it differs per response even
        ''' though the Boolean meaning is read the same way.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=0)>  _
        Public RegistrarVentaCampoExtraResult As Boolean
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=1)>  _
        Public venta As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=2)>  _
        Public respuesta As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=3)>  _
        Public mensaje As String
        
        ''' <summary>
        ''' Default construction leaves the result False and all three strings Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Arguments follow the body order: result, venta, respuesta, mensaje.
        ''' </summary>
        Public Sub New(ByVal RegistrarVentaCampoExtraResult As Boolean, ByVal venta As String, ByVal respuesta As String, ByVal mensaje As String)
            MyBase.New
            Me.RegistrarVentaCampoExtraResult = RegistrarVentaCampoExtraResult
            Me.venta = venta
            Me.respuesta = respuesta
            Me.mensaje = mensaje
        End Sub
    End Class
    
    ''' <summary>
    ''' Superset of the CampoExtra request. Orders 0 to 14 are unchanged, and promocion and
    ''' ventauccv are appended at 15 and 16.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RegistrarVentaCampoExtrayPromocion", WrapperNamespace:="http://milevex.com/", IsWrapped:=true)>  _
    Public Class RegistrarVentaCampoExtrayPromocionRequest
        
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://milevex.com/")>  _
        Public AuthenticationHeader As AuthenticationHeader
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=0)>  _
        Public numero As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=1)>  _
        Public estacion As Integer
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=2)>  _
        Public fecha As Date
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=3)>  _
        Public idbomba As Integer
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=4)>  _
        Public idproducto As Integer
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=5)>  _
        Public producto As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=6)>  _
        Public precio As Single
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=7)>  _
        Public preciopublico As Single
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=8)>  _
        Public cantidad As Single
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=9)>  _
        Public importe As Single
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=10)>  _
        Public iva As Single
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=11)>  _
        Public total As Single
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=12)>  _
        Public tipo As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=13)>  _
        Public rfc As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=14)>  _
        Public tipotarjeta As String
        
        ''' <summary>
        ''' promocion is sent as a string at Order 15, after the card field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=15)>  _
        Public promocion As String
        
        ''' <summary>
        ''' ventauccv is the last member at Order 16. Nothing here ties its value to numero.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=16)>  _
        Public ventauccv As String
        
        ''' <summary>
        ''' Default construction leaves all seventeen body members at their type defaults.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Eighteen parameters: the header plus seventeen body members in Order sequence.
        ''' Positional calls rely on the order of many same-typed Strings and Singles.
        ''' </summary>
        Public Sub New(ByVal AuthenticationHeader As AuthenticationHeader, ByVal numero As String, ByVal estacion As Integer, ByVal fecha As Date, ByVal idbomba As Integer, ByVal idproducto As Integer, ByVal producto As String, ByVal precio As Single, ByVal preciopublico As Single, ByVal cantidad As Single, ByVal importe As Single, ByVal iva As Single, ByVal total As Single, ByVal tipo As String, ByVal rfc As String, ByVal tipotarjeta As String, ByVal promocion As String, ByVal ventauccv As String)
            MyBase.New
            Me.AuthenticationHeader = AuthenticationHeader
            Me.numero = numero
            Me.estacion = estacion
            Me.fecha = fecha
            Me.idbomba = idbomba
            Me.idproducto = idproducto
            Me.producto = producto
            Me.precio = precio
            Me.preciopublico = preciopublico
            Me.cantidad = cantidad
            Me.importe = importe
            Me.iva = iva
            Me.total = total
            Me.tipo = tipo
            Me.rfc = rfc
            Me.tipotarjeta = tipotarjeta
            ' The two appended members are copied last, matching their position in the body.
            Me.promocion = promocion
            Me.ventauccv = ventauccv
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply carries the same four-part shape as the other sale responses.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RegistrarVentaCampoExtrayPromocionResponse", WrapperNamespace:="http://milevex.com/", IsWrapped:=true)>  _
    Public Class RegistrarVentaCampoExtrayPromocionResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=0)>  _
        Public RegistrarVentaCampoExtrayPromocionResult As Boolean
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=1)>  _
        Public venta As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=2)>  _
        Public respuesta As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=3)>  _
        Public mensaje As String
        
        ''' <summary>
        ''' Parameterless construction supports filling from the reply.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Arguments follow the body order: result, venta, respuesta, mensaje.
        ''' </summary>
        Public Sub New(ByVal RegistrarVentaCampoExtrayPromocionResult As Boolean, ByVal venta As String, ByVal respuesta As String, ByVal mensaje As String)
            MyBase.New
            Me.RegistrarVentaCampoExtrayPromocionResult = RegistrarVentaCampoExtrayPromocionResult
            Me.venta = venta
            Me.respuesta = respuesta
            Me.mensaje = mensaje
        End Sub
    End Class
    
    ''' <summary>
    ''' Request for the RegistrarEstatusUCCVPs2Activo operation. It carries notanque, claveProducto,
    ''' estacion, fecha, volumen and temperatura, with no sale amounts.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RegistrarEstatusUCCVPs2Activo", WrapperNamespace:="http://milevex.com/", IsWrapped:=true)>  _
    Public Class RegistrarEstatusUCCVPs2ActivoRequest
        
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://milevex.com/")>  _
        Public AuthenticationHeader As AuthenticationHeader
        
        ''' <summary>
        ''' notanque leads the body at Order 0 as a String, so nothing here restricts its contents
        ''' to digits.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=0)>  _
        Public notanque As String
        
        ''' <summary>
        ''' claveProducto is a String key, unlike the Integer idproducto used by the sale requests.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=1)>  _
        Public claveProducto As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=2)>  _
        Public estacion As Integer
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=3)>  _
        Public fecha As Date
        
        ''' <summary>
        ''' volumen is a Single, subject to the same seven-digit precision limit as the sale
        ''' amounts.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=4)>  _
        Public volumen As Single
        
        ''' <summary>
        ''' temperatura is also a Single and is sent as given, with no range check here.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=5)>  _
        Public temperatura As Single
        
        ''' <summary>
        ''' Default construction leaves volumen and temperatura at 0 and both strings Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Parameters follow the header and then the body Order. The two leading Strings can be
        ''' swapped without a compile error.
        ''' </summary>
        Public Sub New(ByVal AuthenticationHeader As AuthenticationHeader, ByVal notanque As String, ByVal claveProducto As String, ByVal estacion As Integer, ByVal fecha As Date, ByVal volumen As Single, ByVal temperatura As Single)
            MyBase.New
            Me.AuthenticationHeader = AuthenticationHeader
            Me.notanque = notanque
            Me.claveProducto = claveProducto
            Me.estacion = estacion
            Me.fecha = fecha
            Me.volumen = volumen
            Me.temperatura = temperatura
        End Sub
    End Class
    
    ''' <summary>
    ''' In this reply, mensaje comes before respuesta. Code that reads positions instead of names
    ''' must not assume the order used by the sale responses.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RegistrarEstatusUCCVPs2ActivoResponse", WrapperNamespace:="http://milevex.com/", IsWrapped:=true)>  _
    Public Class RegistrarEstatusUCCVPs2ActivoResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=0)>  _
        Public RegistrarEstatusUCCVPs2ActivoResult As Boolean
        
        ''' <summary>
        ''' mensaje at Order 1 and respuesta at Order 2 reverse the order used by
        ''' RegistrarEstatusResponse and RegistrarTanqueAutoabastoResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=1)>  _
        Public mensaje As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=2)>  _
        Public respuesta As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Constructor arguments follow this reply's own order: result, mensaje, respuesta. Passing
        ''' them in the sale-response order compiles but swaps the two strings.
        ''' </summary>
        Public Sub New(ByVal RegistrarEstatusUCCVPs2ActivoResult As Boolean, ByVal mensaje As String, ByVal respuesta As String)
            MyBase.New
            Me.RegistrarEstatusUCCVPs2ActivoResult = RegistrarEstatusUCCVPs2ActivoResult
            Me.mensaje = mensaje
            Me.respuesta = respuesta
        End Sub
    End Class
    
    ''' <summary>
    ''' Same fields as the UCCVPs2Activo request without notanque and temperatura, so claveProducto
    ''' moves to Order 0.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RegistrarVentaProducto", WrapperNamespace:="http://milevex.com/", IsWrapped:=true)>  _
    Public Class RegistrarVentaProductoRequest
        
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://milevex.com/")>  _
        Public AuthenticationHeader As AuthenticationHeader
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=0)>  _
        Public claveProducto As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=1)>  _
        Public estacion As Integer
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=2)>  _
        Public fecha As Date
        
        ''' <summary>
        ''' volumen is the only measurement in this request and the last body member.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=3)>  _
        Public volumen As Single
        
        ''' <summary>
        ''' Default construction leaves claveProducto Nothing and volumen 0.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Parameters follow the header and then claveProducto, estacion, fecha, volumen.
        ''' </summary>
        Public Sub New(ByVal AuthenticationHeader As AuthenticationHeader, ByVal claveProducto As String, ByVal estacion As Integer, ByVal fecha As Date, ByVal volumen As Single)
            MyBase.New
            Me.AuthenticationHeader = AuthenticationHeader
            Me.claveProducto = claveProducto
            Me.estacion = estacion
            Me.fecha = fecha
            Me.volumen = volumen
        End Sub
    End Class
    
    ''' <summary>
    ''' Also lists mensaje before respuesta, the same as the UCCVPs2Activo reply.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RegistrarVentaProductoResponse", WrapperNamespace:="http://milevex.com/", IsWrapped:=true)>  _
    Public Class RegistrarVentaProductoResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=0)>  _
        Public RegistrarVentaProductoResult As Boolean
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=1)>  _
        Public mensaje As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=2)>  _
        Public respuesta As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Arguments follow this reply's order: result, mensaje, respuesta.
        ''' </summary>
        Public Sub New(ByVal RegistrarVentaProductoResult As Boolean, ByVal mensaje As String, ByVal respuesta As String)
            MyBase.New
            Me.RegistrarVentaProductoResult = RegistrarVentaProductoResult
            Me.mensaje = mensaje
            Me.respuesta = respuesta
        End Sub
    End Class
    
    ''' <summary>
    ''' Smallest request in this file: the header plus a single estacion member at Order 0.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RegistrarEstatus", WrapperNamespace:="http://milevex.com/", IsWrapped:=true)>  _
    Public Class RegistrarEstatusRequest
        
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://milevex.com/")>  _
        Public AuthenticationHeader As AuthenticationHeader
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=0)>  _
        Public estacion As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Copies the header and estacion only. Passing 0 sends 0 unchanged.
        ''' </summary>
        Public Sub New(ByVal AuthenticationHeader As AuthenticationHeader, ByVal estacion As Integer)
            MyBase.New
            Me.AuthenticationHeader = AuthenticationHeader
            Me.estacion = estacion
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply lists respuesta before mensaje, the opposite of the two previous replies.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RegistrarEstatusResponse", WrapperNamespace:="http://milevex.com/", IsWrapped:=true)>  _
    Public Class RegistrarEstatusResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=0)>  _
        Public RegistrarEstatusResult As Boolean
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=1)>  _
        Public respuesta As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=2)>  _
        Public mensaje As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Arguments follow this reply's order: result, respuesta, mensaje.
        ''' </summary>
        Public Sub New(ByVal RegistrarEstatusResult As Boolean, ByVal respuesta As String, ByVal mensaje As String)
            MyBase.New
            Me.RegistrarEstatusResult = RegistrarEstatusResult
            Me.respuesta = respuesta
            Me.mensaje = mensaje
        End Sub
    End Class
    
    ''' <summary>
    ''' Request for RegistrarTanqueAutoabasto, carrying client and tank identifiers, a capacity and
    ''' two readings. It is the only request here that uses Decimal.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RegistrarTanqueAutoabasto", WrapperNamespace:="http://milevex.com/", IsWrapped:=true)>  _
    Public Class RegistrarTanqueAutoabastoRequest
        
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://milevex.com/")>  _
        Public AuthenticationHeader As AuthenticationHeader
        
        ''' <summary>
        ''' idcliente and idtanque are Integers, so they are sent as whole numbers.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=0)>  _
        Public idcliente As Integer
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=1)>  _
        Public idtanque As Integer
        
        ''' <summary>
        ''' capacidad is an Integer, so any fractional capacity must be rounded or truncated by the
        ''' caller before assignment.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=2)>  _
        Public capacidad As Integer
        
        ''' <summary>
        ''' lecturaocio is an Integer reading, kept separate from the Decimal litre reading that
        ''' follows.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=3)>  _
        Public lecturaocio As Integer
        
        ''' <summary>
        ''' Decimal stores base-ten values exactly to 28 significant digits. For example, 1234.56 is
        ''' sent as 1234.56, whereas a Single would keep only an approximation.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=4)>  _
        Public lecturalitros As Decimal
        
        ''' <summary>
        ''' Default construction leaves every numeric member at 0, including the Decimal reading.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Parameters follow the header and then the body Order. The three leading Integers can be
        ''' passed in the wrong positions without any compile error.
        ''' </summary>
        Public Sub New(ByVal AuthenticationHeader As AuthenticationHeader, ByVal idcliente As Integer, ByVal idtanque As Integer, ByVal capacidad As Integer, ByVal lecturaocio As Integer, ByVal lecturalitros As Decimal)
            MyBase.New
            Me.AuthenticationHeader = AuthenticationHeader
            Me.idcliente = idcliente
            Me.idtanque = idtanque
            Me.capacidad = capacidad
            Me.lecturaocio = lecturaocio
            Me.lecturalitros = lecturalitros
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply lists respuesta before mensaje, as RegistrarEstatusResponse does.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RegistrarTanqueAutoabastoResponse", WrapperNamespace:="http://milevex.com/", IsWrapped:=true)>  _
    Public Class RegistrarTanqueAutoabastoResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=0)>  _
        Public RegistrarTanqueAutoabastoResult As Boolean
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=1)>  _
        Public respuesta As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=2)>  _
        Public mensaje As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Arguments follow this reply's order: result, respuesta, mensaje.
        ''' </summary>
        Public Sub New(ByVal RegistrarTanqueAutoabastoResult As Boolean, ByVal respuesta As String, ByVal mensaje As String)
            MyBase.New
            Me.RegistrarTanqueAutoabastoResult = RegistrarTanqueAutoabastoResult
            Me.respuesta = respuesta
            Me.mensaje = mensaje
        End Sub
    End Class
    
    ''' <summary>
    ''' Same member names and Orders as RegistrarVentaRequest, but numero, idbomba and idproducto
    ''' use narrower types. Sale data prepared for the other contracts needs conversion before it
    ''' fits here.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RegistrarVentaMina", WrapperNamespace:="http://milevex.com/", IsWrapped:=true)>  _
    Public Class RegistrarVentaMinaRequest
        
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://milevex.com/")>  _
        Public AuthenticationHeader As AuthenticationHeader
        
        ''' <summary>
        ''' numero is an Integer here, so a text value must be converted and non-numeric text cannot
        ''' be sent.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=0)>  _
        Public numero As Integer
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=1)>  _
        Public estacion As Integer
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=2)>  _
        Public fecha As Date
        
        ''' <summary>
        ''' Byte holds 0 to 255. A checked conversion such as CByte(300) throws OverflowException
        ''' before the request is even built.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=3)>  _
        Public idbomba As Byte
        
        ''' <summary>
        ''' Short holds -32768 to 32767. An identifier of 40000, valid in the Integer field of the
        ''' other sale requests, does not fit here.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=4)>  _
        Public idproducto As Short
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=5)>  _
        Public producto As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=6)>  _
        Public precio As Single
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=7)>  _
        Public preciopublico As Single
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=8)>  _
        Public cantidad As Single
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=9)>  _
        Public importe As Single
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=10)>  _
        Public iva As Single
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=11)>  _
        Public total As Single
        
        ''' <summary>
        ''' tipo remains a String at Order 12, matching the base sale request.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=12)>  _
        Public tipo As String
        
        ''' <summary>
        ''' Default construction leaves numero, idbomba and idproducto at 0.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Parameters are typed Byte and Short. Callers compiled with Option Strict On must convert
        ''' Integer values explicitly, and out-of-range values fail during that conversion.
        ''' </summary>
        Public Sub New(ByVal AuthenticationHeader As AuthenticationHeader, ByVal numero As Integer, ByVal estacion As Integer, ByVal fecha As Date, ByVal idbomba As Byte, ByVal idproducto As Short, ByVal producto As String, ByVal precio As Single, ByVal preciopublico As Single, ByVal cantidad As Single, ByVal importe As Single, ByVal iva As Single, ByVal total As Single, ByVal tipo As String)
            MyBase.New
            Me.AuthenticationHeader = AuthenticationHeader
            Me.numero = numero
            Me.estacion = estacion
            Me.fecha = fecha
            Me.idbomba = idbomba
            Me.idproducto = idproducto
            Me.producto = producto
            Me.precio = precio
            Me.preciopublico = preciopublico
            Me.cantidad = cantidad
            Me.importe = importe
            Me.iva = iva
            Me.total = total
            Me.tipo = tipo
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply has the same four-part shape as the other sale responses.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RegistrarVentaMinaResponse", WrapperNamespace:="http://milevex.com/", IsWrapped:=true)>  _
    Public Class RegistrarVentaMinaResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=0)>  _
        Public RegistrarVentaMinaResult As Boolean
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=1)>  _
        Public venta As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=2)>  _
        Public respuesta As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=3)>  _
        Public mensaje As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Arguments follow the body order: result, venta, respuesta, mensaje.
        ''' </summary>
        Public Sub New(ByVal RegistrarVentaMinaResult As Boolean, ByVal venta As String, ByVal respuesta As String, ByVal mensaje As String)
            MyBase.New
            Me.RegistrarVentaMinaResult = RegistrarVentaMinaResult
            Me.venta = venta
            Me.respuesta = respuesta
            Me.mensaje = mensaje
        End Sub
    End Class
    
    ''' <summary>
    ''' Query request for a date range and an empresa string. The header is sent in the same way as
    ''' for the registration requests.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ConsultarVentas", WrapperNamespace:="http://milevex.com/", IsWrapped:=true)>  _
    Public Class ConsultarVentasRequest
        
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://milevex.com/")>  _
        Public AuthenticationHeader As AuthenticationHeader
        
        ''' <summary>
        ''' fechainicial is sent with its time component, so midnight and a later time on the same
        ''' day produce different values.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=0)>  _
        Public fechainicial As Date
        
        ''' <summary>
        ''' Nothing here checks that fechafinal is on or after fechainicial. An inverted range goes
        ''' out as given.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=1)>  _
        Public fechafinal As Date
        
        ''' <summary>
        ''' empresa is a free-form String. Nothing leaves it Nothing if it is not assigned.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://milevex.com/", Order:=2)>  _
        Public empresa As String
        
        ''' <summary>
        ''' Default construction sets both dates to the minimum Date and empresa to Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Parameters follow the header and then the body Order. The two Date arguments can be
        ''' exchanged without a compile error.
        ''' </summary>
        Public Sub New(ByVal AuthenticationHeader As AuthenticationHeader, ByVal fechainicial As Date, ByVal fechafinal As Date, ByVal empresa As String)
            MyBase.New
            Me.AuthenticationHeader = AuthenticationHeader
            Me.fechainicial = fechainicial
            Me.fechafinal = fechafinal
            Me.empresa = empresa
        End Sub
    End Class
    
End Namespace
