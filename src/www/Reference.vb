' A SOAP client exposes four remote operations: Timbrar, Autenticar, Cancelacion_1 and
' Cancelacion_2. Each one can be called in two ways: as a blocking call through Invoke, or as an
' asynchronous call through InvokeAsync that ends in a CompletedEvent carrying the event-args
' classes from CompletedEventArgs.vb. The endpoint URL comes from application settings. Default
' credentials are switched on automatically only for a localhost endpoint on a port of 1024 or
' above, and the Url and UseDefaultCredentials properties share a flag that decides whether a
' later URL change may switch them off again. The remaining classes are the XML-serialized request
' and response shapes, including an XML-DSig style signature structure passed to Cancelacion_2.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace www
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="WSVelladorPortBinding", [Namespace]:="http://wservicios/")>  _
    Partial Public Class WSVelladorService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callback for asynchronous Timbrar calls; created on the first TimbrarAsync
        ''' call and then reused for every later one.
        ''' </summary>
        Private TimbrarOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Completion callback for AutenticarAsync, created lazily the same way.
        ''' </summary>
        Private AutenticarOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Completion callback for Cancelacion_1Async, created lazily.
        ''' </summary>
        Private Cancelacion_1OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Completion callback for Cancelacion_2Async, created lazily.
        ''' </summary>
        Private Cancelacion_2OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the caller has set UseDefaultCredentials, or when the constructor found a
        ''' non-local URL; while it is False, the Url setter may turn default credentials off again.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' Goes through the shadowed Url setter; at this point MyBase.Url is still unset, so
            ' the local-service check there finds no local URL and changes nothing.
            Me.Url = My.MySettings.Default.TimbradoElviNia_mx_cydenor_www_WSVelladorService
            ' A localhost URL on a port of 1024 or above gets the current user's default
            ' credentials.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Setting through the shadowed property also sets
                ' useDefaultCredentialsSetExplicitly to True.
                Me.UseDefaultCredentials = true
                ' Must come after the line above, which set the flag; resetting it marks the
                ' credentials as automatic, so moving to a non-local URL later will switch them
                ' off.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a remote URL the flag is True from the start, so Url changes never alter
                ' credentials the caller chooses.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that changing the endpoint can undo the automatic localhost
        ''' credentials.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three must hold: the current URL is local, credentials were only enabled
                ' automatically, and the new URL is not local. For example, going from
                ' localhost:8080 to any other host switches default credentials off, while going
                ' from localhost:8080 to localhost:9090 leaves them on.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Uses MyBase so the explicit flag stays False; going through
                    ' Me.UseDefaultCredentials would mark it as set by the caller.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The URL is only replaced after the check, because the check reads the old value
                ' from MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property so that any assignment by a caller is recorded as explicit.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' After this, the Url setter never overrides the caller's choice.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event TimbrarCompleted As TimbrarCompletedEventHandler
        
        '''<remarks/>
        Public Event AutenticarCompleted As AutenticarCompletedEventHandler
        
        '''<remarks/>
        Public Event Cancelacion_1Completed As Cancelacion_1CompletedEventHandler
        
        '''<remarks/>
        Public Event Cancelacion_2Completed As Cancelacion_2CompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://wservicios/", ResponseNamespace:="http://wservicios/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Timbrar(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal cfd As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal token As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> wsTimbradoResponse
            ' The operation name and the order of the array must match this method's parameters,
            ' because Invoke serializes them by position; element 0 of the reply is the "return"
            ' element. Errors from the service are thrown here to the caller.
            Dim results() As Object = Me.Invoke("Timbrar", New Object() {cfd, token})
            Return CType(results(0),wsTimbradoResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub TimbrarAsync(ByVal cfd As String, ByVal token As String)
            ' Passes Nothing as userState, so this call has no caller token that CancelAsync could
            ' target.
            Me.TimbrarAsync(cfd, token, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub TimbrarAsync(ByVal cfd As String, ByVal token As String, ByVal userState As Object)
            ' Creates the callback delegate once and keeps it in the field, instead of building a
            ' new one on every call.
            If (Me.TimbrarOperationCompleted Is Nothing) Then
                Me.TimbrarOperationCompleted = AddressOf Me.OnTimbrarOperationCompleted
            End If
            ' Returns at once; the reply later arrives at OnTimbrarOperationCompleted with the
            ' same userState.
            Me.InvokeAsync("Timbrar", New Object() {cfd, token}, Me.TimbrarOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' arg is the InvokeCompletedEventArgs that InvokeAsync hands to the callback.
        ''' </summary>
        Private Sub OnTimbrarOperationCompleted(ByVal arg As Object)
            ' TimbrarCompletedEvent is the backing field VB creates for the event; with no
            ' subscribers, the result, including any error, is dropped without notice.
            If (Not (Me.TimbrarCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Copies results, error, cancellation flag and userState into the typed args,
                ' whose Result property later throws if Error or Cancelled is set.
                RaiseEvent TimbrarCompleted(Me, New TimbrarCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://wservicios/", ResponseNamespace:="http://wservicios/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Autenticar(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal usuario As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal contrasena As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> wsAutenticarResponse
            ' Same blocking pattern as Timbrar, with usuario and contrasena sent in that order.
            Dim results() As Object = Me.Invoke("Autenticar", New Object() {usuario, contrasena})
            Return CType(results(0),wsAutenticarResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AutenticarAsync(ByVal usuario As String, ByVal contrasena As String)
            ' Overload without caller state; forwards Nothing as userState.
            Me.AutenticarAsync(usuario, contrasena, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AutenticarAsync(ByVal usuario As String, ByVal contrasena As String, ByVal userState As Object)
            ' Creates the Autenticar callback on first use only.
            If (Me.AutenticarOperationCompleted Is Nothing) Then
                Me.AutenticarOperationCompleted = AddressOf Me.OnAutenticarOperationCompleted
            End If
            ' Returns at once; the reply is handled by OnAutenticarOperationCompleted.
            Me.InvokeAsync("Autenticar", New Object() {usuario, contrasena}, Me.AutenticarOperationCompleted, userState)
        End Sub
        
        Private Sub OnAutenticarOperationCompleted(ByVal arg As Object)
            ' Nothing is raised, and the outcome is lost, when AutenticarCompleted has no
            ' subscribers.
            If (Not (Me.AutenticarCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Result of these args is a wsAutenticarResponse.
                RaiseEvent AutenticarCompleted(Me, New AutenticarCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://wservicios/", ResponseNamespace:="http://wservicios/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Cancelacion_1(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal rfcEmisor As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal fecha As String, <System.Xml.Serialization.XmlElementAttribute("folios", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal folios() As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="base64Binary", IsNullable:=true)> ByVal publicKey() As Byte, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="base64Binary", IsNullable:=true)> ByVal privateKey() As Byte, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal token As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> wsCancelacionResponse
            ' Seven values in this fixed order; folios becomes one repeated "folios" element per
            ' entry, and publicKey and privateKey go as base64 text, or as nil elements when
            ' Nothing.
            Dim results() As Object = Me.Invoke("Cancelacion_1", New Object() {rfcEmisor, fecha, folios, publicKey, privateKey, password, token})
            Return CType(results(0),wsCancelacionResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Cancelacion_1Async(ByVal rfcEmisor As String, ByVal fecha As String, ByVal folios() As String, ByVal publicKey() As Byte, ByVal privateKey() As Byte, ByVal password As String, ByVal token As String)
            ' Forwards with Nothing as userState.
            Me.Cancelacion_1Async(rfcEmisor, fecha, folios, publicKey, privateKey, password, token, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Cancelacion_1Async(ByVal rfcEmisor As String, ByVal fecha As String, ByVal folios() As String, ByVal publicKey() As Byte, ByVal privateKey() As Byte, ByVal password As String, ByVal token As String, ByVal userState As Object)
            ' Creates the Cancelacion_1 callback on first use only.
            If (Me.Cancelacion_1OperationCompleted Is Nothing) Then
                Me.Cancelacion_1OperationCompleted = AddressOf Me.OnCancelacion_1OperationCompleted
            End If
            ' Same argument order as the blocking Cancelacion_1; the outcome arrives at
            ' OnCancelacion_1OperationCompleted.
            Me.InvokeAsync("Cancelacion_1", New Object() {rfcEmisor, fecha, folios, publicKey, privateKey, password, token}, Me.Cancelacion_1OperationCompleted, userState)
        End Sub
        
        Private Sub OnCancelacion_1OperationCompleted(ByVal arg As Object)
            ' With no subscribers to Cancelacion_1Completed, the outcome is dropped.
            If (Not (Me.Cancelacion_1CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args expose the wsCancelacionResponse through Result.
                RaiseEvent Cancelacion_1Completed(Me, New Cancelacion_1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://wservicios/", ResponseNamespace:="http://wservicios/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Cancelacion_2(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal rfcEmisor As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal fecha As String, <System.Xml.Serialization.XmlElementAttribute("folios", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal folios() As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal signatureType As SignatureType, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal token As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> wsCancelacionResponse
            ' Five values in order; signatureType is serialized as the SignatureType element tree
            ' with its SignatureValue, KeyInfo, KeyValue and RSAKeyValue parts.
            Dim results() As Object = Me.Invoke("Cancelacion_2", New Object() {rfcEmisor, fecha, folios, signatureType, token})
            Return CType(results(0),wsCancelacionResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Cancelacion_2Async(ByVal rfcEmisor As String, ByVal fecha As String, ByVal folios() As String, ByVal signatureType As SignatureType, ByVal token As String)
            ' Forwards with Nothing as userState.
            Me.Cancelacion_2Async(rfcEmisor, fecha, folios, signatureType, token, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Cancelacion_2Async(ByVal rfcEmisor As String, ByVal fecha As String, ByVal folios() As String, ByVal signatureType As SignatureType, ByVal token As String, ByVal userState As Object)
            ' Creates the Cancelacion_2 callback on first use only.
            If (Me.Cancelacion_2OperationCompleted Is Nothing) Then
                Me.Cancelacion_2OperationCompleted = AddressOf Me.OnCancelacion_2OperationCompleted
            End If
            ' Same argument order as the blocking Cancelacion_2; the outcome arrives at
            ' OnCancelacion_2OperationCompleted.
            Me.InvokeAsync("Cancelacion_2", New Object() {rfcEmisor, fecha, folios, signatureType, token}, Me.Cancelacion_2OperationCompleted, userState)
        End Sub
        
        Private Sub OnCancelacion_2OperationCompleted(ByVal arg As Object)
            ' With no subscribers to Cancelacion_2Completed, the outcome is dropped.
            If (Not (Me.Cancelacion_2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Result of these args is the same wsCancelacionResponse type that Cancelacion_1
                ' returns.
                RaiseEvent Cancelacion_2Completed(Me, New Cancelacion_2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' userState must be the same object that was passed to the Async call to cancel; calls
            ' started through the overloads without userState carry Nothing.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether a URL counts as local for the credential rules in the constructor and
        ''' the Url setter.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' An absent URL counts as not local, which is what the constructor's first Url
            ' assignment meets.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed URL makes the Uri constructor throw UriFormatException,
            ' which then surfaces from the constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Both the port and the host are required: "localhost:8080" gives True, while
            ' "localhost" with the default port 80 gives False, because 80 is below 1024; the host
            ' match ignores case.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34209"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wservicios/")>  _
    Partial Public Class wsTimbradoResponse
        
        ''' <summary>
        ''' cfdi, codigo and mensaje are read from unqualified child elements of the Timbrar reply.
        ''' </summary>
        Private cfdiField As String
        
        ''' <summary>
        ''' An Integer, so a reply that omits codigo leaves it at 0.
        ''' </summary>
        Private codigoField As Integer
        
        Private mensajeField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property cfdi() As String
            Get
                Return Me.cfdiField
            End Get
            Set
                Me.cfdiField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property codigo() As Integer
            Get
                Return Me.codigoField
            End Get
            Set
                Me.codigoField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property mensaje() As String
            Get
                Return Me.mensajeField
            End Get
            Set
                Me.mensajeField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34209"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wservicios/")>  _
    Partial Public Class wsAutenticarResponse
        
        ''' <summary>
        ''' token, codigo and mensaje come from the Autenticar reply.
        ''' </summary>
        Private tokenField As String
        
        Private codigoField As Integer
        
        Private mensajeField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property token() As String
            Get
                Return Me.tokenField
            End Get
            Set
                Me.tokenField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property codigo() As Integer
            Get
                Return Me.codigoField
            End Get
            Set
                Me.codigoField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property mensaje() As String
            Get
                Return Me.mensajeField
            End Get
            Set
                Me.mensajeField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34209"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wservicios/")>  _
    Partial Public Class wsCancelacionResponse
        
        ''' <summary>
        ''' acuse, codigo and mensaje come from the reply of either cancellation operation.
        ''' </summary>
        Private acuseField As String
        
        Private codigoField As Integer
        
        Private mensajeField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property acuse() As String
            Get
                Return Me.acuseField
            End Get
            Set
                Me.acuseField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property codigo() As Integer
            Get
                Return Me.codigoField
            End Get
            Set
                Me.codigoField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property mensaje() As String
            Get
                Return Me.mensajeField
            End Get
            Set
                Me.mensajeField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34209"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
    Partial Public Class KeyValueType
        
        ''' <summary>
        ''' Zero or more RSAKeyValue child elements; Nothing when none are present.
        ''' </summary>
        Private rSAKeyValueField() As RSAKeyValueType
        
        ''' <summary>
        ''' With XmlText, any character content mixed in between the child elements is collected
        ''' here, one entry per text run.
        ''' </summary>
        Private textField() As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("RSAKeyValue")>  _
        Public Property RSAKeyValue() As RSAKeyValueType()
            Get
                Return Me.rSAKeyValueField
            End Get
            Set
                Me.rSAKeyValueField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlTextAttribute()>  _
        Public Property Text() As String()
            Get
                Return Me.textField
            End Get
            Set
                Me.textField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34209"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
    Partial Public Class SignatureType
        
        ''' <summary>
        ''' Sent as base64 text in the SignatureValue element.
        ''' </summary>
        Private signatureValueField() As Byte
        
        ''' <summary>
        ''' Optional; when Nothing, the serializer writes no KeyInfo element.
        ''' </summary>
        Private keyInfoField As KeyInfoType
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public Property SignatureValue() As Byte()
            Get
                Return Me.signatureValueField
            End Get
            Set
                Me.signatureValueField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property KeyInfo() As KeyInfoType
            Get
                Return Me.keyInfoField
            End Get
            Set
                Me.keyInfoField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34209"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
    Partial Public Class KeyInfoType
        
        ''' <summary>
        ''' The single KeyValue child, whose RSAKeyValue entries carry the public key parts.
        ''' </summary>
        Private keyValueField As KeyValueType
        
        '''<remarks/>
        Public Property KeyValue() As KeyValueType
            Get
                Return Me.keyValueField
            End Get
            Set
                Me.keyValueField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34209"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
    Partial Public Class RSAKeyValueType
        
        ''' <summary>
        ''' The RSA modulus bytes, sent as base64.
        ''' </summary>
        Private modulusField() As Byte
        
        ''' <summary>
        ''' The RSA public exponent bytes, sent as base64.
        ''' </summary>
        Private exponentField() As Byte
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public Property Modulus() As Byte()
            Get
                Return Me.modulusField
            End Get
            Set
                Me.modulusField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public Property Exponent() As Byte()
            Get
                Return Me.exponentField
            End Get
            Set
                Me.exponentField = value
            End Set
        End Property
    End Class
End Namespace
