' A client for a SOAP service with four operations, built on WCF. Each operation takes a user
' name, an RFC value, a password and an XML payload, and returns a ReturnTorralioWS.
' TorralioCFDiServiceSoapClient has two methods per operation. The flat-argument method fills a
' request body, wraps it in a request message, calls the message-level method through the
' TorralioCFDiServiceSoap interface, and unwraps the result from the response body. The message
' classes and body classes only shape the SOAP XML. The ConArchivo operations send the XML as a
' byte array, and the other two send it as a string.
Option Strict On
Option Explicit On


Namespace ws
    
    ''' <summary>
    ''' Result shared by all four operations. The DataContract name and namespace must match the XML
    ''' the service returns, or the serializer will not map the reply onto this class. Because it
    ''' implements INotifyPropertyChanged, bound UI can track changes. Because it implements
    ''' IExtensibleDataObject, elements the contract does not know are kept instead of dropped.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="ReturnTorralioWS", [Namespace]:="http://cfdi.einvoicews.torralio.com/"),  _
     System.SerializableAttribute()>  _
    Public Class ReturnTorralioWS
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' NonSerialized keeps the extension data out of formatter serialization under the
        ''' Serializable attribute. The data contract serializer reaches it through the
        ''' ExtensionData property instead.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets formatter deserialization accept a stream that lacks this field. The
        ''' field is then left as Nothing. The same applies to each OptionalField below.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ReturnStringXMLField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ReturnFileXMLField() As Byte
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ReturnFileQRCodeField() As Byte
        
        ''' <summary>
        ''' FechaTimbradoField has no OptionalField attribute, matching its IsRequired data member.
        ''' As a value type it defaults to Date.MinValue rather than Nothing.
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
        
        ''' <summary>
        ''' The serializer stores elements it received but cannot map here. Serializing the object
        ''' again writes them back out, so a round trip keeps them. Browsable(false) hides the
        ''' property from property grids.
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
        ''' EmitDefaultValue false means a Nothing value writes no element at all. This member has
        ''' no Order, so the serializer places it ahead of the members that do have one.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property ReturnStringXML() As String
            Get
                Return Me.ReturnStringXMLField
            End Get
            Set
                ' The comparison is by reference, not by content. Assigning the same string
                ' instance again does nothing. Assigning a different instance with equal text
                ' still raises PropertyChanged. Every reference-typed setter below follows the
                ' same rule.
                If (Object.ReferenceEquals(Me.ReturnStringXMLField, value) <> true) Then
                    Me.ReturnStringXMLField = value
                    Me.RaisePropertyChanged("ReturnStringXML")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' A byte array is written in the XML as base64 text. Replacing an element inside the
        ''' current array does not go through this setter, so no change event is raised.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public Property ReturnFileXML() As Byte()
            Get
                Return Me.ReturnFileXMLField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ReturnFileXMLField, value) <> true) Then
                    Me.ReturnFileXMLField = value
                    Me.RaisePropertyChanged("ReturnFileXML")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public Property ReturnFileQRCode() As Byte()
            Get
                Return Me.ReturnFileQRCodeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ReturnFileQRCodeField, value) <> true) Then
                    Me.ReturnFileQRCodeField = value
                    Me.RaisePropertyChanged("ReturnFileQRCode")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' IsRequired makes deserialization fail if the reply has no element for this member.
        ''' Because EmitDefaultValue keeps its default here, the element is always written, even
        ''' when the value is Date.MinValue.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=3)>  _
        Public Property FechaTimbrado() As Date
            Get
                Return Me.FechaTimbradoField
            End Get
            Set
                ' Date is a value type, so Equals compares by value. Setting the same instant
                ' twice raises PropertyChanged only once.
                If (Me.FechaTimbradoField.Equals(value) <> true) Then
                    Me.FechaTimbradoField = value
                    Me.RaisePropertyChanged("FechaTimbrado")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Order values 1 to 8 fix the element sequence that the serializer writes and expects.
        ''' Renumbering them changes the XML shape.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=4)>  _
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
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=5)>  _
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
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=6)>  _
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
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=7)>  _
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
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=8)>  _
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
        
        ''' <summary>
        ''' Raised by each property setter after the backing field has been updated. Handlers
        ''' therefore read the new value.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected so that derived classes can raise the event for their own properties. With no
        ''' handler attached, RaiseEvent does nothing.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    
    ''' <summary>
    ''' An unwrapped message contract, because of IsWrapped false. The Body member becomes the
    ''' direct child of the SOAP body, so the operation-named element comes from the
    ''' MessageBodyMember name, not from a wrapper. The other message classes follow the same
    ''' pattern.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class TorralioGenYaSelladoConArchivoTestRequest
        
        ''' <summary>
        ''' Sets the element name and namespace the service expects as its body element. Order 0
        ''' makes it the only and first body part.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://cfdi.einvoicews.torralio.com/", Name:="TorralioGenYaSelladoConArchivoTest", Order:=0)>  _
        Public Body As ws.TorralioGenYaSelladoConArchivoTestRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Lets a caller build the message in one step. The parameterless constructor leaves Body
        ''' as Nothing until it is assigned.
        ''' </summary>
        Public Sub New(ByVal Body As ws.TorralioGenYaSelladoConArchivoTestRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class

    
    ''' <summary>
    ''' The fields below serialize as child elements of the body element, in Order sequence:
    ''' usuario, rfc, password, xml.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://cfdi.einvoicews.torralio.com/")>  _
    Public Class TorralioGenYaSelladoConArchivoTestRequestBody
        
        ''' <summary>
        ''' With EmitDefaultValue false, a Nothing argument is omitted from the request rather than
        ''' sent as an empty element. Each request field below works the same way.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public usuario As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public rfc As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public password As String
        
        ''' <summary>
        ''' This variant carries the XML document as bytes, which travel as base64 text in the SOAP
        ''' message.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=3)>  _
        Public xml() As Byte
        
        Public Sub New()
            MyBase.New
        End Sub
    End Class

    
    ''' <summary>
    ''' Response message for the ConArchivoTest operation. Body holds the element the reply carries
    ''' under that response name.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class TorralioGenYaSelladoConArchivoTestResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://cfdi.einvoicews.torralio.com/", Name:="TorralioGenYaSelladoConArchivoTestResponse", Order:=0)>  _
        Public Body As ws.TorralioGenYaSelladoConArchivoTestResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As ws.TorralioGenYaSelladoConArchivoTestResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class

    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://cfdi.einvoicews.torralio.com/")>  _
    Public Class TorralioGenYaSelladoConArchivoTestResponseBody
        
        ''' <summary>
        ''' Nothing when the reply omits the result element, since EmitDefaultValue false also
        ''' governs reading here.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public TorralioGenYaSelladoConArchivoTestResult As ws.ReturnTorralioWS
        
        Public Sub New()
            MyBase.New
        End Sub
    End Class

    
    ''' <summary>
    ''' Request message for the ConArchivo operation. It has the same body layout as the
    ''' ConArchivoTest request, but a different body element name.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class TorralioGenYaSelladoConArchivoRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://cfdi.einvoicews.torralio.com/", Name:="TorralioGenYaSelladoConArchivo", Order:=0)>  _
        Public Body As ws.TorralioGenYaSelladoConArchivoRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As ws.TorralioGenYaSelladoConArchivoRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class

    
    ''' <summary>
    ''' Has the same four fields and order as the ConArchivoTest body, and only the
    ''' namespace-qualified type differs. Keep both in step if the payload changes.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://cfdi.einvoicews.torralio.com/")>  _
    Public Class TorralioGenYaSelladoConArchivoRequestBody
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public usuario As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public rfc As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public password As String
        
        ''' <summary>
        ''' Sent as base64, the same as in the ConArchivoTest body.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=3)>  _
        Public xml() As Byte
        
        Public Sub New()
            MyBase.New
        End Sub
    End Class

    
    ''' <summary>
    ''' Response message for the ConArchivo operation. Its Body is read from the element with the
    ''' response name below.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class TorralioGenYaSelladoConArchivoResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://cfdi.einvoicews.torralio.com/", Name:="TorralioGenYaSelladoConArchivoResponse", Order:=0)>  _
        Public Body As ws.TorralioGenYaSelladoConArchivoResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As ws.TorralioGenYaSelladoConArchivoResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class

    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://cfdi.einvoicews.torralio.com/")>  _
    Public Class TorralioGenYaSelladoConArchivoResponseBody
        
        ''' <summary>
        ''' The unwrapped result of the ConArchivo call, returned by the flat-argument client
        ''' method.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public TorralioGenYaSelladoConArchivoResult As ws.ReturnTorralioWS
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal TorralioGenYaSelladoConArchivoResult As ws.ReturnTorralioWS)
            MyBase.New
            Me.TorralioGenYaSelladoConArchivoResult = TorralioGenYaSelladoConArchivoResult
        End Sub
    End Class

    
    ''' <summary>
    ''' Request message for the Test variant that takes XML text.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class TorralioGenYaSelladoTestRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://cfdi.einvoicews.torralio.com/", Name:="TorralioGenYaSelladoTest", Order:=0)>  _
        Public Body As ws.TorralioGenYaSelladoTestRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As ws.TorralioGenYaSelladoTestRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class

    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://cfdi.einvoicews.torralio.com/")>  _
    Public Class TorralioGenYaSelladoTestRequestBody
        
        ''' <summary>
        ''' The field layout matches the other request bodies, except that xml here is a String.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public usuario As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public rfc As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public password As String
        
        ''' <summary>
        ''' The XML is sent as string content, so the serializer escapes its markup characters
        ''' inside the element.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=3)>  _
        Public xml As String
        
        Public Sub New()
            MyBase.New
        End Sub
    End Class

    
    ''' <summary>
    ''' This response class has only the parameterless constructor. Its Body is filled in by
    ''' deserialization.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class TorralioGenYaSelladoTestResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://cfdi.einvoicews.torralio.com/", Name:="TorralioGenYaSelladoTestResponse", Order:=0)>  _
        Public Body As ws.TorralioGenYaSelladoTestResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
    End Class

    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://cfdi.einvoicews.torralio.com/")>  _
    Public Class TorralioGenYaSelladoTestResponseBody
        
        ''' <summary>
        ''' Holds the reply's result for the Test operation that takes XML text.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public TorralioGenYaSelladoTestResult As ws.ReturnTorralioWS
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal TorralioGenYaSelladoTestResult As ws.ReturnTorralioWS)
            MyBase.New
            Me.TorralioGenYaSelladoTestResult = TorralioGenYaSelladoTestResult
        End Sub
    End Class

    
    ''' <summary>
    ''' Request message for the operation that takes XML text and whose name has no Test suffix.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class TorralioGenYaSelladoRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://cfdi.einvoicews.torralio.com/", Name:="TorralioGenYaSellado", Order:=0)>  _
        Public Body As ws.TorralioGenYaSelladoRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As ws.TorralioGenYaSelladoRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class

    
    ''' <summary>
    ''' The same four string fields in the same order as the Test body.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://cfdi.einvoicews.torralio.com/")>  _
    Public Class TorralioGenYaSelladoRequestBody
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public usuario As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public rfc As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public password As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=3)>  _
        Public xml As String
        
        Public Sub New()
            MyBase.New
        End Sub
    End Class

    
    ''' <summary>
    ''' Response message for the TorralioGenYaSellado operation. As with the Test response,
    ''' deserialization fills its Body.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class TorralioGenYaSelladoResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://cfdi.einvoicews.torralio.com/", Name:="TorralioGenYaSelladoResponse", Order:=0)>  _
        Public Body As ws.TorralioGenYaSelladoResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
    End Class

    
    ''' <summary>
    ''' Holds the result of the TorralioGenYaSellado call, or Nothing if the reply omits it.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://cfdi.einvoicews.torralio.com/")>  _
    Public Class TorralioGenYaSelladoResponseBody
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public TorralioGenYaSelladoResult As ws.ReturnTorralioWS
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal TorralioGenYaSelladoResult As ws.ReturnTorralioWS)
            MyBase.New
            Me.TorralioGenYaSelladoResult = TorralioGenYaSelladoResult
        End Sub
    End Class

    
    ''' <summary>
    ''' ClientBase creates and owns the channel that talks to the endpoint. Each message-level
    ''' method forwards to that channel. Each flat-argument overload packs its arguments, calls
    ''' through the interface, and unpacks the result. Close or dispose the client to release the
    ''' channel.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class TorralioCFDiServiceSoapClient
        Inherits System.ServiceModel.ClientBase(Of testWebService.ws.TorralioCFDiServiceSoap)
        Implements testWebService.ws.TorralioCFDiServiceSoap
        
        ''' <summary>
        ''' This reads the single endpoint configured for "ws.TorralioCFDiServiceSoap". It throws if
        ''' none or more than one is configured.
        ''' </summary>
        Public Sub New()
            ' Uses the endpoint configuration matched by the contract's ConfigurationName.
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Picks a named endpoint from configuration, for when several endpoints exist for this
        ''' contract.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Uses the binding from the named configuration, but replaces its address with the given
        ''' URI string.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' The same as the previous constructor, but takes an EndpointAddress, which can also carry
        ''' identity and headers.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Needs no configuration file. The caller supplies both the binding and the address.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Message-level form. It hands the request object straight to the channel and returns the
        ''' response object without change.
        ''' </summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function TorralioGenYaSelladoConArchivoTest(ByVal request As testWebService.ws.TorralioGenYaSelladoConArchivoTestRequest) As testWebService.ws.TorralioGenYaSelladoConArchivoTestResponse Implements testWebService.ws.TorralioCFDiServiceSoap.TorralioGenYaSelladoConArchivoTest
            Return MyBase.Channel.TorralioGenYaSelladoConArchivoTest(request)
        End Function
        
        ''' <summary>
        ''' Convenience overload. Its result is Nothing when the reply has no result element.
        ''' </summary>
        Public Function TorralioGenYaSelladoConArchivoTest(ByVal usuario As String, ByVal rfc As String, ByVal password As String, ByVal xml() As Byte) As testWebService.ws.ReturnTorralioWS
            ' The message and body are built separately because the Body field starts out as
            ' Nothing in the parameterless constructor.
            Dim inValue As testWebService.ws.TorralioGenYaSelladoConArchivoTestRequest = New testWebService.ws.TorralioGenYaSelladoConArchivoTestRequest
            inValue.Body = New testWebService.ws.TorralioGenYaSelladoConArchivoTestRequestBody
            inValue.Body.usuario = usuario
            inValue.Body.rfc = rfc
            inValue.Body.password = password
            inValue.Body.xml = xml
            ' The call goes through the interface cast rather than the Channel, so it uses the
            ' message-level implementation above. Any change made there also applies here.
            Dim retVal As testWebService.ws.TorralioGenYaSelladoConArchivoTestResponse = CType(Me,testWebService.ws.TorralioCFDiServiceSoap).TorralioGenYaSelladoConArchivoTest(inValue)
            ' If the reply message has no body, Body is Nothing and this access throws
            ' NullReferenceException.
            Return retVal.Body.TorralioGenYaSelladoConArchivoTestResult
        End Function
        
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function TorralioGenYaSelladoConArchivo(ByVal request As testWebService.ws.TorralioGenYaSelladoConArchivoRequest) As testWebService.ws.TorralioGenYaSelladoConArchivoResponse Implements testWebService.ws.TorralioCFDiServiceSoap.TorralioGenYaSelladoConArchivo
            Return MyBase.Channel.TorralioGenYaSelladoConArchivo(request)
        End Function
        
        ''' <summary>
        ''' This is the live counterpart of TorralioGenYaSelladoConArchivoTest, with the same
        ''' parameters and result type. Only the operation, and so the target, differs.
        ''' </summary>
        Public Function TorralioGenYaSelladoConArchivo(ByVal usuario As String, ByVal rfc As String, ByVal password As String, ByVal xml() As Byte) As testWebService.ws.ReturnTorralioWS
            ' Builds the request exactly as the ConArchivoTest overload does, but uses this
            ' operation's message types.
            Dim inValue As testWebService.ws.TorralioGenYaSelladoConArchivoRequest = New testWebService.ws.TorralioGenYaSelladoConArchivoRequest
            inValue.Body = New testWebService.ws.TorralioGenYaSelladoConArchivoRequestBody
            inValue.Body.usuario = usuario
            inValue.Body.rfc = rfc
            inValue.Body.password = password
            inValue.Body.xml = xml
            ' Routed through the interface method, like the other overloads, so both call paths
            ' share one channel call.
            Dim retVal As testWebService.ws.TorralioGenYaSelladoConArchivoResponse = CType(Me,testWebService.ws.TorralioCFDiServiceSoap).TorralioGenYaSelladoConArchivo(inValue)
            Return retVal.Body.TorralioGenYaSelladoConArchivoResult
        End Function
        
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function TorralioGenYaSelladoTest(ByVal request As testWebService.ws.TorralioGenYaSelladoTestRequest) As testWebService.ws.TorralioGenYaSelladoTestResponse Implements testWebService.ws.TorralioCFDiServiceSoap.TorralioGenYaSelladoTest
            Return MyBase.Channel.TorralioGenYaSelladoTest(request)
        End Function
        
        ''' <summary>
        ''' Takes the XML as a String, unlike the ConArchivo overloads, which take bytes.
        ''' </summary>
        Public Function TorralioGenYaSelladoTest(ByVal usuario As String, ByVal rfc As String, ByVal password As String, ByVal xml As String) As testWebService.ws.ReturnTorralioWS
            Dim inValue As testWebService.ws.TorralioGenYaSelladoTestRequest = New testWebService.ws.TorralioGenYaSelladoTestRequest
            inValue.Body = New testWebService.ws.TorralioGenYaSelladoTestRequestBody
            inValue.Body.usuario = usuario
            inValue.Body.rfc = rfc
            inValue.Body.password = password
            inValue.Body.xml = xml
            ' Dispatches through the interface to the message-level method above.
            Dim retVal As testWebService.ws.TorralioGenYaSelladoTestResponse = CType(Me,testWebService.ws.TorralioCFDiServiceSoap).TorralioGenYaSelladoTest(inValue)
            Return retVal.Body.TorralioGenYaSelladoTestResult
        End Function
        
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function TorralioGenYaSellado(ByVal request As testWebService.ws.TorralioGenYaSelladoRequest) As testWebService.ws.TorralioGenYaSelladoResponse Implements testWebService.ws.TorralioCFDiServiceSoap.TorralioGenYaSellado
            Return MyBase.Channel.TorralioGenYaSellado(request)
        End Function
        
        ''' <summary>
        ''' This is the live operation taking XML text. It shares ReturnTorralioWS with the others,
        ''' so result handling does not depend on which variant was called.
        ''' </summary>
        Public Function TorralioGenYaSellado(ByVal usuario As String, ByVal rfc As String, ByVal password As String, ByVal xml As String) As testWebService.ws.ReturnTorralioWS
            ' Same steps as the other overloads: build the message, fill all four body fields,
            ' then send it.
            Dim inValue As testWebService.ws.TorralioGenYaSelladoRequest = New testWebService.ws.TorralioGenYaSelladoRequest
            inValue.Body = New testWebService.ws.TorralioGenYaSelladoRequestBody
            inValue.Body.usuario = usuario
            inValue.Body.rfc = rfc
            inValue.Body.password = password
            inValue.Body.xml = xml
            ' The reply's Body must be present for the next line to read the result.
            Dim retVal As testWebService.ws.TorralioGenYaSelladoResponse = CType(Me,testWebService.ws.TorralioCFDiServiceSoap).TorralioGenYaSellado(inValue)
            Return retVal.Body.TorralioGenYaSelladoResult
        End Function
    End Class

    
    ''' <summary>
    ''' ConfigurationName is the contract name that endpoint configuration must use for the client
    ''' constructors to find it. The namespace must match the one in the message and body
    ''' attributes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="http://cfdi.einvoicews.torralio.com/", ConfigurationName:="ws.TorralioCFDiServiceSoap")>  _
    Public Interface TorralioCFDiServiceSoap
        
        ''' <summary>
        ''' Action sets the SOAP action header the service dispatches on. ReplyAction "*" accepts a
        ''' reply with any action.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://cfdi.einvoicews.torralio.com/TorralioGenYaSelladoConArchivoTest", ReplyAction:="*")>  _
        Function TorralioGenYaSelladoConArchivoTest(ByVal request As testWebService.ws.TorralioGenYaSelladoConArchivoTestRequest) As testWebService.ws.TorralioGenYaSelladoConArchivoTestResponse
        
        ''' <summary>
        ''' A distinct action from the Test variant, so the same message shape reaches a different
        ''' operation.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://cfdi.einvoicews.torralio.com/TorralioGenYaSelladoConArchivo", ReplyAction:="*")>  _
        Function TorralioGenYaSelladoConArchivo(ByVal request As testWebService.ws.TorralioGenYaSelladoConArchivoRequest) As testWebService.ws.TorralioGenYaSelladoConArchivoResponse
        
        ''' <summary>
        ''' Operation for XML text. Its request body declares xml as a String rather than bytes.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://cfdi.einvoicews.torralio.com/TorralioGenYaSelladoTest", ReplyAction:="*")>  _
        Function TorralioGenYaSelladoTest(ByVal request As testWebService.ws.TorralioGenYaSelladoTestRequest) As testWebService.ws.TorralioGenYaSelladoTestResponse
        
        ''' <summary>
        ''' Its action differs from the Test operation only by the suffix. Both operations share the
        ''' ReturnTorralioWS result.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://cfdi.einvoicews.torralio.com/TorralioGenYaSellado", ReplyAction:="*")>  _
        Function TorralioGenYaSellado(ByVal request As testWebService.ws.TorralioGenYaSelladoRequest) As testWebService.ws.TorralioGenYaSelladoResponse
    End Interface
End Namespace
