' Declares the client-side contract and proxy for one SOAP operation. The operation sends a user,
' an RFC, a password, a file name, XML bytes and a test flag. It returns a ReturnTorralioService
' carrying XML, QR-code and PDF bytes plus several string fields and a date. A call to
' TorralioWSpdfSoapClient.wsTorralioWSpdf with plain arguments packs them into
' wsTorralioWSpdfRequestBody inside wsTorralioWSpdfRequest. It sends that through the WCF channel
' typed by the TorralioWSpdfSoap interface, then unpacks the result from
' wsTorralioWSpdfResponseBody. The request and response classes are unwrapped message contracts,
' so each Body becomes the SOAP body element itself, while the body and result classes are data
' contracts whose Order values fix the element sequence on the wire.
Option Strict On
Option Explicit On

Imports System
Imports System.Runtime.Serialization

Namespace ws
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="ReturnTorralioService", [Namespace]:="http://cfdi.einvoicews.torralio.com/"),  _
     System.SerializableAttribute()>  _
    Partial Public Class ReturnTorralioService
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds elements the serializer read but has no member for, so writing the object back out
        ''' keeps them. It is excluded from binary serialization because it only serves the
        ''' data-contract serializer.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets binary deserialization of a stream that lacks this field succeed,
        ''' leaving it Nothing; the same mark is on every data field except FechaTimbradoField.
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
        ''' Has no OptionalField mark, in line with its IsRequired data member: a Date is never
        ''' Nothing, so it is always written, even at its default of 1/1/0001.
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
        ''' Hidden from property grids; the data-contract serializer fills and reads it through
        ''' IExtensibleDataObject.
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
        ''' EmitDefaultValue false drops the element when the value is Nothing, and a missing
        ''' element on read leaves it Nothing. With no Order set, it sorts ahead of the members
        ''' numbered 1 to 10.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property StringXML() As String
            Get
                Return Me.StringXMLField
            End Get
            Set
                ' Compares references, not contents: assigning an equal string held in a different
                ' instance still counts as a change and raises PropertyChanged, while assigning
                ' Nothing over Nothing raises nothing.
                If (Object.ReferenceEquals(Me.StringXMLField, value) <> true) Then
                    Me.StringXMLField = value
                    Me.RaisePropertyChanged("StringXML")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Byte arrays travel as base64 text in the XML; the setter below compares array
        ''' references, so refilling the same array in place raises no change event.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public Property ByteXML() As Byte()
            Get
                Return Me.ByteXMLField
            End Get
            Set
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
        ''' IsRequired makes deserialization fail when the reply has no element for this member,
        ''' unlike the optional members around it.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=4)>  _
        Public Property FechaTimbrado() As Date
            Get
                Return Me.FechaTimbradoField
            End Get
            Set
                ' Date.Equals compares ticks only, so a new value for the same clock reading with
                ' a different Kind is treated as unchanged and raises no event.
                If (Me.FechaTimbradoField.Equals(value) <> true) Then
                    Me.FechaTimbradoField = value
                    Me.RaisePropertyChanged("FechaTimbrado")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Same omit-when-Nothing and reference-comparison rules as StringXML; the Order values 5
        ''' to 10 on this and the following members must match the element order the reply uses.
        ''' </summary>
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
        ''' VB backs this event with a hidden PropertyChangedEvent field, which RaisePropertyChanged
        ''' reads directly.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Called by each setter only after the stored value has really been replaced, so listeners
        ''' see the new value when they read the property.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copying the delegate first means a handler removed on another thread between the
            ' Nothing check and the call cannot turn the call into a null invocation.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
End Namespace

Namespace ws
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Public Class wsTorralioWSpdfRequest
        
        ''' <summary>
        ''' Because the contract is unwrapped, this member becomes the whole SOAP body under the
        ''' given element name. Left Nothing, it yields an empty body.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="wsTorralioWSpdf", [Namespace]:="http://cfdi.einvoicews.torralio.com/", Order:=0)>  _
        Public Body As wsTorralioWSpdfRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the given body by reference; later changes to it before sending are what go out.
        ''' </summary>
        Public Sub New(ByVal Body As wsTorralioWSpdfRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
End Namespace

Namespace ws
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://cfdi.einvoicews.torralio.com/"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Public Class wsTorralioWSpdfRequestBody
        
        ''' <summary>
        ''' The credential and file-name strings are omitted from the request when Nothing, rather
        ''' than sent as empty elements.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public userWS As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public rfcWS As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public pwdWS As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=3)>  _
        Public nombreArchivoFactura As String
        
        ''' <summary>
        ''' The array is assigned by reference and serialized as base64; a Nothing array sends no
        ''' element at all.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=4)>  _
        Public xmlValido() As Byte
        
        ''' <summary>
        ''' Without EmitDefaultValue false, this flag is always written, including when it is False.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=5)>  _
        Public Test As Boolean
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Copies each argument straight into its field, so the byte array is shared with the
        ''' caller, not duplicated.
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
End Namespace

Namespace ws
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Public Class wsTorralioWSpdfResponse
        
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
End Namespace

Namespace ws
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://cfdi.einvoicews.torralio.com/"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Public Class wsTorralioWSpdfResponseBody
        
        ''' <summary>
        ''' Left Nothing when the reply has no result element, since EmitDefaultValue false lets the
        ''' element be absent.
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
End Namespace

Namespace ws
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Partial Public Class TorralioWSpdfSoapClient
        Inherits System.ServiceModel.ClientBase(Of testWebConector.ws.TorralioWSpdfSoap)
        Implements testWebConector.ws.TorralioWSpdfSoap
        
        ''' <summary>
        ''' Uses the endpoint for this contract from the application's configuration, which must
        ''' then hold exactly one endpoint for ws.TorralioWSpdfSoap.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Selects a named endpoint when the configuration holds more than one for this contract.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Takes binding and settings from the named configuration entry but sends to the given
        ''' address instead of the configured one.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Needs no configuration at all: the caller supplies both binding and address.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Sends a ready-built request message over the channel ClientBase creates on first use;
        ''' faults and transport errors surface as exceptions from this call.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function wsTorralioWSpdf(ByVal request As testWebConector.ws.wsTorralioWSpdfRequest) As testWebConector.ws.wsTorralioWSpdfResponse Implements testWebConector.ws.TorralioWSpdfSoap.wsTorralioWSpdf
            ' The base Channel is the proxy typed by TorralioWSpdfSoap, so this passes the request
            ' straight through without inspecting it.
            Return MyBase.Channel.wsTorralioWSpdf(request)
        End Function
        
        ''' <summary>
        ''' Convenience form taking the body fields as plain arguments and returning only the result
        ''' object.
        ''' </summary>
        Public Function wsTorralioWSpdf(ByVal userWS As String, ByVal rfcWS As String, ByVal pwdWS As String, ByVal nombreArchivoFactura As String, ByVal xmlValido() As Byte, ByVal Test As Boolean) As testWebConector.ws.ReturnTorralioService
            Dim inValue As testWebConector.ws.wsTorralioWSpdfRequest = New testWebConector.ws.wsTorralioWSpdfRequest
            inValue.Body = New testWebConector.ws.wsTorralioWSpdfRequestBody
            inValue.Body.userWS = userWS
            inValue.Body.rfcWS = rfcWS
            inValue.Body.pwdWS = pwdWS
            inValue.Body.nombreArchivoFactura = nombreArchivoFactura
            inValue.Body.xmlValido = xmlValido
            inValue.Body.Test = Test
            ' Casting Me to the interface routes the call through the message-level overload
            ' above, so both call styles share one send path.
            Dim retVal As testWebConector.ws.wsTorralioWSpdfResponse = CType(Me,testWebConector.ws.TorralioWSpdfSoap).wsTorralioWSpdf(inValue)
            ' Returns Nothing when the reply carries no result element; a reply whose Body is
            ' Nothing makes this line throw NullReferenceException.
            Return retVal.Body.wsTorralioWSpdfResult
        End Function
    End Class
End Namespace

Namespace ws
    
    ''' <summary>
    ''' ConfigurationName is the contract name that endpoint entries in the configuration must use
    ''' for the client constructors to find them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="http://cfdi.einvoicews.torralio.com/", ConfigurationName:="ws.TorralioWSpdfSoap")>  _
    Public Interface TorralioWSpdfSoap
        
        ''' <summary>
        ''' Action sets the SOAP action header sent with each request; ReplyAction "*" accepts a
        ''' reply with any action value.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://cfdi.einvoicews.torralio.com/wsTorralioWSpdf", ReplyAction:="*")>  _
        Function wsTorralioWSpdf(ByVal request As testWebConector.ws.wsTorralioWSpdfRequest) As testWebConector.ws.wsTorralioWSpdfResponse
    End Interface
End Namespace
