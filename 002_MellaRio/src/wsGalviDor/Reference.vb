' Wraps a remote SOAP service as a client class that inherits SoapHttpClientProtocol and exposes
' six remote operations, each in three forms. The blocking form passes its arguments as an object
' array to Invoke and casts the first returned element to String. The Async pair hands the same
' array to InvokeAsync with a per-operation callback, created once and reused; that callback wraps
' the outcome in the matching CompletedEventArgs class and raises the matching event. The shadowed
' Url and UseDefaultCredentials properties share one flag, so default credentials are switched on
' automatically only for a local endpoint and switched off again when the client is pointed
' elsewhere.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace wsGalviDor
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ScriviDatiSoftwareRemotiSoap", [Namespace]:="http://localhost/selvozo/webservices/ZalteNiaChat4Skype/dbSoftware.asmx")>  _
    Public Class ScriviDatiSoftwareRemoti
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callback for TestConnessioneAsync. It stays Nothing until the first
        ''' asynchronous call, then holds one delegate that every later call reuses. Each operation
        ''' has its own field, so a finished call reaches only its own event.
        ''' </summary>
        Private TestConnessioneOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Same lazily built callback, used by both TrasmettiDatiAsync overloads.
        ''' </summary>
        Private TrasmettiDatiOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for RestituisceSeBannerAbilitatoInLicenzaPrimariaAsync, built on its first use.
        ''' </summary>
        Private RestituisceSeBannerAbilitatoInLicenzaPrimariaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for RestituisceNumeroSoftwarePerNomeSoftwareEPerStatoAsync, built on its first
        ''' use.
        ''' </summary>
        Private RestituisceNumeroSoftwarePerNomeSoftwareEPerStatoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for RestituisceUltimaVersioneSoftwarePubblicataClickOnceAsync, built on its
        ''' first use.
        ''' </summary>
        Private RestituisceUltimaVersioneSoftwarePubblicataClickOnceOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for GestioneBannerAsync, built on its first use.
        ''' </summary>
        Private GestioneBannerOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only while the constructor's own choice of default credentials is in force. Any
        ''' write through the shadowed UseDefaultCredentials property sets it True, and the Url
        ''' setter reads it to decide whether it may clear credentials.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Endpoint and credential mode are fixed here, before any call is made. Later Url or
        ''' UseDefaultCredentials assignments adjust them through the shadowed properties below.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' The endpoint comes from application settings. The assignment goes through the
            ' shadowed Url setter, so it gets the same local-to-remote credential check as any
            ' later change.
            Me.Url = My.MySettings.Default.MellaRioDLL_wsGalviDor_ScriviDatiSoftwareRemoti
            ' For example, a settings URL with host localhost and port 8080 passes the test.
            ' Default credentials are turned on, and the flag stays False, so a later move to a
            ' remote Url can turn them off again.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' Any other endpoint marks the credential choice as explicit, so later Url changes
                ' never touch UseDefaultCredentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Hides the base Url so that a change of endpoint can undo the constructor's automatic
        ''' credentials. All three conditions must hold: the current URL is local, the flag is still
        ''' False, and the new URL is not local.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Trace: built with a localhost URL on port 8080 (credentials on, flag False),
                ' then Url is set to a URL for another host. The condition is true, credentials go
                ' off, and then the address changes.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes the base property directly, not the shadowed one, so the flag
                    ' stays False. The setter only ever clears credentials, so pointing back to a
                    ' local URL later does not turn them on again.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The new address is stored whether or not credentials were changed. Reading Url
                ' always returns the base value.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Hides the base property only to record that the caller chose. Any assignment, even one
        ''' repeating the current value, sets the flag, which stops the Url setter from resetting
        ''' credentials.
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
        ''' Raised once for each finished TestConnessioneAsync call, but only if a handler is
        ''' attached when the call completes. Check e.Error and e.Cancelled before reading e.Result.
        ''' </summary>
        Public Event TestConnessioneCompleted As TestConnessioneCompletedEventHandler
        
        Public Event TrasmettiDatiCompleted As TrasmettiDatiCompletedEventHandler
        
        Public Event RestituisceSeBannerAbilitatoInLicenzaPrimariaCompleted As RestituisceSeBannerAbilitatoInLicenzaPrimariaCompletedEventHandler
        
        Public Event RestituisceNumeroSoftwarePerNomeSoftwareEPerStatoCompleted As RestituisceNumeroSoftwarePerNomeSoftwareEPerStatoCompletedEventHandler
        
        Public Event RestituisceUltimaVersioneSoftwarePubblicataClickOnceCompleted As RestituisceUltimaVersioneSoftwarePubblicataClickOnceCompletedEventHandler
        
        Public Event GestioneBannerCompleted As GestioneBannerCompletedEventHandler
        
        ''' <summary>
        ''' Blocking call with no arguments. Invoke finds this method by the name string, so the
        ''' string must match a method here that carries this attribute. A server fault comes out of
        ''' Invoke as an exception instead of a result.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://localhost/selvozo/webservices/ZalteNiaChat4Skype/dbSoftware.asmx/TestConnessione", RequestNamespace:="http://localhost/selvozo/webservices/ZalteNiaChat4Skype/dbSoftware.asmx", ResponseNamespace:="http://localhost/selvozo/webservices/ZalteNiaChat4Skype/dbSoftware.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TestConnessione() As String
            ' New Object(-1) {} is a zero-length array, because VB array bounds give the upper
            ' index, not the count.
            Dim results() As Object = Me.Invoke("TestConnessione", New Object(-1) {})
            ' The reply's only value is element 0. With Option Strict Off the cast is checked at
            ' run time, and a Nothing reply comes back as Nothing.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Convenience overload that passes Nothing as the user state. The event handler then
        ''' cannot tell this call apart from other calls made the same way.
        ''' </summary>
        Public Overloads Sub TestConnessioneAsync()
            Me.TestConnessioneAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Returns at once. The outcome arrives later through TestConnessioneCompleted, carrying
        ''' the userState given here, which CancelAsync can also use to target this call.
        ''' </summary>
        Public Overloads Sub TestConnessioneAsync(ByVal userState As Object)
            ' Builds the delegate on first use and keeps it in the field, so repeated calls do not
            ' create new delegates.
            If (Me.TestConnessioneOperationCompleted Is Nothing) Then
                Me.TestConnessioneOperationCompleted = AddressOf Me.OnTestConnessioneOperationCompleted
            End If
            Me.InvokeAsync("TestConnessione", New Object(-1) {}, Me.TestConnessioneOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The base class calls this when the request finishes, passing an InvokeCompletedEventArgs
        ''' typed as Object. It copies results, error, cancel flag and user state into the
        ''' operation's own args type.
        ''' </summary>
        Private Sub OnTestConnessioneOperationCompleted(ByVal arg As Object)
            ' TestConnessioneCompletedEvent is the hidden delegate field VB creates for the event.
            ' It is Nothing when no handler is attached, and then the outcome, including any
            ' error, is dropped.
            If (Not (Me.TestConnessioneCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TestConnessioneCompleted(Me, New TestConnessioneCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends 22 values: 18 strings, two Dates, one Boolean and one Integer. The array below
        ''' must list them in exactly the declared parameter order, because Invoke maps them by
        ''' position. Adding, removing or reordering a parameter means editing this signature, the
        ''' array and both Async overloads together.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://localhost/selvozo/webservices/ZalteNiaChat4Skype/dbSoftware.asmx/TrasmettiDati", RequestNamespace:="http://localhost/selvozo/webservices/ZalteNiaChat4Skype/dbSoftware.asmx", ResponseNamespace:="http://localhost/selvozo/webservices/ZalteNiaChat4Skype/dbSoftware.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TrasmettiDati(ByVal SysAdminKEY As String, ByVal NuovaAttivazione As Boolean, ByVal KeyRemoto As String, ByVal NomeSoftware As String, ByVal NomePC As String, ByVal Stato As String, ByVal Data As Date, ByVal NomeUtenteSO As String, ByVal TipoSO As String, ByVal DomainSO As String, ByVal LicenzeAcquistate As Integer, ByVal RagioneSociale As String, ByVal DataInstall As Date, ByVal Nazione As String, ByVal StatoGeografico As String, ByVal Citta As String, ByVal TelefonoUfficio As String, ByVal TelefonoCasa As String, ByVal TelefonoCellulare As String, ByVal SkypeUserHandle As String, ByVal SkypeUserFullName As String, ByVal Versione As String) As String
            Dim results() As Object = Me.Invoke("TrasmettiDati", New Object() {SysAdminKEY, NuovaAttivazione, KeyRemoto, NomeSoftware, NomePC, Stato, Data, NomeUtenteSO, TipoSO, DomainSO, LicenzeAcquistate, RagioneSociale, DataInstall, Nazione, StatoGeografico, Citta, TelefonoUfficio, TelefonoCasa, TelefonoCellulare, SkypeUserHandle, SkypeUserFullName, Versione})
            ' The service's reply is returned as raw text, and the caller decides what it means.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards all 22 values plus a Nothing user state to the full overload below.
        ''' </summary>
        Public Overloads Sub TrasmettiDatiAsync(ByVal SysAdminKEY As String, ByVal NuovaAttivazione As Boolean, ByVal KeyRemoto As String, ByVal NomeSoftware As String, ByVal NomePC As String, ByVal Stato As String, ByVal Data As Date, ByVal NomeUtenteSO As String, ByVal TipoSO As String, ByVal DomainSO As String, ByVal LicenzeAcquistate As Integer, ByVal RagioneSociale As String, ByVal DataInstall As Date, ByVal Nazione As String, ByVal StatoGeografico As String, ByVal Citta As String, ByVal TelefonoUfficio As String, ByVal TelefonoCasa As String, ByVal TelefonoCellulare As String, ByVal SkypeUserHandle As String, ByVal SkypeUserFullName As String, ByVal Versione As String)
            Me.TrasmettiDatiAsync(SysAdminKEY, NuovaAttivazione, KeyRemoto, NomeSoftware, NomePC, Stato, Data, NomeUtenteSO, TipoSO, DomainSO, LicenzeAcquistate, RagioneSociale, DataInstall, Nazione, StatoGeografico, Citta, TelefonoUfficio, TelefonoCasa, TelefonoCellulare, SkypeUserHandle, SkypeUserFullName, Versione, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous TrasmettiDati. Its argument array duplicates the one in the blocking method
        ''' and must stay in the same order.
        ''' </summary>
        Public Overloads Sub TrasmettiDatiAsync(ByVal SysAdminKEY As String, ByVal NuovaAttivazione As Boolean, ByVal KeyRemoto As String, ByVal NomeSoftware As String, ByVal NomePC As String, ByVal Stato As String, ByVal Data As Date, ByVal NomeUtenteSO As String, ByVal TipoSO As String, ByVal DomainSO As String, ByVal LicenzeAcquistate As Integer, ByVal RagioneSociale As String, ByVal DataInstall As Date, ByVal Nazione As String, ByVal StatoGeografico As String, ByVal Citta As String, ByVal TelefonoUfficio As String, ByVal TelefonoCasa As String, ByVal TelefonoCellulare As String, ByVal SkypeUserHandle As String, ByVal SkypeUserFullName As String, ByVal Versione As String, ByVal userState As Object)
            If (Me.TrasmettiDatiOperationCompleted Is Nothing) Then
                Me.TrasmettiDatiOperationCompleted = AddressOf Me.OnTrasmettiDatiOperationCompleted
            End If
            ' Arguments are sent as given. Nothing is checked or converted on this side before the
            ' request is queued.
            Me.InvokeAsync("TrasmettiDati", New Object() {SysAdminKEY, NuovaAttivazione, KeyRemoto, NomeSoftware, NomePC, Stato, Data, NomeUtenteSO, TipoSO, DomainSO, LicenzeAcquistate, RagioneSociale, DataInstall, Nazione, StatoGeografico, Citta, TelefonoUfficio, TelefonoCasa, TelefonoCellulare, SkypeUserHandle, SkypeUserFullName, Versione}, Me.TrasmettiDatiOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the base completion into TrasmettiDatiCompleted. With no subscriber the result is
        ''' discarded.
        ''' </summary>
        Private Sub OnTrasmettiDatiOperationCompleted(ByVal arg As Object)
            If (Not (Me.TrasmettiDatiCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TrasmettiDatiCompleted(Me, New TrasmettiDatiCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends SysAdminKEY and the integer IDSoftware in that order. The answer comes back as a
        ''' String, not a Boolean, so the caller must interpret its text.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://localhost/selvozo/webservices/ZalteNiaChat4Skype/dbSoftware.asmx/RestituisceSeBannerAbilitatoInLicenzaPrimaria", RequestNamespace:="http://localhost/selvozo/webservices/ZalteNiaChat4Skype/dbSoftware.asmx", ResponseNamespace:="http://localhost/selvozo/webservices/ZalteNiaChat4Skype/dbSoftware.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RestituisceSeBannerAbilitatoInLicenzaPrimaria(ByVal SysAdminKEY As String, ByVal IDSoftware As Integer) As String
            Dim results() As Object = Me.Invoke("RestituisceSeBannerAbilitatoInLicenzaPrimaria", New Object() {SysAdminKEY, IDSoftware})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards to the full overload with a Nothing user state.
        ''' </summary>
        Public Overloads Sub RestituisceSeBannerAbilitatoInLicenzaPrimariaAsync(ByVal SysAdminKEY As String, ByVal IDSoftware As Integer)
            Me.RestituisceSeBannerAbilitatoInLicenzaPrimariaAsync(SysAdminKEY, IDSoftware, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy-callback and InvokeAsync pattern as the other operations, with a two-element
        ''' argument array.
        ''' </summary>
        Public Overloads Sub RestituisceSeBannerAbilitatoInLicenzaPrimariaAsync(ByVal SysAdminKEY As String, ByVal IDSoftware As Integer, ByVal userState As Object)
            If (Me.RestituisceSeBannerAbilitatoInLicenzaPrimariaOperationCompleted Is Nothing) Then
                Me.RestituisceSeBannerAbilitatoInLicenzaPrimariaOperationCompleted = AddressOf Me.OnRestituisceSeBannerAbilitatoInLicenzaPrimariaOperationCompleted
            End If
            Me.InvokeAsync("RestituisceSeBannerAbilitatoInLicenzaPrimaria", New Object() {SysAdminKEY, IDSoftware}, Me.RestituisceSeBannerAbilitatoInLicenzaPrimariaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises the banner-check event only when someone is subscribed. Errors are carried in the
        ''' args, not thrown here.
        ''' </summary>
        Private Sub OnRestituisceSeBannerAbilitatoInLicenzaPrimariaOperationCompleted(ByVal arg As Object)
            If (Not (Me.RestituisceSeBannerAbilitatoInLicenzaPrimariaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RestituisceSeBannerAbilitatoInLicenzaPrimariaCompleted(Me, New RestituisceSeBannerAbilitatoInLicenzaPrimariaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Three string arguments, in the order SysAdminKEY, NomeSoftware, Stato. The result is a
        ''' String even though the caller may expect a number, so any conversion is the caller's
        ''' job.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://localhost/selvozo/webservices/ZalteNiaChat4Skype/dbSoftware.asmx/RestituisceNumeroSoftwarePerNomeSoftwareEPerStato", RequestNamespace:="http://localhost/selvozo/webservices/ZalteNiaChat4Skype/dbSoftware.asmx", ResponseNamespace:="http://localhost/selvozo/webservices/ZalteNiaChat4Skype/dbSoftware.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RestituisceNumeroSoftwarePerNomeSoftwareEPerStato(ByVal SysAdminKEY As String, ByVal NomeSoftware As String, ByVal Stato As String) As String
            Dim results() As Object = Me.Invoke("RestituisceNumeroSoftwarePerNomeSoftwareEPerStato", New Object() {SysAdminKEY, NomeSoftware, Stato})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing user state.
        ''' </summary>
        Public Overloads Sub RestituisceNumeroSoftwarePerNomeSoftwareEPerStatoAsync(ByVal SysAdminKEY As String, ByVal NomeSoftware As String, ByVal Stato As String)
            Me.RestituisceNumeroSoftwarePerNomeSoftwareEPerStatoAsync(SysAdminKEY, NomeSoftware, Stato, Nothing)
        End Sub
        
        ''' <summary>
        ''' Queues the three-string request and routes completion to its own handler.
        ''' </summary>
        Public Overloads Sub RestituisceNumeroSoftwarePerNomeSoftwareEPerStatoAsync(ByVal SysAdminKEY As String, ByVal NomeSoftware As String, ByVal Stato As String, ByVal userState As Object)
            If (Me.RestituisceNumeroSoftwarePerNomeSoftwareEPerStatoOperationCompleted Is Nothing) Then
                Me.RestituisceNumeroSoftwarePerNomeSoftwareEPerStatoOperationCompleted = AddressOf Me.OnRestituisceNumeroSoftwarePerNomeSoftwareEPerStatoOperationCompleted
            End If
            Me.InvokeAsync("RestituisceNumeroSoftwarePerNomeSoftwareEPerStato", New Object() {SysAdminKEY, NomeSoftware, Stato}, Me.RestituisceNumeroSoftwarePerNomeSoftwareEPerStatoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Copies the InvokeCompletedEventArgs fields into
        ''' RestituisceNumeroSoftwarePerNomeSoftwareEPerStatoCompletedEventArgs before raising.
        ''' </summary>
        Private Sub OnRestituisceNumeroSoftwarePerNomeSoftwareEPerStatoOperationCompleted(ByVal arg As Object)
            If (Not (Me.RestituisceNumeroSoftwarePerNomeSoftwareEPerStatoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RestituisceNumeroSoftwarePerNomeSoftwareEPerStatoCompleted(Me, New RestituisceNumeroSoftwarePerNomeSoftwareEPerStatoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends SysAdminKEY and PathFisicoConNomeFileManifesto. The path is passed as plain text
        ''' and interpreted only by the server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://localhost/selvozo/webservices/ZalteNiaChat4Skype/dbSoftware.asmx/RestituisceUltimaVersioneSoftwarePubblicataClickOnce", RequestNamespace:="http://localhost/selvozo/webservices/ZalteNiaChat4Skype/dbSoftware.asmx", ResponseNamespace:="http://localhost/selvozo/webservices/ZalteNiaChat4Skype/dbSoftware.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RestituisceUltimaVersioneSoftwarePubblicataClickOnce(ByVal SysAdminKEY As String, ByVal PathFisicoConNomeFileManifesto As String) As String
            Dim results() As Object = Me.Invoke("RestituisceUltimaVersioneSoftwarePubblicataClickOnce", New Object() {SysAdminKEY, PathFisicoConNomeFileManifesto})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing user state.
        ''' </summary>
        Public Overloads Sub RestituisceUltimaVersioneSoftwarePubblicataClickOnceAsync(ByVal SysAdminKEY As String, ByVal PathFisicoConNomeFileManifesto As String)
            Me.RestituisceUltimaVersioneSoftwarePubblicataClickOnceAsync(SysAdminKEY, PathFisicoConNomeFileManifesto, Nothing)
        End Sub
        
        ''' <summary>
        ''' Builds the callback on first use, then queues the two-string request.
        ''' </summary>
        Public Overloads Sub RestituisceUltimaVersioneSoftwarePubblicataClickOnceAsync(ByVal SysAdminKEY As String, ByVal PathFisicoConNomeFileManifesto As String, ByVal userState As Object)
            If (Me.RestituisceUltimaVersioneSoftwarePubblicataClickOnceOperationCompleted Is Nothing) Then
                Me.RestituisceUltimaVersioneSoftwarePubblicataClickOnceOperationCompleted = AddressOf Me.OnRestituisceUltimaVersioneSoftwarePubblicataClickOnceOperationCompleted
            End If
            Me.InvokeAsync("RestituisceUltimaVersioneSoftwarePubblicataClickOnce", New Object() {SysAdminKEY, PathFisicoConNomeFileManifesto}, Me.RestituisceUltimaVersioneSoftwarePubblicataClickOnceOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises the version-lookup event when subscribed. Its Result rethrows any stored error.
        ''' </summary>
        Private Sub OnRestituisceUltimaVersioneSoftwarePubblicataClickOnceOperationCompleted(ByVal arg As Object)
            If (Not (Me.RestituisceUltimaVersioneSoftwarePubblicataClickOnceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RestituisceUltimaVersioneSoftwarePubblicataClickOnceCompleted(Me, New RestituisceUltimaVersioneSoftwarePubblicataClickOnceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike the other operations, NomeSoftware comes before SysAdminKEY here, so callers must
        ''' not assume the key is always first. DataOraClientStringa is a String, not a Date, so its
        ''' formatting is decided by the caller.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://localhost/selvozo/webservices/ZalteNiaChat4Skype/dbSoftware.asmx/GestioneBanner", RequestNamespace:="http://localhost/selvozo/webservices/ZalteNiaChat4Skype/dbSoftware.asmx", ResponseNamespace:="http://localhost/selvozo/webservices/ZalteNiaChat4Skype/dbSoftware.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GestioneBanner(ByVal NomeSoftware As String, ByVal SysAdminKEY As String, ByVal Evento As String, ByVal Banner As String, ByVal IP As String, ByVal NomeUtente As String, ByVal KeyRemoto As String, ByVal DataOraClientStringa As String, ByVal Nazione As String, ByVal Stato As String, ByVal Citta As String) As String
            Dim results() As Object = Me.Invoke("GestioneBanner", New Object() {NomeSoftware, SysAdminKEY, Evento, Banner, IP, NomeUtente, KeyRemoto, DataOraClientStringa, Nazione, Stato, Citta})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards the eleven strings with a Nothing user state.
        ''' </summary>
        Public Overloads Sub GestioneBannerAsync(ByVal NomeSoftware As String, ByVal SysAdminKEY As String, ByVal Evento As String, ByVal Banner As String, ByVal IP As String, ByVal NomeUtente As String, ByVal KeyRemoto As String, ByVal DataOraClientStringa As String, ByVal Nazione As String, ByVal Stato As String, ByVal Citta As String)
            Me.GestioneBannerAsync(NomeSoftware, SysAdminKEY, Evento, Banner, IP, NomeUtente, KeyRemoto, DataOraClientStringa, Nazione, Stato, Citta, Nothing)
        End Sub
        
        ''' <summary>
        ''' Its argument array has the same eleven values in the same order as the blocking
        ''' GestioneBanner.
        ''' </summary>
        Public Overloads Sub GestioneBannerAsync(ByVal NomeSoftware As String, ByVal SysAdminKEY As String, ByVal Evento As String, ByVal Banner As String, ByVal IP As String, ByVal NomeUtente As String, ByVal KeyRemoto As String, ByVal DataOraClientStringa As String, ByVal Nazione As String, ByVal Stato As String, ByVal Citta As String, ByVal userState As Object)
            If (Me.GestioneBannerOperationCompleted Is Nothing) Then
                Me.GestioneBannerOperationCompleted = AddressOf Me.OnGestioneBannerOperationCompleted
            End If
            Me.InvokeAsync("GestioneBanner", New Object() {NomeSoftware, SysAdminKEY, Evento, Banner, IP, NomeUtente, KeyRemoto, DataOraClientStringa, Nazione, Stato, Citta}, Me.GestioneBannerOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the outcome in GestioneBannerCompletedEventArgs. It is skipped entirely when no
        ''' handler is attached.
        ''' </summary>
        Private Sub OnGestioneBannerOperationCompleted(ByVal arg As Object)
            If (Not (Me.GestioneBannerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GestioneBannerCompleted(Me, New GestioneBannerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base to cancel the pending call started with this userState object. Its
        ''' event then reports Cancelled, and reading Result throws.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing counts as not local, so the setter's check is false while no base URL
            ' exists.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' System.Uri throws UriFormatException for relative or malformed text. That exception
            ' comes out of the constructor or the Url setter before the address is stored.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Both tests must pass. A URL with no explicit port uses the scheme's default, for
            ' example 80 for http, which is below 1024.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Carries the outcome of TestConnessioneAsync. It keeps the raw result array and exposes
    ''' element 0 as Result, while the base class holds the error, cancel flag and user state.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class TestConnessioneCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The array exactly as the completion handler passed it. Element 0 holds the reply text
        ''' when the call succeeded.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly, such as the completion handler, can build one.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Throws if the call failed or was cancelled, so handlers should check Error or
                ' Cancelled first instead of reading Result blindly.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of TrasmettiDatiAsync. Result rethrows a stored error before returning the reply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class TrasmettiDatiCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw result array. Element 0 is the reply text.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of RestituisceSeBannerAbilitatoInLicenzaPrimariaAsync, with the reply exposed as a
    ''' String.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class RestituisceSeBannerAbilitatoInLicenzaPrimariaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Throws for a failed or cancelled call before the array is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of RestituisceNumeroSoftwarePerNomeSoftwareEPerStatoAsync. Any numeric conversion of
    ''' Result is left to the handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class RestituisceNumeroSoftwarePerNomeSoftwareEPerStatoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' The error and cancel check comes first, so a failed call never reaches the array
                ' access.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of RestituisceUltimaVersioneSoftwarePubblicataClickOnceAsync, with the reply exposed
    ''' as a String.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class RestituisceUltimaVersioneSoftwarePubblicataClickOnceCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Throws for a failed or cancelled call before the array is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of GestioneBannerAsync. Like the other args classes, it exposes element 0 of the
    ''' reply as a String.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GestioneBannerCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' The error check comes before the array access, so a failed call never reaches
                ' the cast below.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Delegate Sub GestioneBannerCompletedEventHandler(ByVal sender As Object, ByVal e As GestioneBannerCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Delegate Sub RestituisceNumeroSoftwarePerNomeSoftwareEPerStatoCompletedEventHandler(ByVal sender As Object, ByVal e As RestituisceNumeroSoftwarePerNomeSoftwareEPerStatoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Delegate Sub RestituisceSeBannerAbilitatoInLicenzaPrimariaCompletedEventHandler(ByVal sender As Object, ByVal e As RestituisceSeBannerAbilitatoInLicenzaPrimariaCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Delegate Sub RestituisceUltimaVersioneSoftwarePubblicataClickOnceCompletedEventHandler(ByVal sender As Object, ByVal e As RestituisceUltimaVersioneSoftwarePubblicataClickOnceCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Delegate Sub TestConnessioneCompletedEventHandler(ByVal sender As Object, ByVal e As TestConnessioneCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Delegate Sub TrasmettiDatiCompletedEventHandler(ByVal sender As Object, ByVal e As TrasmettiDatiCompletedEventArgs)
    
End Namespace
