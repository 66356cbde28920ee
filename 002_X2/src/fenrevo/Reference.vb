Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace fenrevo
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class loginCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the reply's return values; only element 0 is ever read, and Result checks for
        ''' failure before indexing, so an absent array on a failed or cancelled call is never
        ''' touched.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly builds these arguments; the exception,
        ''' cancellation flag and user state go to AsyncCompletedEventArgs, which exposes them as
        ''' Error, Cancelled and UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stores the array reference as passed, not a copy, so Result reads whatever the array
            ' holds when the property is called.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws a TargetInvocationException wrapping Error when the call failed, or an
                ' InvalidOperationException when it was cancelled, so a handler should test Error
                ' and Cancelled before reading Result or be ready to catch.
                Me.RaiseExceptionIfNecessary
                ' A Nothing element comes back as Nothing; an element of another type raises
                ' InvalidCastException here rather than when the reply arrived.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class extractDocByteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 of this array carries the returned document as raw bytes.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Error, Cancelled and UserState live in the base class; this class adds only the
            ' typed Result.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Byte()
            Get
                ' On a failed or cancelled call this throws before the array is indexed, so no
                ' partial byte data is ever returned.
                Me.RaiseExceptionIfNecessary
                ' A reference conversion, so the caller gets the same Byte array object held in
                ' results, not a copy, and Nothing stays Nothing.
                Return CType(Me.results(0),Byte())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class listMailBoxCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the listed mailbox entries as a string array.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Kept by reference; the array is not inspected until Result is read.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String()
            Get
                ' Same guard as the other completion arguments: failure or cancellation surfaces
                ' as an exception at this point, not in the constructor.
                Me.RaiseExceptionIfNecessary
                ' Nothing passes through unchanged, so callers should test for it before reading
                ' Length or looping.
                Return CType(Me.results(0),String())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class sendDocumentByteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 is expected to be a number returned by the byte-array send call.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stored as given; conversion to Integer is deferred to Result.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Reading Result is the point where a transport or SOAP error becomes an exception
                ' for the handler.
                Me.RaiseExceptionIfNecessary
                ' With Option Strict Off this goes through the Visual Basic conversion runtime: a
                ' boxed 3 gives 3, a Nothing element gives 0 rather than an error, and a numeric
                ' string such as "3" is parsed to 3.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class sendDocumentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 is the numeric reply of the plain document send call.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Same reference assignment as the other completion arguments.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Because a Nothing element converts to 0, a handler cannot tell a missing value
                ' from a genuine 0 by Result alone; only Error and Cancelled report failure.
                Me.RaiseExceptionIfNecessary
                ' A value that cannot convert to Integer, such as non-numeric text, raises
                ' InvalidCastException here.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class deleteTPCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 carries the numeric reply of the trading-partner delete call.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Results are kept unconverted until Result is read.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Throws for a failed or cancelled call, so Result never reports a number for an
                ' operation that did not finish.
                Me.RaiseExceptionIfNecessary
                ' Converted with the same runtime rules as the other Integer results: Nothing
                ' becomes 0.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class listRelationshipCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the relationship list as a string array.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Reference assignment; no element is examined here.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String()
            Get
                ' Failure check runs first, so a cancelled listing raises
                ' InvalidOperationException instead of returning Nothing.
                Me.RaiseExceptionIfNecessary
                ' Direct array cast: Nothing passes through, and an element that is not a string
                ' array raises InvalidCastException.
                Return CType(Me.results(0),String())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class insertTPCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 is the numeric reply of the trading-partner insert call.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stored by reference for Result to convert later.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Error and Cancelled are checked before any conversion, so an exception from the
                ' call takes precedence over a cast problem.
                Me.RaiseExceptionIfNecessary
                ' Nothing converts to 0 under Option Strict Off.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class authorizeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the string returned by the authorisation call.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The array is kept unchanged; the string is only pulled out by Result.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' A failed authorisation call surfaces here as a TargetInvocationException whose
                ' InnerException is the original error.
                Me.RaiseExceptionIfNecessary
                ' A Nothing element is returned as Nothing, so an empty reply value and a missing
                ' one must both be handled by the caller.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class userStatusCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 carries the numeric user status reply.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stored as given; conversion happens only in Result.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Result cannot be read on a cancelled call; it throws instead of returning a
                ' default status.
                Me.RaiseExceptionIfNecessary
                ' Nothing converts to 0, so a missing status reads the same as a status of 0.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class versionCheckingCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 is the numeric reply of the version check.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Same reference assignment as the other completion arguments.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Throws for errors and cancellation before converting, so the version number is
                ' only read from a completed reply.
                Me.RaiseExceptionIfNecessary
                ' Converted by the Visual Basic runtime: a boxed Integer is unboxed, Nothing gives
                ' 0.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class deleteMailboxCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 carries the numeric reply of the mailbox delete call.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Kept by reference until Result is read.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Exceptions from the call are raised here on each read of Result, not once.
                Me.RaiseExceptionIfNecessary
                ' Nothing becomes 0, and a non-numeric value raises InvalidCastException.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class wscUserProfileCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the user profile returned as a single string.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stored without inspection; the string is taken out only by Result.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Failure or cancellation throws before the profile string is read.
                Me.RaiseExceptionIfNecessary
                ' A Nothing element stays Nothing, so callers must check before parsing the
                ' profile text.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class listPostboxCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the postbox listing as a string array.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Array reference stored as passed.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String()
            Get
                ' Same guard as the mailbox listing: errors surface on reading Result.
                Me.RaiseExceptionIfNecessary
                ' Direct cast; a Nothing listing passes through and should be tested before
                ' looping.
                Return CType(Me.results(0),String())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class amendTPCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 carries the numeric reply of the trading-partner amend call.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stored by reference; Result does the conversion.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Throws for a failed or cancelled amend, so a returned number always comes from a
                ' completed reply.
                Me.RaiseExceptionIfNecessary
                ' Nothing converts to 0 here, as with every Integer result in these arguments.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
End Namespace

Namespace wsmpn
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceGWMPNSoap", [Namespace]:="http://tempuri.org/"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ServiceGWMPN
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callback for InquiryAsync, created on the first background inquiry and reused
        ''' for every later one.
        ''' </summary>
        Private InquiryOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Separate callback for PaymentAsync, so a payment completion raises only
        ''' PaymentCompleted.
        ''' </summary>
        Private PaymentOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for ReinquiryAsync, created lazily like the other two.
        ''' </summary>
        Private ReinquiryOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' When True, changing Url leaves UseDefaultCredentials alone; it is set by the constructor
        ''' for a non-local URL and by every write to UseDefaultCredentials.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            ' The base constructor runs first, so Url and UseDefaultCredentials exist before the
            ' settings value is applied.
            MyBase.New
            ' Assigning through Me.Url runs the shadowing setter; the base Url is still Nothing at
            ' this point, so the setter's local check is False and credentials are not touched.
            Me.Url = Global.X2.My.MySettings.Default.X2_wsmpn_ServiceGWMPN
            ' A URL naming localhost on port 1024 or higher counts as local; any other URL, or
            ' Nothing, does not.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Sends the current Windows logon credentials with each request to the local
                ' endpoint.
                Me.UseDefaultCredentials = true
                ' Marked as not explicit so that moving Url to a non-local address later turns
                ' these credentials off again.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a remote starting URL, later Url changes never switch credentials; only the
                ' caller's own setting applies.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows rather than Overrides, so code holding this object through a base-class variable
        ''' sets the URL directly and skips the credential logic.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three tests must hold: the old URL is local, credentials were switched on
                ' automatically, and the new URL is not local; e.g. moving from localhost port
                ' 8080 to a remote host turns default credentials off.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property, not the shadowing one, so
                    ' useDefaultCredentialsSetExplicitly stays False.
                    MyBase.UseDefaultCredentials = false
                End If
                ' Assigned only after the test, because the test needs the old URL.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property so that any write through this class also records that the
        ''' choice was explicit.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' Applies the caller's value first.
                MyBase.UseDefaultCredentials = value
                ' From here on Url changes never alter the credentials setting, whichever value
                ' was chosen.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event InquiryCompleted As InquiryCompletedEventHandler
        
        '''<remarks/>
        Public Event PaymentCompleted As PaymentCompletedEventHandler
        
        '''<remarks/>
        Public Event ReinquiryCompleted As ReinquiryCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Inquiry", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Inquiry(ByVal xml As String) As String
            ' Blocks until the reply arrives; Invoke serialises xml as the single wrapped
            ' parameter, uses the SOAP action from the attribute, and throws a SoapException when
            ' the service returns a fault.
            Dim results() As Object = Me.Invoke("Inquiry", New Object() {xml})
            ' Element 0 is the service's string reply; Nothing passes through as Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub InquiryAsync(ByVal xml As String)
            ' Passes Nothing as the user state, so such a call cannot later be singled out by
            ' CancelAsync with its own token.
            Me.InquiryAsync(xml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub InquiryAsync(ByVal xml As String, ByVal userState As Object)
            ' The delegate is built once and cached, avoiding a new allocation for each background
            ' inquiry.
            If (Me.InquiryOperationCompleted Is Nothing) Then
                Me.InquiryOperationCompleted = AddressOf Me.OnInquiryOperationCompleted
            End If
            ' Returns at once; the completion is delivered through the callback on the
            ' synchronization context captured at this call, which on a Windows Forms thread is
            ' the UI thread.
            Me.InvokeAsync("Inquiry", New Object() {xml}, Me.InquiryOperationCompleted, userState)
        End Sub
        
        Private Sub OnInquiryOperationCompleted(ByVal arg As Object)
            ' Tests the hidden backing field of InquiryCompleted, so nothing is built or raised
            ' when no handler is attached, and the result is then discarded.
            If (Not (Me.InquiryCompletedEvent) Is Nothing) Then
                ' The base class always passes InvokeCompletedEventArgs to this callback, so the
                ' cast holds.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Errors are not thrown here; they are stored in the new arguments and surface
                ' only when a handler reads Result.
                RaiseEvent InquiryCompleted(Me, New InquiryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Payment", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Payment(ByVal XML As String) As String
            ' Same blocking pattern as Inquiry, under the Payment SOAP action; the parameter keeps
            ' the wire name XML.
            Dim results() As Object = Me.Invoke("Payment", New Object() {XML})
            ' Returns the reply string taken from element 0.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub PaymentAsync(ByVal XML As String)
            ' Overload without user state; the call still runs in the background.
            Me.PaymentAsync(XML, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub PaymentAsync(ByVal XML As String, ByVal userState As Object)
            ' Lazily creates the payment callback once per proxy instance.
            If (Me.PaymentOperationCompleted Is Nothing) Then
                Me.PaymentOperationCompleted = AddressOf Me.OnPaymentOperationCompleted
            End If
            ' Starts the request without blocking; PaymentCompleted fires later through
            ' OnPaymentOperationCompleted.
            Me.InvokeAsync("Payment", New Object() {XML}, Me.PaymentOperationCompleted, userState)
        End Sub
        
        Private Sub OnPaymentOperationCompleted(ByVal arg As Object)
            ' Skips all work when PaymentCompleted has no subscriber.
            If (Not (Me.PaymentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps results, error, cancellation flag and user state so the handler can match
                ' the completion to the call that started it.
                RaiseEvent PaymentCompleted(Me, New PaymentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Reinquiry", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Reinquiry(ByVal XML As String) As String
            ' Blocking Reinquiry call; it throws on a transport failure or SOAP fault instead of
            ' returning.
            Dim results() As Object = Me.Invoke("Reinquiry", New Object() {XML})
            ' Element 0 of the wrapped reply is the returned string.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ReinquiryAsync(ByVal XML As String)
            ' Delegates to the two-argument overload with a Nothing user state.
            Me.ReinquiryAsync(XML, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ReinquiryAsync(ByVal XML As String, ByVal userState As Object)
            ' Callback cached on first use, as for the other two operations.
            If (Me.ReinquiryOperationCompleted Is Nothing) Then
                Me.ReinquiryOperationCompleted = AddressOf Me.OnReinquiryOperationCompleted
            End If
            ' Background request; the user state comes back unchanged in
            ' ReinquiryCompletedEventArgs.UserState.
            Me.InvokeAsync("Reinquiry", New Object() {XML}, Me.ReinquiryOperationCompleted, userState)
        End Sub
        
        Private Sub OnReinquiryOperationCompleted(ByVal arg As Object)
            ' Reads the ReinquiryCompleted backing field directly; with no handlers the completion
            ' is dropped silently.
            If (Not (Me.ReinquiryCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised on the captured synchronization context, so handlers on a form can update
                ' controls without marshalling.
                RaiseEvent ReinquiryCompleted(Me, New ReinquiryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels the pending background call started with this user state; reading Result on
            ' that call's completion arguments then throws instead of returning a value.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether an endpoint counts as local for the automatic credential choice in the
        ''' constructor and the Url setter.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A Nothing URL returns False before parsing, so the constructor and setter can pass
            ' an unset base Url.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' Requires an absolute URI; a relative or malformed string throws UriFormatException,
            ' which would propagate out of the constructor or Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' The host is compared as text, ignoring case: e.g. LOCALHOST on port 8080 gives True,
            ' localhost on default port 80 gives False, and a loopback IP address on port 8080
            ' gives False.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            ' Every other URL counts as non-local.
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class InquiryCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the inquiry reply string.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only ServiceGWMPN in this assembly builds these arguments from
        ''' InvokeCompletedEventArgs.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Kept by reference; the reply string is only extracted by Result.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws TargetInvocationException for a failed inquiry and
                ' InvalidOperationException for one cancelled through CancelAsync.
                Me.RaiseExceptionIfNecessary
                ' Returns the same string that the blocking Inquiry would have returned for this
                ' call.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class PaymentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the payment reply string.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stored as given for Result to read.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' A failed payment never yields a string here; the stored error is raised instead.
                Me.RaiseExceptionIfNecessary
                ' Nothing in the reply comes back as Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ReinquiryCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the re-inquiry reply string.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stored by reference, matching the other completion arguments.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Same guard: error or cancellation throws before the array is touched.
                Me.RaiseExceptionIfNecessary
                ' Returns the reply string, or Nothing when the service returned none.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
End Namespace

Namespace fenrevo
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub deletePostboxCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub updateStatusMBCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub loginCompletedEventHandler(ByVal sender As Object, ByVal e As loginCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub extractDocByteCompletedEventHandler(ByVal sender As Object, ByVal e As extractDocByteCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub listMailBoxCompletedEventHandler(ByVal sender As Object, ByVal e As listMailBoxCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub sendDocumentByteCompletedEventHandler(ByVal sender As Object, ByVal e As sendDocumentByteCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub sendDocumentCompletedEventHandler(ByVal sender As Object, ByVal e As sendDocumentCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub deleteTPCompletedEventHandler(ByVal sender As Object, ByVal e As deleteTPCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub listRelationshipCompletedEventHandler(ByVal sender As Object, ByVal e As listRelationshipCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub insertTPCompletedEventHandler(ByVal sender As Object, ByVal e As insertTPCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub authorizeCompletedEventHandler(ByVal sender As Object, ByVal e As authorizeCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub userStatusCompletedEventHandler(ByVal sender As Object, ByVal e As userStatusCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub versionCheckingCompletedEventHandler(ByVal sender As Object, ByVal e As versionCheckingCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub deleteMailboxCompletedEventHandler(ByVal sender As Object, ByVal e As deleteMailboxCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub wscUpdateUserProfileCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub wscUserProfileCompletedEventHandler(ByVal sender As Object, ByVal e As wscUserProfileCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub listPostboxCompletedEventHandler(ByVal sender As Object, ByVal e As listPostboxCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub amendTPCompletedEventHandler(ByVal sender As Object, ByVal e As amendTPCompletedEventArgs)
End Namespace

Namespace wsmpn
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub InquiryCompletedEventHandler(ByVal sender As Object, ByVal e As InquiryCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub PaymentCompletedEventHandler(ByVal sender As Object, ByVal e As PaymentCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub ReinquiryCompletedEventHandler(ByVal sender As Object, ByVal e As ReinquiryCompletedEventArgs)
End Namespace
