' Wraps a remote SOAP service so callers can call nine operations, each either blocking or
' asynchronous with a completion event. A blocking function packs its arguments into an object
' array in signature order and passes it to the base class Invoke. It then reads element 0 of the
' result array as the return value and, where the operation has a ByRef strReturn, element 1 as
' the new strReturn. An async method starts the same call through InvokeAsync with a cached
' callback delegate; when the call finishes, that callback wraps the outcome in an
' operation-specific event args object and raises the matching public event. The shadowed Url and
' UseDefaultCredentials properties share one flag, so default credentials switched on for a local
' endpoint are switched off when the URL moves elsewhere, unless the caller set them directly.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace wsGalviDorSendMail

    ''' <summary>
    ''' Inherits all transport, serialization and async bookkeeping from SoapHttpClientProtocol; the
    ''' binding name and namespace here must match the service description the server publishes.
    ''' DebuggerStepThrough makes the debugger step over these members instead of into them.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="file_managerSoap", [Namespace]:="http://localhost/selvozo/webservices/ZalteNiaChat4Skype/file_manager"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class file_manager
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Each of the nine OperationCompleted fields holds the delegate handed to InvokeAsync for
        ''' one operation. The field stays Nothing until the first async call of that operation, is
        ''' created once, and is then reused by every later call on this instance.
        ''' </summary>
        Private SendNewKeysUploadedFileOperationCompleted As System.Threading.SendOrPostCallback

        Private SendEmailUploadedFileNoSaveAttachmentOperationCompleted As System.Threading.SendOrPostCallback

        Private SendEmailUploadedFileOperationCompleted As System.Threading.SendOrPostCallback

        Private SendEmailUploadedFileNoExistAttachmentOperationCompleted As System.Threading.SendOrPostCallback

        Private SendWebStreamUploadedFileOperationCompleted As System.Threading.SendOrPostCallback

        Private ReceiveKeysWebStreamOperationCompleted As System.Threading.SendOrPostCallback

        Private UploadFileOperationCompleted As System.Threading.SendOrPostCallback

        Private ControllaAbbonamentoCryptoToolsOperationCompleted As System.Threading.SendOrPostCallback

        Private ControllaAbbonamentoCryptoUtilityOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' False only when the constructor itself switched default credentials on for a local URL;
        ''' True when the constructor saw a non-local URL or once a caller assigns
        ''' UseDefaultCredentials. While False, the Url setter may switch default credentials back
        ''' off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean

        ''' <summary>
        ''' Takes the endpoint from application settings, so changing the target service needs only
        ''' a settings change. Assigning Me.Url goes through the shadowed setter below while the
        ''' flag still has its default of False.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = My.MySettings.Default.MellaRioDLL_wsGalviDorSendMail_file_manager
            ' A local endpoint gets the current user's default credentials automatically, in case
            ' the service asks for Windows authentication.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This goes through the shadowed setter, which sets the flag to True, so the next
                ' line must follow it to mark the choice as automatic rather than the caller's.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local endpoint counts as an explicit choice, so later Url changes never
                ' alter the credentials setting.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub

        ''' <summary>
        ''' Shadows the base Url so a change of endpoint can also undo the automatic credential
        ''' choice made in the constructor.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold: the current URL is local, credentials were
                ' switched on only by the constructor, and the new URL is not local. Example:
                ' built against the local host on port 8080, then pointed at another host, default
                ' credentials are cleared; pointed at the local host on port 9000 instead, they
                ' are kept.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so the flag stays False; going through the
                    ' shadowed setter would mark it explicit. Nothing switches credentials back on
                    ' if the URL later returns to a local one.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property

        ''' <summary>
        ''' Any assignment, even of the value already in place, counts as the caller's own choice
        ''' and stops the Url setter from changing credentials from then on.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property

        ''' <summary>
        ''' Each of the nine Completed events is raised only from its matching
        ''' OnXxxOperationCompleted handler, once per async call, whether the call succeeded, failed
        ''' or was cancelled.
        ''' </summary>
        Public Event SendNewKeysUploadedFileCompleted As SendNewKeysUploadedFileCompletedEventHandler

        Public Event SendEmailUploadedFileNoSaveAttachmentCompleted As SendEmailUploadedFileNoSaveAttachmentCompletedEventHandler

        Public Event SendEmailUploadedFileCompleted As SendEmailUploadedFileCompletedEventHandler

        Public Event SendEmailUploadedFileNoExistAttachmentCompleted As SendEmailUploadedFileNoExistAttachmentCompletedEventHandler

        Public Event SendWebStreamUploadedFileCompleted As SendWebStreamUploadedFileCompletedEventHandler

        Public Event ReceiveKeysWebStreamCompleted As ReceiveKeysWebStreamCompletedEventHandler

        Public Event UploadFileCompleted As UploadFileCompletedEventHandler

        Public Event ControllaAbbonamentoCryptoToolsCompleted As ControllaAbbonamentoCryptoToolsCompletedEventHandler

        Public Event ControllaAbbonamentoCryptoUtilityCompleted As ControllaAbbonamentoCryptoUtilityCompletedEventHandler

        ''' <summary>
        ''' The SOAP action, request and response namespaces and the wrapped literal style must
        ''' match what the server expects. The base class looks up this metadata by the method name
        ''' passed to Invoke, so that string must equal the function name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://localhost/selvozo/webservices/ZalteNiaChat4Skype/file_manager/SendNewK"& _ 
            "eysUploadedFile", RequestNamespace:="http://localhost/selvozo/webservices/ZalteNiaChat4Skype/file_manager", ResponseNamespace:="http://localhost/selvozo/webservices/ZalteNiaChat4Skype/file_manager", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SendNewKeysUploadedFile(ByVal strUserName As String, ByVal strPassword As String, ByVal strFileName As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal objFile() As Byte, ByRef strReturn As String, ByVal SubDirectory As String) As Boolean
            ' strReturn is sent as an input and read back, making it an in/out value on the wire;
            ' the array order must equal the parameter order of the function.
            Dim results() As Object = Me.Invoke("SendNewKeysUploadedFile", New Object() {strUserName, strPassword, strFileName, objFile, strReturn, SubDirectory})
            ' Element 1 carries the server's new strReturn and element 0 the return value;
            ' swapping these casts would fail at run time.
            strReturn = CType(results(1),String)
            Return CType(results(0),Boolean)
        End Function

        ''' <summary>
        ''' Shorthand that starts the call with no userState. Here strReturn is ByVal, so the
        ''' server's new value reaches the caller only through the completion event args, never
        ''' through the caller's variable.
        ''' </summary>
        Public Overloads Sub SendNewKeysUploadedFileAsync(ByVal strUserName As String, ByVal strPassword As String, ByVal strFileName As String, ByVal objFile() As Byte, ByVal strReturn As String, ByVal SubDirectory As String)
            Me.SendNewKeysUploadedFileAsync(strUserName, strPassword, strFileName, objFile, strReturn, SubDirectory, Nothing)
        End Sub

        ''' <summary>
        ''' A non-Nothing userState identifies this call for CancelAsync and comes back in the event
        ''' args. InvokeAsync rejects a userState that is already in use by a call still pending.
        ''' </summary>
        Public Overloads Sub SendNewKeysUploadedFileAsync(ByVal strUserName As String, ByVal strPassword As String, ByVal strFileName As String, ByVal objFile() As Byte, ByVal strReturn As String, ByVal SubDirectory As String, ByVal userState As Object)
            ' Creates the callback delegate only on first use; later calls reuse the same
            ' delegate.
            If (Me.SendNewKeysUploadedFileOperationCompleted Is Nothing) Then
                Me.SendNewKeysUploadedFileOperationCompleted = AddressOf Me.OnSendNewKeysUploadedFileOperationCompleted
            End If
            Me.InvokeAsync("SendNewKeysUploadedFile", New Object() {strUserName, strPassword, strFileName, objFile, strReturn, SubDirectory}, Me.SendNewKeysUploadedFileOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' The base class passes an InvokeCompletedEventArgs as arg. Its results array has the same
        ''' layout the blocking function reads.
        ''' </summary>
        Private Sub OnSendNewKeysUploadedFileOperationCompleted(ByVal arg As Object)
            ' Tests the event's backing delegate so the event args object is built only when a
            ' handler is attached.
            If (Not (Me.SendNewKeysUploadedFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SendNewKeysUploadedFileCompleted(Me, New SendNewKeysUploadedFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://localhost/selvozo/webservices/ZalteNiaChat4Skype/file_manager/SendEmail"& _ 
            "UploadedFileNoSaveAttachment", RequestNamespace:="http://localhost/selvozo/webservices/ZalteNiaChat4Skype/file_manager", ResponseNamespace:="http://localhost/selvozo/webservices/ZalteNiaChat4Skype/file_manager", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SendEmailUploadedFileNoSaveAttachment(ByVal strUserName As String, ByVal strPassword As String, ByVal strFileName As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal objFile() As Byte, ByRef strReturn As String, ByVal emailFROM As String, ByVal emailTO As String, ByVal emailSUBJECT As String, ByVal emailBODY As String, ByVal SkypeUserLoggedHandle As String) As String
            ' Same packing as the other calls, but this operation has no SubDirectory and adds the
            ' sender, recipient, subject, body and a handle string; element 0 is a String, not a
            ' Boolean.
            Dim results() As Object = Me.Invoke("SendEmailUploadedFileNoSaveAttachment", New Object() {strUserName, strPassword, strFileName, objFile, strReturn, emailFROM, emailTO, emailSUBJECT, emailBODY, SkypeUserLoggedHandle})
            strReturn = CType(results(1),String)
            Return CType(results(0),String)
        End Function

        ''' <summary>
        ''' Forwards with a Nothing userState, so this call cannot be singled out for cancellation.
        ''' </summary>
        Public Overloads Sub SendEmailUploadedFileNoSaveAttachmentAsync(ByVal strUserName As String, ByVal strPassword As String, ByVal strFileName As String, ByVal objFile() As Byte, ByVal strReturn As String, ByVal emailFROM As String, ByVal emailTO As String, ByVal emailSUBJECT As String, ByVal emailBODY As String, ByVal SkypeUserLoggedHandle As String)
            Me.SendEmailUploadedFileNoSaveAttachmentAsync(strUserName, strPassword, strFileName, objFile, strReturn, emailFROM, emailTO, emailSUBJECT, emailBODY, SkypeUserLoggedHandle, Nothing)
        End Sub

        ''' <summary>
        ''' Follows the same lazy-delegate and InvokeAsync pattern as the first operation, with this
        ''' operation's ten arguments in signature order.
        ''' </summary>
        Public Overloads Sub SendEmailUploadedFileNoSaveAttachmentAsync(ByVal strUserName As String, ByVal strPassword As String, ByVal strFileName As String, ByVal objFile() As Byte, ByVal strReturn As String, ByVal emailFROM As String, ByVal emailTO As String, ByVal emailSUBJECT As String, ByVal emailBODY As String, ByVal SkypeUserLoggedHandle As String, ByVal userState As Object)
            If (Me.SendEmailUploadedFileNoSaveAttachmentOperationCompleted Is Nothing) Then
                Me.SendEmailUploadedFileNoSaveAttachmentOperationCompleted = AddressOf Me.OnSendEmailUploadedFileNoSaveAttachmentOperationCompleted
            End If
            Me.InvokeAsync("SendEmailUploadedFileNoSaveAttachment", New Object() {strUserName, strPassword, strFileName, objFile, strReturn, emailFROM, emailTO, emailSUBJECT, emailBODY, SkypeUserLoggedHandle}, Me.SendEmailUploadedFileNoSaveAttachmentOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Wraps the completion results for this operation's event only when a handler is attached.
        ''' </summary>
        Private Sub OnSendEmailUploadedFileNoSaveAttachmentOperationCompleted(ByVal arg As Object)
            If (Not (Me.SendEmailUploadedFileNoSaveAttachmentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SendEmailUploadedFileNoSaveAttachmentCompleted(Me, New SendEmailUploadedFileNoSaveAttachmentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://localhost/selvozo/webservices/ZalteNiaChat4Skype/file_manager/SendEmail"& _ 
            "UploadedFile", RequestNamespace:="http://localhost/selvozo/webservices/ZalteNiaChat4Skype/file_manager", ResponseNamespace:="http://localhost/selvozo/webservices/ZalteNiaChat4Skype/file_manager", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SendEmailUploadedFile(ByVal strUserName As String, ByVal strPassword As String, ByVal strFileName As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal objFile() As Byte, ByRef strReturn As String, ByVal SubDirectory As String, ByVal emailFROM As String, ByVal emailTO As String, ByVal emailSUBJECT As String, ByVal emailBODY As String) As Boolean
            ' Combines the upload fields (file name, bytes, SubDirectory) with the mail fields;
            ' the array order must match the signature, as the server reads the parameters in that
            ' order.
            Dim results() As Object = Me.Invoke("SendEmailUploadedFile", New Object() {strUserName, strPassword, strFileName, objFile, strReturn, SubDirectory, emailFROM, emailTO, emailSUBJECT, emailBODY})
            strReturn = CType(results(1),String)
            Return CType(results(0),Boolean)
        End Function

        ''' <summary>
        ''' Starts the call with no userState; the updated strReturn reaches the caller only through
        ''' the event args.
        ''' </summary>
        Public Overloads Sub SendEmailUploadedFileAsync(ByVal strUserName As String, ByVal strPassword As String, ByVal strFileName As String, ByVal objFile() As Byte, ByVal strReturn As String, ByVal SubDirectory As String, ByVal emailFROM As String, ByVal emailTO As String, ByVal emailSUBJECT As String, ByVal emailBODY As String)
            Me.SendEmailUploadedFileAsync(strUserName, strPassword, strFileName, objFile, strReturn, SubDirectory, emailFROM, emailTO, emailSUBJECT, emailBODY, Nothing)
        End Sub

        ''' <summary>
        ''' Reuses the cached delegate for this operation after the first call, then starts the
        ''' request with the caller's userState.
        ''' </summary>
        Public Overloads Sub SendEmailUploadedFileAsync(ByVal strUserName As String, ByVal strPassword As String, ByVal strFileName As String, ByVal objFile() As Byte, ByVal strReturn As String, ByVal SubDirectory As String, ByVal emailFROM As String, ByVal emailTO As String, ByVal emailSUBJECT As String, ByVal emailBODY As String, ByVal userState As Object)
            If (Me.SendEmailUploadedFileOperationCompleted Is Nothing) Then
                Me.SendEmailUploadedFileOperationCompleted = AddressOf Me.OnSendEmailUploadedFileOperationCompleted
            End If
            Me.InvokeAsync("SendEmailUploadedFile", New Object() {strUserName, strPassword, strFileName, objFile, strReturn, SubDirectory, emailFROM, emailTO, emailSUBJECT, emailBODY}, Me.SendEmailUploadedFileOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Raises SendEmailUploadedFileCompleted only when a handler is attached; error and
        ''' cancellation are passed through in the event args as well.
        ''' </summary>
        Private Sub OnSendEmailUploadedFileOperationCompleted(ByVal arg As Object)
            If (Not (Me.SendEmailUploadedFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SendEmailUploadedFileCompleted(Me, New SendEmailUploadedFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://localhost/selvozo/webservices/ZalteNiaChat4Skype/file_manager/SendEmail"& _ 
            "UploadedFileNoExistAttachment", RequestNamespace:="http://localhost/selvozo/webservices/ZalteNiaChat4Skype/file_manager", ResponseNamespace:="http://localhost/selvozo/webservices/ZalteNiaChat4Skype/file_manager", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SendEmailUploadedFileNoExistAttachment(ByVal strUserName As String, ByVal strPassword As String, ByRef strReturn As String, ByVal emailFROM As String, ByVal emailTO As String, ByVal emailSUBJECT As String, ByVal emailBODY As String) As Boolean
            ' Sends no file name or bytes at all, only credentials, the in/out strReturn and the
            ' mail fields.
            Dim results() As Object = Me.Invoke("SendEmailUploadedFileNoExistAttachment", New Object() {strUserName, strPassword, strReturn, emailFROM, emailTO, emailSUBJECT, emailBODY})
            strReturn = CType(results(1),String)
            Return CType(results(0),Boolean)
        End Function

        ''' <summary>
        ''' Starts the call without a userState; there is no file payload to encode here.
        ''' </summary>
        Public Overloads Sub SendEmailUploadedFileNoExistAttachmentAsync(ByVal strUserName As String, ByVal strPassword As String, ByVal strReturn As String, ByVal emailFROM As String, ByVal emailTO As String, ByVal emailSUBJECT As String, ByVal emailBODY As String)
            Me.SendEmailUploadedFileNoExistAttachmentAsync(strUserName, strPassword, strReturn, emailFROM, emailTO, emailSUBJECT, emailBODY, Nothing)
        End Sub

        ''' <summary>
        ''' The array has seven elements, one fewer than the parameters, because userState goes to
        ''' InvokeAsync and never to the server.
        ''' </summary>
        Public Overloads Sub SendEmailUploadedFileNoExistAttachmentAsync(ByVal strUserName As String, ByVal strPassword As String, ByVal strReturn As String, ByVal emailFROM As String, ByVal emailTO As String, ByVal emailSUBJECT As String, ByVal emailBODY As String, ByVal userState As Object)
            If (Me.SendEmailUploadedFileNoExistAttachmentOperationCompleted Is Nothing) Then
                Me.SendEmailUploadedFileNoExistAttachmentOperationCompleted = AddressOf Me.OnSendEmailUploadedFileNoExistAttachmentOperationCompleted
            End If
            Me.InvokeAsync("SendEmailUploadedFileNoExistAttachment", New Object() {strUserName, strPassword, strReturn, emailFROM, emailTO, emailSUBJECT, emailBODY}, Me.SendEmailUploadedFileNoExistAttachmentOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Builds the event args from the same results array that the blocking call reads: element
        ''' 0 a Boolean, element 1 strReturn.
        ''' </summary>
        Private Sub OnSendEmailUploadedFileNoExistAttachmentOperationCompleted(ByVal arg As Object)
            If (Not (Me.SendEmailUploadedFileNoExistAttachmentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SendEmailUploadedFileNoExistAttachmentCompleted(Me, New SendEmailUploadedFileNoExistAttachmentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://localhost/selvozo/webservices/ZalteNiaChat4Skype/file_manager/SendWebS"& _ 
            "treamUploadedFile", RequestNamespace:="http://localhost/selvozo/webservices/ZalteNiaChat4Skype/file_manager", ResponseNamespace:="http://localhost/selvozo/webservices/ZalteNiaChat4Skype/file_manager", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SendWebStreamUploadedFile(ByVal strUserName As String, ByVal strPassword As String, ByVal strFileName As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal objFile() As Byte, ByRef strReturn As String, ByVal SubDirectory As String, ByVal strFileNameDestination As String) As String
            ' Sends both a source name and a destination name along with the bytes; element 0 is a
            ' String result and element 1 the new strReturn.
            Dim results() As Object = Me.Invoke("SendWebStreamUploadedFile", New Object() {strUserName, strPassword, strFileName, objFile, strReturn, SubDirectory, strFileNameDestination})
            strReturn = CType(results(1),String)
            Return CType(results(0),String)
        End Function

        ''' <summary>
        ''' Starts the call with no userState; the file bytes are encoded as base64 only in the
        ''' blocking form's signature, which carries the XmlElement attribute.
        ''' </summary>
        Public Overloads Sub SendWebStreamUploadedFileAsync(ByVal strUserName As String, ByVal strPassword As String, ByVal strFileName As String, ByVal objFile() As Byte, ByVal strReturn As String, ByVal SubDirectory As String, ByVal strFileNameDestination As String)
            Me.SendWebStreamUploadedFileAsync(strUserName, strPassword, strFileName, objFile, strReturn, SubDirectory, strFileNameDestination, Nothing)
        End Sub

        ''' <summary>
        ''' Same cached-delegate pattern; the delegate field is shared by every async call of this
        ''' operation on this instance.
        ''' </summary>
        Public Overloads Sub SendWebStreamUploadedFileAsync(ByVal strUserName As String, ByVal strPassword As String, ByVal strFileName As String, ByVal objFile() As Byte, ByVal strReturn As String, ByVal SubDirectory As String, ByVal strFileNameDestination As String, ByVal userState As Object)
            If (Me.SendWebStreamUploadedFileOperationCompleted Is Nothing) Then
                Me.SendWebStreamUploadedFileOperationCompleted = AddressOf Me.OnSendWebStreamUploadedFileOperationCompleted
            End If
            Me.InvokeAsync("SendWebStreamUploadedFile", New Object() {strUserName, strPassword, strFileName, objFile, strReturn, SubDirectory, strFileNameDestination}, Me.SendWebStreamUploadedFileOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Hands the completed result to SendWebStreamUploadedFileCompleted handlers, if any are
        ''' attached.
        ''' </summary>
        Private Sub OnSendWebStreamUploadedFileOperationCompleted(ByVal arg As Object)
            If (Not (Me.SendWebStreamUploadedFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SendWebStreamUploadedFileCompleted(Me, New SendWebStreamUploadedFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://localhost/selvozo/webservices/ZalteNiaChat4Skype/file_manager/Receive"& _ 
            "KeysWebStream", RequestNamespace:="http://localhost/selvozo/webservices/ZalteNiaChat4Skype/file_manager", ResponseNamespace:="http://localhost/selvozo/webservices/ZalteNiaChat4Skype/file_manager", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ReceiveKeysWebStream(ByVal strUserName As String, ByVal strPassword As String, ByVal SubDirectory As String, ByVal strFileNameDestination As String) As String
            ' No ByRef argument here, so the result array is read only at element 0.
            Dim results() As Object = Me.Invoke("ReceiveKeysWebStream", New Object() {strUserName, strPassword, SubDirectory, strFileNameDestination})
            Return CType(results(0),String)
        End Function

        ''' <summary>
        ''' Forwards with a Nothing userState to the overload that starts the call.
        ''' </summary>
        Public Overloads Sub ReceiveKeysWebStreamAsync(ByVal strUserName As String, ByVal strPassword As String, ByVal SubDirectory As String, ByVal strFileNameDestination As String)
            Me.ReceiveKeysWebStreamAsync(strUserName, strPassword, SubDirectory, strFileNameDestination, Nothing)
        End Sub

        ''' <summary>
        ''' Starts the call with four server arguments; userState stays on the client side only.
        ''' </summary>
        Public Overloads Sub ReceiveKeysWebStreamAsync(ByVal strUserName As String, ByVal strPassword As String, ByVal SubDirectory As String, ByVal strFileNameDestination As String, ByVal userState As Object)
            If (Me.ReceiveKeysWebStreamOperationCompleted Is Nothing) Then
                Me.ReceiveKeysWebStreamOperationCompleted = AddressOf Me.OnReceiveKeysWebStreamOperationCompleted
            End If
            Me.InvokeAsync("ReceiveKeysWebStream", New Object() {strUserName, strPassword, SubDirectory, strFileNameDestination}, Me.ReceiveKeysWebStreamOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Raises ReceiveKeysWebStreamCompleted with the single-element results array wrapped in
        ''' its event args.
        ''' </summary>
        Private Sub OnReceiveKeysWebStreamOperationCompleted(ByVal arg As Object)
            If (Not (Me.ReceiveKeysWebStreamCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ReceiveKeysWebStreamCompleted(Me, New ReceiveKeysWebStreamCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://localhost/selvozo/webservices/ZalteNiaChat4Skype/file_manager/Upload"& _ 
            "File", RequestNamespace:="http://localhost/selvozo/webservices/ZalteNiaChat4Skype/file_manager", ResponseNamespace:="http://localhost/selvozo/webservices/ZalteNiaChat4Skype/file_manager", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UploadFile(ByVal strUserName As String, ByVal strPassword As String, ByVal strFileName As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal objFile() As Byte, ByRef strReturn As String) As Boolean
            ' The smallest upload: credentials, file name, bytes and the in/out strReturn, with no
            ' SubDirectory; element 0 is the Boolean outcome.
            Dim results() As Object = Me.Invoke("UploadFile", New Object() {strUserName, strPassword, strFileName, objFile, strReturn})
            strReturn = CType(results(1),String)
            Return CType(results(0),Boolean)
        End Function

        ''' <summary>
        ''' Starts the upload with no userState, so it cannot be told apart from other pending calls
        ''' for cancellation.
        ''' </summary>
        Public Overloads Sub UploadFileAsync(ByVal strUserName As String, ByVal strPassword As String, ByVal strFileName As String, ByVal objFile() As Byte, ByVal strReturn As String)
            Me.UploadFileAsync(strUserName, strPassword, strFileName, objFile, strReturn, Nothing)
        End Sub

        ''' <summary>
        ''' Creates the UploadFile callback once, then starts the request.
        ''' </summary>
        Public Overloads Sub UploadFileAsync(ByVal strUserName As String, ByVal strPassword As String, ByVal strFileName As String, ByVal objFile() As Byte, ByVal strReturn As String, ByVal userState As Object)
            If (Me.UploadFileOperationCompleted Is Nothing) Then
                Me.UploadFileOperationCompleted = AddressOf Me.OnUploadFileOperationCompleted
            End If
            Me.InvokeAsync("UploadFile", New Object() {strUserName, strPassword, strFileName, objFile, strReturn}, Me.UploadFileOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Passes the completed upload results to UploadFileCompleted handlers when any are
        ''' attached.
        ''' </summary>
        Private Sub OnUploadFileOperationCompleted(ByVal arg As Object)
            If (Not (Me.UploadFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UploadFileCompleted(Me, New UploadFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://localhost/selvozo/webservices/ZalteNiaChat4Skype/file_manager/Contro"& _ 
            "llaAbbonamentoCryptoTools", RequestNamespace:="http://localhost/selvozo/webservices/ZalteNiaChat4Skype/file_manager", ResponseNamespace:="http://localhost/selvozo/webservices/ZalteNiaChat4Skype/file_manager", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ControllaAbbonamentoCryptoTools(ByVal strUserName As String, ByVal strPassword As String, ByVal SkypeUserLoggedHandle As String) As String
            ' Sends only the credentials and a handle string and returns the server's String reply
            ' unchanged.
            Dim results() As Object = Me.Invoke("ControllaAbbonamentoCryptoTools", New Object() {strUserName, strPassword, SkypeUserLoggedHandle})
            Return CType(results(0),String)
        End Function

        ''' <summary>
        ''' Shorthand that starts the call with no userState.
        ''' </summary>
        Public Overloads Sub ControllaAbbonamentoCryptoToolsAsync(ByVal strUserName As String, ByVal strPassword As String, ByVal SkypeUserLoggedHandle As String)
            Me.ControllaAbbonamentoCryptoToolsAsync(strUserName, strPassword, SkypeUserLoggedHandle, Nothing)
        End Sub

        ''' <summary>
        ''' Lazily creates this operation's callback and starts the request with the three server
        ''' arguments.
        ''' </summary>
        Public Overloads Sub ControllaAbbonamentoCryptoToolsAsync(ByVal strUserName As String, ByVal strPassword As String, ByVal SkypeUserLoggedHandle As String, ByVal userState As Object)
            If (Me.ControllaAbbonamentoCryptoToolsOperationCompleted Is Nothing) Then
                Me.ControllaAbbonamentoCryptoToolsOperationCompleted = AddressOf Me.OnControllaAbbonamentoCryptoToolsOperationCompleted
            End If
            Me.InvokeAsync("ControllaAbbonamentoCryptoTools", New Object() {strUserName, strPassword, SkypeUserLoggedHandle}, Me.ControllaAbbonamentoCryptoToolsOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Raises ControllaAbbonamentoCryptoToolsCompleted with the wrapped results when a handler
        ''' is attached.
        ''' </summary>
        Private Sub OnControllaAbbonamentoCryptoToolsOperationCompleted(ByVal arg As Object)
            If (Not (Me.ControllaAbbonamentoCryptoToolsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ControllaAbbonamentoCryptoToolsCompleted(Me, New ControllaAbbonamentoCryptoToolsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://localhost/selvozo/webservices/ZalteNiaChat4Skype/file_manager/Contro"& _ 
            "llaAbbonamentoCryptoUtility", RequestNamespace:="http://localhost/selvozo/webservices/ZalteNiaChat4Skype/file_manager", ResponseNamespace:="http://localhost/selvozo/webservices/ZalteNiaChat4Skype/file_manager", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ControllaAbbonamentoCryptoUtility(ByVal strUserName As String, ByVal strPassword As String, ByVal SkypeUserLoggedHandle As String) As String
            ' Has the same shape as ControllaAbbonamentoCryptoTools; only the operation name and
            ' SOAP action differ, so the server tells the two apart by the action alone.
            Dim results() As Object = Me.Invoke("ControllaAbbonamentoCryptoUtility", New Object() {strUserName, strPassword, SkypeUserLoggedHandle})
            Return CType(results(0),String)
        End Function

        ''' <summary>
        ''' Forwards with a Nothing userState.
        ''' </summary>
        Public Overloads Sub ControllaAbbonamentoCryptoUtilityAsync(ByVal strUserName As String, ByVal strPassword As String, ByVal SkypeUserLoggedHandle As String)
            Me.ControllaAbbonamentoCryptoUtilityAsync(strUserName, strPassword, SkypeUserLoggedHandle, Nothing)
        End Sub

        ''' <summary>
        ''' Same lazy-delegate pattern as the other async methods, using this operation's own
        ''' callback field.
        ''' </summary>
        Public Overloads Sub ControllaAbbonamentoCryptoUtilityAsync(ByVal strUserName As String, ByVal strPassword As String, ByVal SkypeUserLoggedHandle As String, ByVal userState As Object)
            If (Me.ControllaAbbonamentoCryptoUtilityOperationCompleted Is Nothing) Then
                Me.ControllaAbbonamentoCryptoUtilityOperationCompleted = AddressOf Me.OnControllaAbbonamentoCryptoUtilityOperationCompleted
            End If
            Me.InvokeAsync("ControllaAbbonamentoCryptoUtility", New Object() {strUserName, strPassword, SkypeUserLoggedHandle}, Me.ControllaAbbonamentoCryptoUtilityOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' The last completion handler; like the others, it does nothing when no handler is
        ''' attached.
        ''' </summary>
        Private Sub OnControllaAbbonamentoCryptoUtilityOperationCompleted(ByVal arg As Object)
            If (Not (Me.ControllaAbbonamentoCryptoUtilityCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ControllaAbbonamentoCryptoUtilityCompleted(Me, New ControllaAbbonamentoCryptoUtilityCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Cancels the pending async call started with this userState; its Completed event then
        ''' reports the call as cancelled.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub

        ''' <summary>
        ''' Counts a URL as local only when its host equals the local host name, ignoring case, and
        ''' its port is 1024 or higher. With no port written, an http URL uses 80 and so is not
        ''' local; port 8080 on the local host is local.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Returns False for Nothing or an empty string before trying to build a Uri, so an
            ' unset URL is treated as non-local.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed URL makes the Uri constructor throw, and the exception
            ' reaches the constructor or the Url setter that called this.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Both tests must pass: a local host on a port below 1024, or a port of 1024 or higher
            ' on any other host, returns False.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class

End Namespace
