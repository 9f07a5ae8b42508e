' Defines a SOAP client for one remote operation. A caller passes a user, RFC, password, file
' name, file bytes and a test flag to the flat overload of the client class. That overload packs
' them into a request message, sends it through the WCF channel and unwraps the reply into a
' result object. The result object is a data contract holding returned XML, byte arrays, text
' fields, a date and an error code, and it raises PropertyChanged when a setter stores a new
' value. The request and reply are message contracts whose single body member becomes the SOAP
' body element, and the interface at the end declares the SOAP action the channel sends.
Imports System.Runtime.Serialization
Imports System.ServiceModel

Namespace testWebConector.ws

    ''' <summary>
    ''' Data contract for the operation's result. Unknown elements in an incoming reply are kept in
    ''' ExtensionData rather than dropped, so they survive a deserialize-then-serialize round trip.
    ''' Serializable lets the same type also go through binary serialization, where the
    ''' OptionalField marks let those fields be absent.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Serializable(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="ReturnTorralioConector", [Namespace]:="http://cfdi.einvoicews.torralio.com/")>  _
    Public Class ReturnTorralioConector
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Excluded from binary serialization; only the DataContractSerializer fills it, through
        ''' the ExtensionData property.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private StringXMLField As String

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ByteXMLField() As Byte

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ByteQRCodeField() As Byte

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private BytePDFField() As Byte

        ''' <summary>
        ''' Unlike the string and array fields, this has no OptionalField mark, and its data member
        ''' is IsRequired, so it is always written and must be present when read.
        ''' </summary>
        Private FechaTimbradoField As Date

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UUIDField As String

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SelloCFDField As String

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NoCertificadoSATField As String

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SelloSATField As String

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CadenaOriginalSelloField As String

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TiempoProcesoField As String

        ''' <summary>
        ''' Like FechaTimbradoField, this has no OptionalField mark and its data member is required.
        ''' </summary>
        Private CodigErrorField As Integer

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DescripcionErrorField As String

        ''' <summary>
        ''' Browsable false hides this from property grids; the serializer sets it while reading and
        ''' writes its contents back when serializing.
        ''' </summary>
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Overridable Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property

        ''' <summary>
        ''' No Order is given, so this member takes the default order and is written before all
        ''' ordered members. With EmitDefaultValue false, a Nothing value is left out of the XML
        ''' entirely, and reading a reply without the element leaves it Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property StringXML() As String
            Get
                Return Me.StringXMLField
            End Get
            Set
                ' The comparison is by reference. Assigning a different String instance with the
                ' same text still counts as a change and raises PropertyChanged. Assigning the
                ' same instance, or Nothing over Nothing, raises nothing.
                If (Object.ReferenceEquals(Me.StringXMLField, value) <> true) Then
                    Me.StringXMLField = value
                    Me.RaisePropertyChanged("StringXML")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public Property ByteXML() As Byte()
            Get
                Return Me.ByteXMLField
            End Get
            Set
                ' Arrays are also compared by reference, so changing bytes inside the existing
                ' array raises no event; only assigning a different array does.
                If (Object.ReferenceEquals(Me.ByteXMLField, value) <> true) Then
                    Me.ByteXMLField = value
                    Me.RaisePropertyChanged("ByteXML")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public Property ByteQRCode() As Byte()
            Get
                Return Me.ByteQRCodeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ByteQRCodeField, value) <> true) Then
                    Me.ByteQRCodeField = value
                    Me.RaisePropertyChanged("ByteQRCode")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=3)>  _
        Public Property BytePDF() As Byte()
            Get
                Return Me.BytePDFField
            End Get
            Set
                If (Object.ReferenceEquals(Me.BytePDFField, value) <> true) Then
                    Me.BytePDFField = value
                    Me.RaisePropertyChanged("BytePDF")
                End If
            End Set
        End Property

        ''' <summary>
        ''' IsRequired makes deserialization fail if the reply lacks this element, and the value is
        ''' always written, even when it is the default Date.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=4)>  _
        Public Property FechaTimbrado() As Date
            Get
                Return Me.FechaTimbradoField
            End Get
            Set
                ' Date is a value type, so Equals compares values here: assigning a value with the
                ' same ticks again raises no event.
                If (Me.FechaTimbradoField.Equals(value) <> true) Then
                    Me.FechaTimbradoField = value
                    Me.RaisePropertyChanged("FechaTimbrado")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=5)>  _
        Public Property UUID() As String
            Get
                Return Me.UUIDField
            End Get
            Set
                If (Object.ReferenceEquals(Me.UUIDField, value) <> true) Then
                    Me.UUIDField = value
                    Me.RaisePropertyChanged("UUID")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=6)>  _
        Public Property SelloCFD() As String
            Get
                Return Me.SelloCFDField
            End Get
            Set
                If (Object.ReferenceEquals(Me.SelloCFDField, value) <> true) Then
                    Me.SelloCFDField = value
                    Me.RaisePropertyChanged("SelloCFD")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=7)>  _
        Public Property NoCertificadoSAT() As String
            Get
                Return Me.NoCertificadoSATField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NoCertificadoSATField, value) <> true) Then
                    Me.NoCertificadoSATField = value
                    Me.RaisePropertyChanged("NoCertificadoSAT")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=8)>  _
        Public Property SelloSAT() As String
            Get
                Return Me.SelloSATField
            End Get
            Set
                If (Object.ReferenceEquals(Me.SelloSATField, value) <> true) Then
                    Me.SelloSATField = value
                    Me.RaisePropertyChanged("SelloSAT")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=9)>  _
        Public Property CadenaOriginalSello() As String
            Get
                Return Me.CadenaOriginalSelloField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CadenaOriginalSelloField, value) <> true) Then
                    Me.CadenaOriginalSelloField = value
                    Me.RaisePropertyChanged("CadenaOriginalSello")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=10)>  _
        Public Property TiempoProceso() As String
            Get
                Return Me.TiempoProcesoField
            End Get
            Set
                If (Object.ReferenceEquals(Me.TiempoProcesoField, value) <> true) Then
                    Me.TiempoProcesoField = value
                    Me.RaisePropertyChanged("TiempoProceso")
                End If
            End Set
        End Property

        ''' <summary>
        ''' Also required, so a missing element fails deserialization; 0 is still written, because
        ''' default values are emitted for this member.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=11)>  _
        Public Property CodigError() As Integer
            Get
                Return Me.CodigErrorField
            End Get
            Set
                ' Compared by value, so assigning the same number again raises no event.
                If (Me.CodigErrorField.Equals(value) <> true) Then
                    Me.CodigErrorField = value
                    Me.RaisePropertyChanged("CodigError")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=12)>  _
        Public Property DescripcionError() As String
            Get
                Return Me.DescripcionErrorField
            End Get
            Set
                If (Object.ReferenceEquals(Me.DescripcionErrorField, value) <> true) Then
                    Me.DescripcionErrorField = value
                    Me.RaisePropertyChanged("DescripcionError")
                End If
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Every setter calls this after storing its field, so a handler that reads the property
        ''' sees the new value. RaiseEvent does nothing when no handler is attached, and handlers
        ''' run synchronously on the setter's thread.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Request message with an unwrapped body: the single Body member is written directly as the
    ''' SOAP body's child element, named by its MessageBodyMember attribute, with no extra wrapper
    ''' element around it.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class wsTorralioWebConectorRequest

        <System.ServiceModel.MessageBodyMemberAttribute(Name:="wsTorralioWebConector", [Namespace]:="http://cfdi.einvoicews.torralio.com/", Order:=0)>  _
        Public Body As wsTorralioWebConectorRequestBody

        Public Sub New()
            MyBase.New
        End Sub

        ''' <summary>
        ''' The parameterless constructor leaves Body Nothing until it is assigned; this one takes a
        ''' ready body.
        ''' </summary>
        Public Sub New(ByVal Body As wsTorralioWebConectorRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class

    ''' <summary>
    ''' Reply message, unwrapped the same way as the request, so the reply's body element maps
    ''' straight onto Body.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class wsTorralioWebConectorResponse

        <System.ServiceModel.MessageBodyMemberAttribute(Name:="wsTorralioWebConectorResponse", [Namespace]:="http://cfdi.einvoicews.torralio.com/", Order:=0)>  _
        Public Body As wsTorralioWebConectorResponseBody

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Body As wsTorralioWebConectorResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class

    ''' <summary>
    ''' Data contract read from the reply body; its one member carries the result object.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://cfdi.einvoicews.torralio.com/")>  _
    Public Class wsTorralioWebConectorResponseBody

        ''' <summary>
        ''' EmitDefaultValue false: if the reply omits this element, deserialization leaves the
        ''' field Nothing rather than failing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public wsTorralioWebConectorResult As ReturnTorralioConector

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal wsTorralioWebConectorResult As ReturnTorralioConector)
            MyBase.New
            Me.wsTorralioWebConectorResult = wsTorralioWebConectorResult
        End Sub
    End Class

    ''' <summary>
    ''' Client proxy: ClientBase creates and owns the channel. The class implements the contract
    ''' directly and also offers a flatter overload that hides the message objects.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class TorralioWebConectorSoapClient
        Inherits System.ServiceModel.ClientBase(Of testWebConector.ws.TorralioWebConectorSoap)
        Implements testWebConector.ws.TorralioWebConectorSoap

        ''' <summary>
        ''' Uses the one client endpoint in configuration whose contract matches the interface's
        ''' ConfigurationName; if there is no such endpoint, or more than one, construction throws.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub

        ''' <summary>
        ''' Endpoint settings come from the named configuration entry, while the address given here
        ''' replaces the configured one.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub

        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub

        ''' <summary>
        ''' Builds the client from the given binding and address alone, without reading endpoint
        ''' configuration.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub

        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function wsTorralioWebConector(ByVal request As testWebConector.ws.wsTorralioWebConectorRequest) As testWebConector.ws.wsTorralioWebConectorResponse Implements testWebConector.ws.TorralioWebConectorSoap.wsTorralioWebConector
            ' Forwards the message to the channel, which ClientBase creates on first use;
            ' transport errors and SOAP faults surface as exceptions from this call.
            Return MyBase.Channel.wsTorralioWebConector(request)
        End Function

        ''' <summary>
        ''' Flat overload for callers: copies the six arguments into a new request body, sends it
        ''' and returns only the result object from the reply.
        ''' </summary>
        Public Function wsTorralioWebConector(ByVal Usuario As String, ByVal RFC As String, ByVal Password As String, ByVal NombreArchivo As String, ByVal ContenidoArchivoTXT() As Byte, ByVal FlagTest As Boolean) As testWebConector.ws.ReturnTorralioConector
            Dim inValue As testWebConector.ws.wsTorralioWebConectorRequest = New testWebConector.ws.wsTorralioWebConectorRequest()
            inValue.Body = New testWebConector.ws.wsTorralioWebConectorRequestBody()
            inValue.Body.Usuario = Usuario
            inValue.Body.RFC = RFC
            inValue.Body.Password = Password
            inValue.Body.NombreArchivo = NombreArchivo
            inValue.Body.ContenidoArchivoTXT = ContenidoArchivoTXT
            inValue.Body.FlagTest = FlagTest
            ' Casting to the interface routes the call through the interface implementation above,
            ' so both overloads share one path to the channel.
            Dim retVal As testWebConector.ws.wsTorralioWebConectorResponse = CType(Me,testWebConector.ws.TorralioWebConectorSoap).wsTorralioWebConector(inValue)
            ' The result is Nothing when the reply carries no result element, because of the
            ' EmitDefaultValue setting on that member, so a result object is not guaranteed.
            Return retVal.Body.wsTorralioWebConectorResult
        End Function
    End Class

    ''' <summary>
    ''' Service contract the channel is built from; endpoint entries in configuration must name its
    ''' ConfigurationName as their contract.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="http://cfdi.einvoicews.torralio.com/", ConfigurationName:="ws.TorralioWebConectorSoap")>  _
    Public Interface TorralioWebConectorSoap

        ''' <summary>
        ''' Each request carries this Action value in its SOAP header, and ReplyAction "*" lets the
        ''' channel accept a reply whatever its action.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://cfdi.einvoicews.torralio.com/wsTorralioWebConector", ReplyAction:="*")>  _
        Function wsTorralioWebConector(ByVal request As testWebConector.ws.wsTorralioWebConectorRequest) As testWebConector.ws.wsTorralioWebConectorResponse
    End Interface

End Namespace
