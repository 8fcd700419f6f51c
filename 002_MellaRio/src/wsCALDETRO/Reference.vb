' Calls two SOAP operations, goSMS and RestituisceDirectoryLavoro, through a
' SoapHttpClientProtocol subclass whose endpoint is read from application settings. Each blocking
' method passes its arguments to Invoke and casts element 0 of the response array to String. Each
' Async overload hands InvokeAsync a cached callback, which on completion wraps the
' InvokeCompletedEventArgs in a typed args object and raises the matching Completed event. The
' shadowed Url and UseDefaultCredentials properties share the useDefaultCredentialsSetExplicitly
' flag. Through it, default credentials turned on automatically for a localhost endpoint are
' turned off again when the URL moves to another host, unless the caller chose them.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace wsCALDETRO
    
    ''' <summary>
    ''' SOAP client for the CALDETRO service. Each operation has a blocking form and an Async form
    ''' that reports through a Completed event.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="CALDETROSoap", [Namespace]:="http://www.vendor.example/")>  _
    Public Class CALDETRO
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Built on the first goSMSAsync call and reused by later ones, so every pending call
        ''' shares one delegate instance.
        ''' </summary>
        Private goSMSOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Same lazily built callback, for RestituisceDirectoryLavoroAsync.
        ''' </summary>
        Private RestituisceDirectoryLavoroOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only while the constructor has switched default credentials on for a localhost
        ''' URL. Any caller assignment to UseDefaultCredentials, or a non-local starting URL, makes
        ''' it True, and nothing sets it back to False afterwards.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' Assigned through the shadowed Url setter, so the settings value passes the same
            ' credential check as any later change.
            Me.Url = My.MySettings.Default.BelvoRia_wsCALDETRO_CALDETRO
            ' A localhost URL on port 1024 or above gets default credentials without the caller
            ' asking for them.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' The shadowed setter on the line above marked the flag True. Resetting it records
                ' the credentials as automatic, which is what lets the Url setter undo them later.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For any other starting URL, the Url setter will never clear credentials on this
                ' instance.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Clears default credentials only when the current URL is local, they were set
                ' automatically, and the new URL is not local. Moving from localhost port 8080 to
                ' a remote host clears them; moving to localhost port 9000 keeps them.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' MyBase is used so this assignment does not mark the flag as an explicit
                    ' choice.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The base URL changes only after the check, because the check must read the old
                ' value.
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any assignment, even of the current value, counts as the caller's choice and
                ' stops the Url setter from overriding it.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event goSMSCompleted As goSMSCompletedEventHandler
        
        '''<remarks/>
        Public Event RestituisceDirectoryLavoroCompleted As RestituisceDirectoryLavoroCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/goSMS", RequestNamespace:="http://www.vendor.example/", ResponseNamespace:="http://www.vendor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function goSMS(ByVal SysAdminKEY As String, ByVal Login As String, ByVal Psw As String, ByVal LicenceKEY As String, ByVal NrPhone As String, ByVal Sender As String, ByVal SMSText As String, ByVal FlashFormat As Boolean, ByVal EmailConfirmSend As String, ByVal SplitMessage As Boolean, ByVal QualitaSMS As Integer) As String
            ' Invoke serialises the array positionally into the wrapped request, so its order must
            ' match the service's parameter order. Element 0 of the returned array is the
            ' operation's return value.
            Dim results() As Object = Me.Invoke("goSMS", New Object() {SysAdminKEY, Login, Psw, LicenceKEY, NrPhone, Sender, SMSText, FlashFormat, EmailConfirmSend, SplitMessage, QualitaSMS})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub goSMSAsync(ByVal SysAdminKEY As String, ByVal Login As String, ByVal Psw As String, ByVal LicenceKEY As String, ByVal NrPhone As String, ByVal Sender As String, ByVal SMSText As String, ByVal FlashFormat As Boolean, ByVal EmailConfirmSend As String, ByVal SplitMessage As Boolean, ByVal QualitaSMS As Integer)
            ' Same call with no user state to tell it apart in the goSMSCompleted handler.
            Me.goSMSAsync(SysAdminKEY, Login, Psw, LicenceKEY, NrPhone, Sender, SMSText, FlashFormat, EmailConfirmSend, SplitMessage, QualitaSMS, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub goSMSAsync(ByVal SysAdminKEY As String, ByVal Login As String, ByVal Psw As String, ByVal LicenceKEY As String, ByVal NrPhone As String, ByVal Sender As String, ByVal SMSText As String, ByVal FlashFormat As Boolean, ByVal EmailConfirmSend As String, ByVal SplitMessage As Boolean, ByVal QualitaSMS As Integer, ByVal userState As Object)
            ' The callback is built once; it only forwards to OngoSMSOperationCompleted.
            If (Me.goSMSOperationCompleted Is Nothing) Then
                Me.goSMSOperationCompleted = AddressOf Me.OngoSMSOperationCompleted
            End If
            ' InvokeAsync returns at once. When the response, an error or a cancellation arrives,
            ' it calls the cached callback with InvokeCompletedEventArgs carrying userState.
            Me.InvokeAsync("goSMS", New Object() {SysAdminKEY, Login, Psw, LicenceKEY, NrPhone, Sender, SMSText, FlashFormat, EmailConfirmSend, SplitMessage, QualitaSMS}, Me.goSMSOperationCompleted, userState)
        End Sub
        
        Private Sub OngoSMSOperationCompleted(ByVal arg As Object)
            ' Without a handler attached nothing is built, so the result or error of that call is
            ' not reported anywhere.
            If (Not (Me.goSMSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied into the typed args, whose
                ' Result property rethrows the error when read.
                RaiseEvent goSMSCompleted(Me, New goSMSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.vendor.example/RestituisceDirectoryLavoro", RequestNamespace:="http://www.vendor.example/", ResponseNamespace:="http://www.vendor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RestituisceDirectoryLavoro(ByVal SysAdminKEY As String) As String
            ' Same pattern as goSMS with a single argument; element 0 is the String reply.
            Dim results() As Object = Me.Invoke("RestituisceDirectoryLavoro", New Object() {SysAdminKEY})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub RestituisceDirectoryLavoroAsync(ByVal SysAdminKEY As String)
            Me.RestituisceDirectoryLavoroAsync(SysAdminKEY, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RestituisceDirectoryLavoroAsync(ByVal SysAdminKEY As String, ByVal userState As Object)
            If (Me.RestituisceDirectoryLavoroOperationCompleted Is Nothing) Then
                Me.RestituisceDirectoryLavoroOperationCompleted = AddressOf Me.OnRestituisceDirectoryLavoroOperationCompleted
            End If
            ' Completion goes to OnRestituisceDirectoryLavoroOperationCompleted, which raises
            ' RestituisceDirectoryLavoroCompleted only when a handler is attached.
            Me.InvokeAsync("RestituisceDirectoryLavoro", New Object() {SysAdminKEY}, Me.RestituisceDirectoryLavoroOperationCompleted, userState)
        End Sub
        
        Private Sub OnRestituisceDirectoryLavoroOperationCompleted(ByVal arg As Object)
            If (Not (Me.RestituisceDirectoryLavoroCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RestituisceDirectoryLavoroCompleted(Me, New RestituisceDirectoryLavoroCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Forwards to the base class for the pending asynchronous call that was started with
            ' this userState.
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Null or String.Empty counts as not local and returns before any Uri is built.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed URL makes the Uri constructor throw, and that exception
            ' leaves the Url setter or the constructor.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class goSMSCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly builds it; the base class stores the error,
        ''' cancellation flag and user state.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws a TargetInvocationException wrapping Error if the call failed, or
                ' InvalidOperationException if it was cancelled, before results is touched.
                Me.RaiseExceptionIfNecessary
                ' Element 0 is the String returned by goSMS.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class RestituisceDirectoryLavoroCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Same guard as goSMSCompletedEventArgs, so a handler should check Error and
                ' Cancelled first to avoid the exception.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Delegate Sub RestituisceDirectoryLavoroCompletedEventHandler(ByVal sender As Object, ByVal e As RestituisceDirectoryLavoroCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Delegate Sub goSMSCompletedEventHandler(ByVal sender As Object, ByVal e As goSMSCompletedEventArgs)
    
End Namespace
