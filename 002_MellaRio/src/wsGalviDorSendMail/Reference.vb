' Supplies the typed completion arguments and handler delegates for the asynchronous forms of nine
' SOAP operations. Each args class keeps the response array it is built with alongside the base
' class's error, cancellation flag and user state. Each property first calls
' RaiseExceptionIfNecessary and then casts one fixed slot. Element 0 is the operation's return
' value: Boolean for SendNewKeysUploadedFile, SendEmailUploadedFile,
' SendEmailUploadedFileNoExistAttachment and UploadFile, and String for the other five. Six
' classes also expose element 1 as the String strReturn, and each delegate pairs a sender with one
' of these args types.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace wsGalviDorSendMail
    
    ''' <summary>
    ''' Completion data for SendNewKeysUploadedFile: a Boolean in slot 0 and a String in slot 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class SendNewKeysUploadedFileCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Read by index only, through the guarded properties below.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend restricts construction to this assembly; the base constructor stores exception,
        ''' cancelled and userState, which the guards below consult.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' The guard throws when the call failed or was cancelled. Without it, a missing
                ' reply element could surface as False, which a caller could not tell apart from a
                ' real negative answer.
                Me.RaiseExceptionIfNecessary
                ' CType unboxes slot 0; with Option Strict Off this conversion is checked only at
                ' run time.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property strReturn() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Slot 1 is the second value in the response. Each property guards on its own
                ' because either may be read first.
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class SendEmailUploadedFileNoSaveAttachmentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Unlike the Boolean variants, Result here is a String; a reply element of Nothing
                ' comes back as Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property strReturn() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Same slot-1 String as the other two-value classes.
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Class SendEmailUploadedFileCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Boolean reply of SendEmailUploadedFile. Read Error and Cancelled first, since
                ' this getter rethrows.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property strReturn() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Second response value as String; Nothing in the reply comes back as Nothing.
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SendEmailUploadedFileNoExistAttachmentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Same construction as every args class in this file: base state first, then the
            ' array.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Same layout as SendEmailUploadedFileCompletedEventArgs, with a Boolean in slot
                ' 0.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property strReturn() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class SendWebStreamUploadedFileCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' SendWebStreamUploadedFile returns a String in slot 0, with strReturn in slot 1.
                Return CType(Me.results(0),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property strReturn() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReceiveKeysWebStreamCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Only slot 0 is exposed for ReceiveKeysWebStream; any further elements of the array are
        ''' never read.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Class UploadFileCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' UploadFile has a Boolean in slot 0 and strReturn in slot 1, the same layout as
                ' SendNewKeysUploadedFileCompletedEventArgs.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property strReturn() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' strReturn for UploadFile, from slot 1.
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ControllaAbbonamentoCryptoToolsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Single String reply for ControllaAbbonamentoCryptoTools, with no strReturn.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Class ControllaAbbonamentoCryptoUtilityCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same single-String layout, for ControllaAbbonamentoCryptoUtility.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Cancellation also throws from here, so a handler should test e.Cancelled before
                ' reading Result.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handlers get the sender and the typed args. Checking e.Error and e.Cancelled first avoids
    ''' the rethrow inside Result and strReturn.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Delegate Sub SendNewKeysUploadedFileCompletedEventHandler(ByVal sender As Object, ByVal e As SendNewKeysUploadedFileCompletedEventArgs)
    
    ''' <summary>
    ''' Handler for SendEmailUploadedFileNoSaveAttachment completion, whose Result is a String.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Delegate Sub SendEmailUploadedFileNoSaveAttachmentCompletedEventHandler(ByVal sender As Object, ByVal e As SendEmailUploadedFileNoSaveAttachmentCompletedEventArgs)
    
    ''' <summary>
    ''' Handler for SendEmailUploadedFile completion; its Result is Boolean.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Delegate Sub SendEmailUploadedFileCompletedEventHandler(ByVal sender As Object, ByVal e As SendEmailUploadedFileCompletedEventArgs)
    
    ''' <summary>
    ''' Handler for SendEmailUploadedFileNoExistAttachment completion, with a Boolean Result plus
    ''' strReturn.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Delegate Sub SendEmailUploadedFileNoExistAttachmentCompletedEventHandler(ByVal sender As Object, ByVal e As SendEmailUploadedFileNoExistAttachmentCompletedEventArgs)
    
    ''' <summary>
    ''' Handler for SendWebStreamUploadedFile completion, with a String Result plus strReturn.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Delegate Sub SendWebStreamUploadedFileCompletedEventHandler(ByVal sender As Object, ByVal e As SendWebStreamUploadedFileCompletedEventArgs)
    
    ''' <summary>
    ''' Handler for ReceiveKeysWebStream completion; its args expose only Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Delegate Sub ReceiveKeysWebStreamCompletedEventHandler(ByVal sender As Object, ByVal e As ReceiveKeysWebStreamCompletedEventArgs)
    
    ''' <summary>
    ''' Handler for UploadFile completion, with a Boolean Result plus strReturn.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Delegate Sub UploadFileCompletedEventHandler(ByVal sender As Object, ByVal e As UploadFileCompletedEventArgs)
    
    ''' <summary>
    ''' Handler for ControllaAbbonamentoCryptoTools completion, with a String Result only.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Delegate Sub ControllaAbbonamentoCryptoToolsCompletedEventHandler(ByVal sender As Object, ByVal e As ControllaAbbonamentoCryptoToolsCompletedEventArgs)
    
    ''' <summary>
    ''' Handler for ControllaAbbonamentoCryptoUtility completion, with a String Result only.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Delegate Sub ControllaAbbonamentoCryptoUtilityCompletedEventHandler(ByVal sender As Object, ByVal e As ControllaAbbonamentoCryptoUtilityCompletedEventArgs)
    
End Namespace
