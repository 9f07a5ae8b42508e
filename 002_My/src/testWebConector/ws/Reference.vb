' Client-side contract types and a proxy for one SOAP operation, wsTorralioWSpdf, built on WCF. A
' caller either fills a wsTorralioWSpdfRequest and passes it to the interface overload of
' TorralioWSpdfSoapClient.wsTorralioWSpdf, or passes six plain values to the convenience overload.
' The convenience overload wraps those values in a request body, sends it through the client's
' channel and hands back the ReturnTorralioService taken from the response body. Request and
' response are unwrapped message contracts, so each body class becomes one named element whose
' data members are written as child elements in their declared Order. ReturnTorralioService raises
' PropertyChanged when a setter stores a new value, and it keeps unrecognised reply elements in
' ExtensionData.
Option Strict On
Option Explicit On


Namespace testWebConector.ws
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="ReturnTorralioService", [Namespace]:="http://cfdi.einvoicews.torralio.com/"),  _
     System.SerializableAttribute()>  _
    Partial Public Class ReturnTorralioService
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The class is also marked Serializable, so NonSerialized keeps this bag out of
        ''' formatter-based serialization. DataContractSerializer fills it through
        ''' IExtensibleDataObject with any elements that match no data member, and writes them back
        ''' out if the object is serialized again.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField on this field and the similar ones lets formatter-based deserialization
        ''' accept an older stream that lacks the field, instead of throwing.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private StringXMLField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ByteXMLField() As Byte
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ByteQRCodeField() As Byte
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private BytePDFField() As Byte
        
        ''' <summary>
        ''' This is the only backing field without OptionalField, so formatter streams must carry
        ''' it. Being a Date value type, it holds Date.MinValue until it is assigned or
        ''' deserialized.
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
        ''' Browsable(False) hides the extension bag from property grids; it is plumbing for
        ''' round-tripping and not a data value.
        ''' </summary>
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' With EmitDefaultValue set to False, a Nothing value is left out of the output rather
        ''' than written as a nil element. StringXML has no Order, and DataContractSerializer writes
        ''' members without an Order before ordered ones, so it comes first, ahead of Order 1.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property StringXML() As String
            Get
                Return Me.StringXMLField
            End Get
            Set
                ' The test is reference identity, not string equality. Assigning an equal but
                ' separate String instance still stores it and raises PropertyChanged, while
                ' assigning the same instance again, or Nothing over Nothing, does nothing.
                If (Object.ReferenceEquals(Me.StringXMLField, value) <> true) then
                    Me.StringXMLField = value
                    Me.RaisePropertyChanged("StringXML")
                end if
            End Set
        End Property
        
        ''' <summary>
        ''' Orders 1 through 10 on the members below fix the sequence in which their elements are
        ''' expected and written.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public Property ByteXML() As Byte()
            Get
                Return Me.ByteXMLField
            End Get
            Set
                ' Arrays are also compared by reference, so changing bytes inside the stored array
                ' raises no event. Only assigning a different array, or Nothing, counts as a
                ' change.
                If (Object.ReferenceEquals(Me.ByteXMLField, value) <> true) then
                    Me.ByteXMLField = value
                    Me.RaisePropertyChanged("ByteXML")
                end if
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public Property ByteQRCode() As Byte()
            Get
                Return Me.ByteQRCodeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ByteQRCodeField, value) <> true) then
                    Me.ByteQRCodeField = value
                    Me.RaisePropertyChanged("ByteQRCode")
                end if
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=3)>  _
        Public Property BytePDF() As Byte()
            Get
                Return Me.BytePDFField
            End Get
            Set
                If (Object.ReferenceEquals(Me.BytePDFField, value) <> true) then
                    Me.BytePDFField = value
                    Me.RaisePropertyChanged("BytePDF")
                end if
            End Set
        End Property
        
        ''' <summary>
        ''' IsRequired True makes deserialization fail when a reply lacks this element. Because
        ''' EmitDefaultValue keeps its default here, the date is always written, even when it is
        ''' Date.MinValue.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=4)>  _
        Public Property FechaTimbrado() As Date
            Get
                Return Me.FechaTimbradoField
            End Get
            Set
                ' Date.Equals compares tick counts only. A value that differs from the stored one
                ' only in its Kind is therefore treated as unchanged and is not stored.
                If (Me.FechaTimbradoField.Equals(value) <> true) then
                    Me.FechaTimbradoField = value
                    Me.RaisePropertyChanged("FechaTimbrado")
                end if
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=5)>  _
        Public Property UUID() As String
            Get
                Return Me.UUIDField
            End Get
            Set
                If (Object.ReferenceEquals(Me.UUIDField, value) <> true) then
                    Me.UUIDField = value
                    Me.RaisePropertyChanged("UUID")
                end if
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=6)>  _
        Public Property SelloCFD() As String
            Get
                Return Me.SelloCFDField
            End Get
            Set
                If (Object.ReferenceEquals(Me.SelloCFDField, value) <> true) then
                    Me.SelloCFDField = value
                    Me.RaisePropertyChanged("SelloCFD")
                end if
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=7)>  _
        Public Property NoCertificadoSAT() As String
            Get
                Return Me.NoCertificadoSATField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NoCertificadoSATField, value) <> true) then
                    Me.NoCertificadoSATField = value
                    Me.RaisePropertyChanged("NoCertificadoSAT")
                end if
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=8)>  _
        Public Property SelloSAT() As String
            Get
                Return Me.SelloSATField
            End Get
            Set
                If (Object.ReferenceEquals(Me.SelloSATField, value) <> true) then
                    Me.SelloSATField = value
                    Me.RaisePropertyChanged("SelloSAT")
                end if
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=9)>  _
        Public Property CadenaOriginalSello() As String
            Get
                Return Me.CadenaOriginalSelloField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CadenaOriginalSelloField, value) <> true) then
                    Me.CadenaOriginalSelloField = value
                    Me.RaisePropertyChanged("CadenaOriginalSello")
                end if
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=10)>  _
        Public Property TiempoProceso() As String
            Get
                Return Me.TiempoProcesoField
            End Get
            Set
                If (Object.ReferenceEquals(Me.TiempoProcesoField, value) <> true) then
                    Me.TiempoProcesoField = value
                    Me.RaisePropertyChanged("TiempoProceso")
                end if
            End Set
        End Property
        
        ''' <summary>
        ''' No handler is needed. When nothing is subscribed, RaiseEvent below does nothing.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Shared by every property setter in this class, so the event argument always carries the
        ''' property's own name, for example "UUID". It is Protected so that other parts of the
        ''' partial class or derived classes can raise the event too.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class wsTorralioWSpdfRequest
        
        ''' <summary>
        ''' With the message contract unwrapped, this Name and Namespace alone set the SOAP body
        ''' element. The request body's six fields become its direct children.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="wsTorralioWSpdf", [Namespace]:="http://cfdi.einvoicews.torralio.com/", Order:=0)>  _
        Public Body As wsTorralioWSpdfRequestBody
        
        ''' <summary>
        ''' The parameterless constructor leaves Body as Nothing. Callers must assign it before
        ''' sending.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As wsTorralioWSpdfRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://cfdi.einvoicews.torralio.com/")>  _
    Partial Public Class wsTorralioWSpdfRequestBody
        
        ''' <summary>
        ''' The fields from userWS through xmlValido carry EmitDefaultValue False, so any of them
        ''' left as Nothing is simply absent from the outgoing element.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public userWS As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public rfcWS As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public pwdWS As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=3)>  _
        Public nombreArchivoFactura As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=4)>  _
        Public xmlValido() As Byte
        
        ''' <summary>
        ''' Test keeps the default EmitDefaultValue, so a False value is still written explicitly,
        ''' unlike the Nothing fields above.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=5)>  _
        Public Test As Boolean
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Only stores the arguments. The xmlValido array is kept as the same reference, so later
        ''' changes to it by the caller show up in the request.
        ''' </summary>
        Public Sub New(ByVal userWS As String, ByVal rfcWS As String, ByVal pwdWS As String, ByVal nombreArchivoFactura As String, ByVal xmlValido() As Byte, ByVal Test As Boolean)
            MyBase.New
            Me.userWS = userWS
            Me.rfcWS = rfcWS
            Me.pwdWS = pwdWS
            Me.nombreArchivoFactura = nombreArchivoFactura
            Me.xmlValido = xmlValido
            Me.Test = Test
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class wsTorralioWSpdfResponse
        
        ''' <summary>
        ''' Names the element that WCF expects directly inside the reply's SOAP body. Its child
        ''' holds the result object.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="wsTorralioWSpdfResponse", [Namespace]:="http://cfdi.einvoicews.torralio.com/", Order:=0)>  _
        Public Body As wsTorralioWSpdfResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As wsTorralioWSpdfResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://cfdi.einvoicews.torralio.com/")>  _
    Partial Public Class wsTorralioWSpdfResponseBody
        
        ''' <summary>
        ''' If the reply carries no result element, this field stays Nothing. The convenience
        ''' overload then passes Nothing back to its caller.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public wsTorralioWSpdfResult As ReturnTorralioService
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal wsTorralioWSpdfResult As ReturnTorralioService)
            MyBase.New
            Me.wsTorralioWSpdfResult = wsTorralioWSpdfResult
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="http://cfdi.einvoicews.torralio.com/", ConfigurationName:="ws.TorralioWSpdfSoap")>  _
    Partial Public Interface TorralioWSpdfSoap
        
        ''' <summary>
        ''' Action becomes the SOAPAction of the outgoing call. ReplyAction "*" lets WCF accept a
        ''' reply with any action value.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://cfdi.einvoicews.torralio.com/wsTorralioWSpdf", ReplyAction:="*")>  _
        Function wsTorralioWSpdf(ByVal request As wsTorralioWSpdfRequest) As wsTorralioWSpdfResponse
    End Interface
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Partial Public Class TorralioWSpdfSoapClient
        Inherits System.ServiceModel.ClientBase(Of testWebConector.ws.TorralioWSpdfSoap)
        Implements testWebConector.ws.TorralioWSpdfSoap
        
        ''' <summary>
        ''' Uses the config endpoint for contract "ws.TorralioWSpdfSoap". WCF throws if the config
        ''' has none or more than one such endpoint.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Selects a named endpoint from configuration. This is needed when the config declares
        ''' several endpoints for this contract.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Takes binding and behaviours from the named endpoint but replaces its address with this
        ''' string. The string must form a valid absolute URI, or construction throws.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Needs no configuration file at all, because binding and address both come from code.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function wsTorralioWSpdf(ByVal request As testWebConector.ws.wsTorralioWSpdfRequest) As testWebConector.ws.wsTorralioWSpdfResponse Implements testWebConector.ws.TorralioWSpdfSoap.wsTorralioWSpdf
            ' ClientBase creates the channel the first time Channel is read, and opens it on
            ' demand if Open was not called first. This call blocks until the reply arrives or the
            ' binding's timeout expires.
            Return MyBase.Channel.wsTorralioWSpdf(request)
        End Function
        
        ''' <summary>
        ''' Convenience form for callers that do not want to build message-contract objects. Each
        ''' argument maps one-to-one onto the request body field of the same name.
        ''' </summary>
        Public Function wsTorralioWSpdf(ByVal userWS As String, ByVal rfcWS As String, ByVal pwdWS As String, ByVal nombreArchivoFactura As String, ByVal xmlValido() As Byte, ByVal Test As Boolean) As testWebConector.ws.ReturnTorralioService
            ' A fresh request and body are built on each call, so concurrent calls on the same
            ' client share no request state.
            Dim inValue As testWebConector.ws.wsTorralioWSpdfRequest = New testWebConector.ws.wsTorralioWSpdfRequest()
            inValue.Body = New testWebConector.ws.wsTorralioWSpdfRequestBody()
            inValue.Body.userWS = userWS
            inValue.Body.rfcWS = rfcWS
            inValue.Body.pwdWS = pwdWS
            inValue.Body.nombreArchivoFactura = nombreArchivoFactura
            inValue.Body.xmlValido = xmlValido
            inValue.Body.Test = Test
            ' Casting to the interface sends the call through the message-contract implementation
            ' above, which is the same path WCF uses for the channel. The result is a single code
            ' route to the wire.
            Dim retVal As testWebConector.ws.wsTorralioWSpdfResponse = CType(Me,testWebConector.ws.TorralioWSpdfSoap).wsTorralioWSpdf(inValue)
            ' Unwraps the result from the response body. Callers receive only
            ' ReturnTorralioService and never see the message-contract wrappers.
            Return retVal.Body.wsTorralioWSpdfResult
        End Function
    End Class
End Namespace
