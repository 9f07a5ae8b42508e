' Wraps a SOAP service with four operations, each of which takes a user, an rfc, a password and an
' xml payload, and returns a ReturnTorralioWS result. The interface declares the contract with
' message-typed requests and responses. The client class implements it by forwarding to a WCF
' channel. For each operation the client also offers a flat overload that packs the four arguments
' into a request Body, calls the message-typed method through the interface, and unwraps the
' single result field. The two ConArchivo operations send xml as a Byte array, while the other two
' send it as a String.
Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports System.ServiceModel
Imports System.ServiceModel.Channels
Imports System.Xml.Serialization

Namespace testWebService.ws
    
    ''' <summary>
    ''' The service contract consumed by WCF. ConfigurationName is the key an endpoint element in
    ''' the application configuration must use to bind to this contract.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(Namespace:="http://cfdi.einvoicews.torralio.com/", ConfigurationName:="ws.TorralioCFDiServiceSoap")>  _
    Public Interface TorralioCFDiServiceSoap
        
        ''' <summary>
        ''' ReplyAction "*" makes the channel accept a reply whatever its action header says, so
        ''' only the response body shape matters when deserializing.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://cfdi.einvoicews.torralio.com/TorralioGenYaSelladoConArchivoTest", ReplyAction:="*")>  _
        Function TorralioGenYaSelladoConArchivoTest(ByVal request As TorralioGenYaSelladoConArchivoTestRequest) As TorralioGenYaSelladoConArchivoTestResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://cfdi.einvoicews.torralio.com/TorralioGenYaSelladoConArchivo", ReplyAction:="*")>  _
        Function TorralioGenYaSelladoConArchivo(ByVal request As TorralioGenYaSelladoConArchivoRequest) As TorralioGenYaSelladoConArchivoResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://cfdi.einvoicews.torralio.com/TorralioGenYaSelladoTest", ReplyAction:="*")>  _
        Function TorralioGenYaSelladoTest(ByVal request As TorralioGenYaSelladoTestRequest) As TorralioGenYaSelladoTestResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://cfdi.einvoicews.torralio.com/TorralioGenYaSellado", ReplyAction:="*")>  _
        Function TorralioGenYaSellado(ByVal request As TorralioGenYaSelladoRequest) As TorralioGenYaSelladoResponse
    End Interface
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class TorralioCFDiServiceSoapClient
        Inherits System.ServiceModel.ClientBase(Of TorralioCFDiServiceSoap)
        Implements TorralioCFDiServiceSoap
        
        ''' <summary>
        ''' Takes binding and address from the single endpoint configured for this contract.
        ''' ClientBase throws InvalidOperationException when no such endpoint exists, or when more
        ''' than one exists without a name to choose between them.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Selects one named endpoint element from configuration, which is needed when several
        ''' endpoints are configured for the same contract.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Uses the binding from the named configuration element but overrides its address with the
        ''' given URI string.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Needs no configuration at all, since both binding and address are supplied in code.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Hidden from normal IntelliSense. It sends an already built request message unchanged
        ''' through the underlying channel, which ClientBase creates on first use.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function TorralioGenYaSelladoConArchivoTest(ByVal request As TorralioGenYaSelladoConArchivoTestRequest) As TorralioGenYaSelladoConArchivoTestResponse Implements TorralioCFDiServiceSoap.TorralioGenYaSelladoConArchivoTest
            Return MyBase.Channel.TorralioGenYaSelladoConArchivoTest(request)
        End Function
        
        ''' <summary>
        ''' Builds a fresh request and body on each call. Null arguments are stored as given and are
        ''' not checked here.
        ''' </summary>
        Public Function TorralioGenYaSelladoConArchivoTest(ByVal usuario As String, ByVal rfc As String, ByVal password As String, ByVal xml() As Byte) As ReturnTorralioWS
            Dim inValue As TorralioGenYaSelladoConArchivoTestRequest = New TorralioGenYaSelladoConArchivoTestRequest()
            inValue.Body = New TorralioGenYaSelladoConArchivoTestRequestBody()
            inValue.Body.usuario = usuario
            inValue.Body.rfc = rfc
            inValue.Body.password = password
            inValue.Body.xml = xml
            ' Casting to the interface selects the message-typed implementation rather than this
            ' overload, so the call reaches the channel. If the reply carries no Body, the next
            ' line throws NullReferenceException.
            Dim retVal As TorralioGenYaSelladoConArchivoTestResponse = CType(Me,TorralioCFDiServiceSoap).TorralioGenYaSelladoConArchivoTest(inValue)
            Return retVal.Body.TorralioGenYaSelladoConArchivoTestResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function TorralioGenYaSelladoConArchivo(ByVal request As TorralioGenYaSelladoConArchivoRequest) As TorralioGenYaSelladoConArchivoResponse Implements TorralioCFDiServiceSoap.TorralioGenYaSelladoConArchivo
            Return MyBase.Channel.TorralioGenYaSelladoConArchivo(request)
        End Function
        
        ''' <summary>
        ''' Same packing as the Test variant above but bound to a different SOAP action. Here xml is
        ''' raw bytes, so the caller is responsible for its encoding.
        ''' </summary>
        Public Function TorralioGenYaSelladoConArchivo(ByVal usuario As String, ByVal rfc As String, ByVal password As String, ByVal xml() As Byte) As ReturnTorralioWS
            Dim inValue As TorralioGenYaSelladoConArchivoRequest = New TorralioGenYaSelladoConArchivoRequest()
            inValue.Body = New TorralioGenYaSelladoConArchivoRequestBody()
            inValue.Body.usuario = usuario
            inValue.Body.rfc = rfc
            inValue.Body.password = password
            inValue.Body.xml = xml
            Dim retVal As TorralioGenYaSelladoConArchivoResponse = CType(Me,TorralioCFDiServiceSoap).TorralioGenYaSelladoConArchivo(inValue)
            Return retVal.Body.TorralioGenYaSelladoConArchivoResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function TorralioGenYaSelladoTest(ByVal request As TorralioGenYaSelladoTestRequest) As TorralioGenYaSelladoTestResponse Implements TorralioCFDiServiceSoap.TorralioGenYaSelladoTest
            Return MyBase.Channel.TorralioGenYaSelladoTest(request)
        End Function
        
        ''' <summary>
        ''' Unlike the ConArchivo pair, xml here is a String, so the payload travels as text inside
        ''' the SOAP body.
        ''' </summary>
        Public Function TorralioGenYaSelladoTest(ByVal usuario As String, ByVal rfc As String, ByVal password As String, ByVal xml As String) As ReturnTorralioWS
            Dim inValue As TorralioGenYaSelladoTestRequest = New TorralioGenYaSelladoTestRequest()
            inValue.Body = New TorralioGenYaSelladoTestRequestBody()
            inValue.Body.usuario = usuario
            inValue.Body.rfc = rfc
            inValue.Body.password = password
            inValue.Body.xml = xml
            ' Any fault or transport error raised by the channel propagates out of this call
            ' unchanged, because no exception handling exists on this path.
            Dim retVal As TorralioGenYaSelladoTestResponse = CType(Me,TorralioCFDiServiceSoap).TorralioGenYaSelladoTest(inValue)
            Return retVal.Body.TorralioGenYaSelladoTestResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function TorralioGenYaSellado(ByVal request As TorralioGenYaSelladoRequest) As TorralioGenYaSelladoResponse Implements TorralioCFDiServiceSoap.TorralioGenYaSellado
            Return MyBase.Channel.TorralioGenYaSellado(request)
        End Function
        
        ''' <summary>
        ''' Builds and sends the same fields as the test overload but bound to a different SOAP
        ''' action, and returns only the result field from the response body.
        ''' </summary>
        Public Function TorralioGenYaSellado(ByVal usuario As String, ByVal rfc As String, ByVal password As String, ByVal xml As String) As ReturnTorralioWS
            Dim inValue As TorralioGenYaSelladoRequest = New TorralioGenYaSelladoRequest()
            inValue.Body = New TorralioGenYaSelladoRequestBody()
            inValue.Body.usuario = usuario
            inValue.Body.rfc = rfc
            inValue.Body.password = password
            inValue.Body.xml = xml
            Dim retVal As TorralioGenYaSelladoResponse = CType(Me,TorralioCFDiServiceSoap).TorralioGenYaSellado(inValue)
            Return retVal.Body.TorralioGenYaSelladoResult
        End Function
    End Class
End Namespace
