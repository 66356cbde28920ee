Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace fenrevo
    
    ''' <summary>
    ''' Services is a SOAP client for one binding. Each operation has two paths. The blocking method
    ''' calls Invoke and casts element 0 of the returned array. The two ...Async overloads call
    ''' InvokeAsync, and a private On...OperationCompleted callback later raises the matching public
    ''' ...Completed event. The SoapDocumentMethod attributes use Literal encoding and Wrapped
    ''' style, so each call's arguments travel as child elements of one wrapper element named after
    ''' the operation.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServicesPortBinding", [Namespace]:="http://service.x2/")>  _
    Public Class Services
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' There is one SendOrPostCallback per operation. The matching ...Async overload creates it
        ''' the first time it runs, and every later call on this instance reuses it. Nothing here
        ''' only means that operation has not yet been started asynchronously on this instance.
        ''' </summary>
        Private loginOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' updateStatusMB has no return value, so its callback raises a plain
        ''' AsyncCompletedEventArgs instead of a typed result wrapper. The deletePostbox and
        ''' wscUpdateUserProfile callbacks have the same shape.
        ''' </summary>
        Private updateStatusMBOperationCompleted As System.Threading.SendOrPostCallback
        
        Private extractDocByteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private listMailBoxOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' sendDocumentByte and sendDocument take the same argument list and differ only in the
        ''' type of fileStream. Each has its own callback, so a completion of one is never reported
        ''' through the other's event.
        ''' </summary>
        Private sendDocumentByteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private sendDocumentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private deleteTPOperationCompleted As System.Threading.SendOrPostCallback
        
        Private listRelationshipOperationCompleted As System.Threading.SendOrPostCallback
        
        Private insertTPOperationCompleted As System.Threading.SendOrPostCallback
        
        Private authorizeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private userStatusOperationCompleted As System.Threading.SendOrPostCallback
        
        Private versionCheckingOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' deleteMailbox returns an Integer, but deletePostbox below returns nothing. Their
        ''' callbacks therefore build different event argument types even though the two calls take
        ''' the same arguments.
        ''' </summary>
        Private deleteMailboxOperationCompleted As System.Threading.SendOrPostCallback
        
        Private deletePostboxOperationCompleted As System.Threading.SendOrPostCallback
        
        Private wscUserProfileOperationCompleted As System.Threading.SendOrPostCallback
        
        Private wscUpdateUserProfileOperationCompleted As System.Threading.SendOrPostCallback
        
        Private listPostboxOperationCompleted As System.Threading.SendOrPostCallback
        
        Private amendTPOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This flag records whether UseDefaultCredentials was set deliberately, either by a caller
        ''' through the shadowing property or by the constructor for a non-local endpoint. When it
        ''' is True, the Url setter never changes the credential setting. When it is False, the
        ''' credential setting counts as provisional.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            ' The base constructor runs first, so the protocol's default state is in place before
            ' the shadowing Url setter reads MyBase.Url and MyBase.UseDefaultCredentials.
            MyBase.New
            ' The endpoint is read from the application settings value extreme_fenrevo_Extreme,
            ' so editing that setting redirects every new instance. This assignment goes through
            ' the shadowing Url setter. MyBase holds no endpoint yet, so the setter's first test
            ' fails and it only stores the value.
            Me.Url = Global.X2.My.MySettings.Default.extreme_fenrevo_Extreme
            ' An endpoint counts as local only when its host is localhost and its port is 1024 or
            ' higher. Only for such an endpoint does the client start out sending the current
            ' Windows user's credentials.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This assignment goes through the shadowing UseDefaultCredentials property, which
                ' also sets the explicit flag to True.
                Me.UseDefaultCredentials = true
                ' This line must come after the one above to undo the flag, which leaves the
                ' credential choice provisional. The Url setter may then turn credentials off if
                ' the endpoint moves away from localhost. If the two lines were swapped, the flag
                ' would stay True and credentials would stay on after moving to a remote host.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local starting endpoint the flag is set True at once. Later Url
                ' changes then never alter UseDefaultCredentials, which keeps the base default or
                ' whatever the caller assigns.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows replaces the base Url only when the object is referenced as Services. Code that
        ''' holds it as SoapHttpClientProtocol or WebClientProtocol reaches the base property
        ''' directly and skips the credential check in this setter.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Credentials are cleared only when all three conditions hold: the current
                ' endpoint is local, the credential choice is still provisional, and the new
                ' endpoint is not local. Example: an instance built on localhost port 8080 has
                ' credentials on and the flag False. Setting Url to a remote host turns
                ' credentials off. Setting it to localhost port 9090 changes nothing, because the
                ' new endpoint is still local.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes through MyBase, not Me, so the explicit flag stays False. Going
                    ' through the shadowing property would mark the choice as deliberate.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The new value is stored only after the check, because the check must compare
                ' against the old endpoint still held in MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Like Url, this shadow applies only through a Services-typed reference. Assignments made
        ''' through a base-typed reference leave the explicit flag untouched.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' The base property is written first, and then the choice is marked as deliberate.
                MyBase.UseDefaultCredentials = value
                ' Any assignment sets the flag, even one that repeats the current value. After
                ' that the Url setter never overrides the credential setting for this instance.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event loginCompleted As loginCompletedEventHandler
        
        '''<remarks/>
        Public Event updateStatusMBCompleted As updateStatusMBCompletedEventHandler
        
        '''<remarks/>
        Public Event extractDocByteCompleted As extractDocByteCompletedEventHandler
        
        '''<remarks/>
        Public Event listMailBoxCompleted As listMailBoxCompletedEventHandler
        
        '''<remarks/>
        Public Event sendDocumentByteCompleted As sendDocumentByteCompletedEventHandler
        
        '''<remarks/>
        Public Event sendDocumentCompleted As sendDocumentCompletedEventHandler
        
        '''<remarks/>
        Public Event deleteTPCompleted As deleteTPCompletedEventHandler
        
        '''<remarks/>
        Public Event listRelationshipCompleted As listRelationshipCompletedEventHandler
        
        '''<remarks/>
        Public Event insertTPCompleted As insertTPCompletedEventHandler
        
        '''<remarks/>
        Public Event authorizeCompleted As authorizeCompletedEventHandler
        
        '''<remarks/>
        Public Event userStatusCompleted As userStatusCompletedEventHandler
        
        '''<remarks/>
        Public Event versionCheckingCompleted As versionCheckingCompletedEventHandler
        
        '''<remarks/>
        Public Event deleteMailboxCompleted As deleteMailboxCompletedEventHandler
        
        '''<remarks/>
        Public Event deletePostboxCompleted As deletePostboxCompletedEventHandler
        
        '''<remarks/>
        Public Event wscUserProfileCompleted As wscUserProfileCompletedEventHandler
        
        '''<remarks/>
        Public Event wscUpdateUserProfileCompleted As wscUpdateUserProfileCompletedEventHandler
        
        '''<remarks/>
        Public Event listPostboxCompleted As listPostboxCompletedEventHandler
        
        '''<remarks/>
        Public Event amendTPCompleted As amendTPCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://service.x2/", ResponseNamespace:="http://service.x2/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function login(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal userEDI As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal string0 As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> String
            ' Invoke finds this method's SOAP metadata by the name string. That string must equal
            ' the .NET method name carrying the SoapDocumentMethod attribute, so renaming the
            ' method without updating the string breaks the call. Arguments are matched by
            ' position to the declared parameters and serialized under their element names, so the
            ' array order must follow the signature. The call blocks until the response arrives,
            ' and a SOAP fault or transport failure surfaces here as an exception.
            Dim results() As Object = Me.Invoke("login", New Object() {userEDI, string0})
            ' Element 0 is the deserialized return element, already typed String by the
            ' serializer, so CType only narrows the Object reference.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub loginAsync(ByVal userEDI As String, ByVal string0 As String)
            ' This overload passes Nothing as userState. Handlers then receive Nothing in
            ' UserState and cannot tell concurrent login calls apart.
            Me.loginAsync(userEDI, string0, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub loginAsync(ByVal userEDI As String, ByVal string0 As String, ByVal userState As Object)
            ' The completion delegate is built on the first asynchronous login and cached in its
            ' field for later calls.
            If (Me.loginOperationCompleted Is Nothing) Then
                Me.loginOperationCompleted = AddressOf Me.OnloginOperationCompleted
            End If
            ' InvokeAsync returns immediately and the request runs in the background. The
            ' completion is posted through the AsyncOperation captured at this moment. In Windows
            ' Forms, a call made from the UI thread therefore gets its completed event back on
            ' that thread. The argument array follows the same ordering rule as the blocking call.
            Me.InvokeAsync("login", New Object() {userEDI, string0}, Me.loginOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The base class calls this with an InvokeCompletedEventArgs. This is the only place where
        ''' a finished asynchronous login becomes a public loginCompleted event.
        ''' </summary>
        Private Sub OnloginOperationCompleted(ByVal arg As Object)
            ' loginCompletedEvent is the hidden backing field Visual Basic creates for the
            ' loginCompleted event. It is Nothing when no handler is attached. In that case
            ' nothing is raised, and the call's result and any error are discarded unobserved.
            If (Not (Me.loginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The whole Results array is passed on, the same array the blocking path indexes.
                ' If the call failed, Error holds the exception and the event is still raised;
                ' nothing is thrown.
                RaiseEvent loginCompleted(Me, New loginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://service.x2/", ResponseNamespace:="http://service.x2/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub updateStatusMB(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal id As Long)
            ' updateStatusMB returns nothing, so the result array from Invoke is ignored. The
            ' caller learns of failure only through an exception. id is a Long and is serialized
            ' as an xsd:long element.
            Me.Invoke("updateStatusMB", New Object() {id})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub updateStatusMBAsync(ByVal id As Long)
            ' This overload delegates to the full overload with Nothing as the userState token.
            Me.updateStatusMBAsync(id, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub updateStatusMBAsync(ByVal id As Long, ByVal userState As Object)
            ' The callback is created lazily, like every other operation's.
            If (Me.updateStatusMBOperationCompleted Is Nothing) Then
                Me.updateStatusMBOperationCompleted = AddressOf Me.OnupdateStatusMBOperationCompleted
            End If
            ' The single id is wrapped in a one-element array. The order rule still applies if
            ' parameters are ever added.
            Me.InvokeAsync("updateStatusMB", New Object() {id}, Me.updateStatusMBOperationCompleted, userState)
        End Sub
        
        Private Sub OnupdateStatusMBOperationCompleted(ByVal arg As Object)
            ' The event is raised only if something has subscribed to updateStatusMBCompleted.
            If (Not (Me.updateStatusMBCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' With no return value the event carries only Error, Cancelled and UserState.
                ' Results is not forwarded, so there is nothing to read beyond success or failure.
                RaiseEvent updateStatusMBCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://service.x2/", ResponseNamespace:="http://service.x2/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function extractDocByte(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal sessionNumber As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal id As Long) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="base64Binary")> Byte()
            ' The return element is declared base64Binary. The server sends the bytes as base64
            ' text and the serializer decodes them into one array, so the whole document is held
            ' in memory at once. Base64 makes the payload about four thirds of the raw size: a
            ' 3000-byte document travels as 4000 characters.
            Dim results() As Object = Me.Invoke("extractDocByte", New Object() {sessionNumber, id})
            ' Element 0 is cast to Byte() as is. No length or content check happens here.
            Return CType(results(0),Byte())
        End Function
        
        '''<remarks/>
        Public Overloads Sub extractDocByteAsync(ByVal sessionNumber As String, ByVal id As Long)
            ' This overload delegates with Nothing as userState. Use the full overload when
            ' several downloads run together and must be told apart in the event.
            Me.extractDocByteAsync(sessionNumber, id, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub extractDocByteAsync(ByVal sessionNumber As String, ByVal id As Long, ByVal userState As Object)
            If (Me.extractDocByteOperationCompleted Is Nothing) Then
                Me.extractDocByteOperationCompleted = AddressOf Me.OnextractDocByteOperationCompleted
            End If
            ' sessionNumber and id go in that order, matching the blocking extractDocByte
            ' signature.
            Me.InvokeAsync("extractDocByte", New Object() {sessionNumber, id}, Me.extractDocByteOperationCompleted, userState)
        End Sub
        
        Private Sub OnextractDocByteOperationCompleted(ByVal arg As Object)
            ' The event is raised only when a handler is attached; otherwise the downloaded bytes
            ' are dropped.
            If (Not (Me.extractDocByteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The decoded byte array is inside the Results array handed to
                ' extractDocByteCompletedEventArgs.
                RaiseEvent extractDocByteCompleted(Me, New extractDocByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://service.x2/", ResponseNamespace:="http://service.x2/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function listMailBox(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal sessionNumber As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal string0 As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal userEDI As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal status As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> String()
            ' In listMailBox, string0 comes before userEDI, while authorize, deleteMailbox and
            ' listPostbox put userEDI first. Values are matched by position, so copying the
            ' argument order from one of those methods sends each value under the other's element
            ' name. status is forwarded unchanged.
            Dim results() As Object = Me.Invoke("listMailBox", New Object() {sessionNumber, string0, userEDI, status})
            ' The String() return is cast directly. Its elements are whatever strings the server
            ' placed in the return element.
            Return CType(results(0),String())
        End Function
        
        '''<remarks/>
        Public Overloads Sub listMailBoxAsync(ByVal sessionNumber As String, ByVal string0 As String, ByVal userEDI As String, ByVal status As String)
            ' This overload uses a Nothing userState and the same four arguments in the same
            ' order.
            Me.listMailBoxAsync(sessionNumber, string0, userEDI, status, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub listMailBoxAsync(ByVal sessionNumber As String, ByVal string0 As String, ByVal userEDI As String, ByVal status As String, ByVal userState As Object)
            If (Me.listMailBoxOperationCompleted Is Nothing) Then
                Me.listMailBoxOperationCompleted = AddressOf Me.OnlistMailBoxOperationCompleted
            End If
            ' Both the asynchronous and blocking paths build the four-element array in the
            ' identical order.
            Me.InvokeAsync("listMailBox", New Object() {sessionNumber, string0, userEDI, status}, Me.listMailBoxOperationCompleted, userState)
        End Sub
        
        Private Sub OnlistMailBoxOperationCompleted(ByVal arg As Object)
            If (Not (Me.listMailBoxCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results is forwarded untouched, and the string array sits at index 0 of it.
                RaiseEvent listMailBoxCompleted(Me, New listMailBoxCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://service.x2/", ResponseNamespace:="http://service.x2/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function sendDocumentByte(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal sessionNumber As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal string0 As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal userEDI As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal partnerEDI As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal aprf As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal snrf As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal fileType As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal fileLength As Long, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="base64Binary")> ByVal fileStream() As Byte) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> Integer
            ' The nine values go in a fixed order. fileLength is sent separately from fileStream,
            ' and nothing here compares it with fileStream.Length, so the server receives whatever
            ' count the caller supplies. fileStream is base64-encoded into the request: a
            ' 30000-byte file adds 40000 characters to the body.
            Dim results() As Object = Me.Invoke("sendDocumentByte", New Object() {sessionNumber, string0, userEDI, partnerEDI, aprf, snrf, fileType, fileLength, fileStream})
            ' The Integer outcome is whatever value the server returns. Its meaning is not
            ' interpreted here.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub sendDocumentByteAsync(ByVal sessionNumber As String, ByVal string0 As String, ByVal userEDI As String, ByVal partnerEDI As String, ByVal aprf As String, ByVal snrf As String, ByVal fileType As String, ByVal fileLength As Long, ByVal fileStream() As Byte)
            ' The full argument list is repeated, with Nothing appended as userState.
            Me.sendDocumentByteAsync(sessionNumber, string0, userEDI, partnerEDI, aprf, snrf, fileType, fileLength, fileStream, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub sendDocumentByteAsync(ByVal sessionNumber As String, ByVal string0 As String, ByVal userEDI As String, ByVal partnerEDI As String, ByVal aprf As String, ByVal snrf As String, ByVal fileType As String, ByVal fileLength As Long, ByVal fileStream() As Byte, ByVal userState As Object)
            If (Me.sendDocumentByteOperationCompleted Is Nothing) Then
                Me.sendDocumentByteOperationCompleted = AddressOf Me.OnsendDocumentByteOperationCompleted
            End If
            ' The byte array is placed in the argument array by reference and serialized when the
            ' request is written. Changing its contents before the send begins could change what
            ' is sent.
            Me.InvokeAsync("sendDocumentByte", New Object() {sessionNumber, string0, userEDI, partnerEDI, aprf, snrf, fileType, fileLength, fileStream}, Me.sendDocumentByteOperationCompleted, userState)
        End Sub
        
        Private Sub OnsendDocumentByteOperationCompleted(ByVal arg As Object)
            If (Not (Me.sendDocumentByteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Integer result is forwarded inside Results to the typed event args.
                RaiseEvent sendDocumentByteCompleted(Me, New sendDocumentByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://service.x2/", ResponseNamespace:="http://service.x2/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function sendDocument(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal sessionNumber As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal string0 As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal userEDI As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal partnerEDI As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal aprf As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal snrf As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal fileType As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal fileLength As Long, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal fileStream As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> Integer
            ' sendDocument differs from sendDocumentByte only in fileStream, which is a String
            ' here. It is written as ordinary element text with XML escaping of characters such as
            ' < and &, not base64. fileLength is again passed through without being compared with
            ' the string's length.
            Dim results() As Object = Me.Invoke("sendDocument", New Object() {sessionNumber, string0, userEDI, partnerEDI, aprf, snrf, fileType, fileLength, fileStream})
            ' The return value is cast to Integer in the same way as in sendDocumentByte.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub sendDocumentAsync(ByVal sessionNumber As String, ByVal string0 As String, ByVal userEDI As String, ByVal partnerEDI As String, ByVal aprf As String, ByVal snrf As String, ByVal fileType As String, ByVal fileLength As Long, ByVal fileStream As String)
            ' Nothing is passed as userState, so handlers receive Nothing in UserState.
            Me.sendDocumentAsync(sessionNumber, string0, userEDI, partnerEDI, aprf, snrf, fileType, fileLength, fileStream, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub sendDocumentAsync(ByVal sessionNumber As String, ByVal string0 As String, ByVal userEDI As String, ByVal partnerEDI As String, ByVal aprf As String, ByVal snrf As String, ByVal fileType As String, ByVal fileLength As Long, ByVal fileStream As String, ByVal userState As Object)
            If (Me.sendDocumentOperationCompleted Is Nothing) Then
                Me.sendDocumentOperationCompleted = AddressOf Me.OnsendDocumentOperationCompleted
            End If
            ' The operation name string "sendDocument" selects this String-typed signature's
            ' metadata. Passing "sendDocumentByte" would use the other method's element types.
            Me.InvokeAsync("sendDocument", New Object() {sessionNumber, string0, userEDI, partnerEDI, aprf, snrf, fileType, fileLength, fileStream}, Me.sendDocumentOperationCompleted, userState)
        End Sub
        
        Private Sub OnsendDocumentOperationCompleted(ByVal arg As Object)
            If (Not (Me.sendDocumentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent sendDocumentCompleted(Me, New sendDocumentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://service.x2/", ResponseNamespace:="http://service.x2/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function deleteTP(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal sessionNumber As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal string0 As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal userEDI As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal partnerEDI As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal aprf As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal direction As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> Integer
            ' deleteTP sends six values, ending with direction. The same first five values in the
            ' same order begin insertTP and amendTP, so a caller can reuse them across the three
            ' operations.
            Dim results() As Object = Me.Invoke("deleteTP", New Object() {sessionNumber, string0, userEDI, partnerEDI, aprf, direction})
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub deleteTPAsync(ByVal sessionNumber As String, ByVal string0 As String, ByVal userEDI As String, ByVal partnerEDI As String, ByVal aprf As String, ByVal direction As String)
            ' This overload forwards all six values unchanged with Nothing as userState.
            Me.deleteTPAsync(sessionNumber, string0, userEDI, partnerEDI, aprf, direction, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub deleteTPAsync(ByVal sessionNumber As String, ByVal string0 As String, ByVal userEDI As String, ByVal partnerEDI As String, ByVal aprf As String, ByVal direction As String, ByVal userState As Object)
            If (Me.deleteTPOperationCompleted Is Nothing) Then
                Me.deleteTPOperationCompleted = AddressOf Me.OndeleteTPOperationCompleted
            End If
            ' The argument array mirrors the blocking deleteTP order exactly.
            Me.InvokeAsync("deleteTP", New Object() {sessionNumber, string0, userEDI, partnerEDI, aprf, direction}, Me.deleteTPOperationCompleted, userState)
        End Sub
        
        Private Sub OndeleteTPOperationCompleted(ByVal arg As Object)
            If (Not (Me.deleteTPCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Integer result is passed on inside Results.
                RaiseEvent deleteTPCompleted(Me, New deleteTPCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://service.x2/", ResponseNamespace:="http://service.x2/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function listRelationship(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal sessionNumber As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal userEDI As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> String()
            ' listRelationship needs only sessionNumber and userEDI. It returns a String() cast
            ' directly from element 0.
            Dim results() As Object = Me.Invoke("listRelationship", New Object() {sessionNumber, userEDI})
            Return CType(results(0),String())
        End Function
        
        '''<remarks/>
        Public Overloads Sub listRelationshipAsync(ByVal sessionNumber As String, ByVal userEDI As String)
            ' This overload delegates with Nothing as userState.
            Me.listRelationshipAsync(sessionNumber, userEDI, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub listRelationshipAsync(ByVal sessionNumber As String, ByVal userEDI As String, ByVal userState As Object)
            If (Me.listRelationshipOperationCompleted Is Nothing) Then
                Me.listRelationshipOperationCompleted = AddressOf Me.OnlistRelationshipOperationCompleted
            End If
            ' The two values go in the same order as the blocking call.
            Me.InvokeAsync("listRelationship", New Object() {sessionNumber, userEDI}, Me.listRelationshipOperationCompleted, userState)
        End Sub
        
        Private Sub OnlistRelationshipOperationCompleted(ByVal arg As Object)
            If (Not (Me.listRelationshipCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event args receive the full Results array. The string array is element 0.
                RaiseEvent listRelationshipCompleted(Me, New listRelationshipCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://service.x2/", ResponseNamespace:="http://service.x2/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function insertTP(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal sessionNumber As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal string0 As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal userEDI As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal partnerEDI As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal aprf As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal direction As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal usecert As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> Integer
            ' insertTP takes deleteTP's six values plus usecert at the end. The element names come
            ' from the parameter names, so this sends an element named usecert, while amendTP
            ' sends useCert with different casing.
            Dim results() As Object = Me.Invoke("insertTP", New Object() {sessionNumber, string0, userEDI, partnerEDI, aprf, direction, usecert})
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub insertTPAsync(ByVal sessionNumber As String, ByVal string0 As String, ByVal userEDI As String, ByVal partnerEDI As String, ByVal aprf As String, ByVal direction As String, ByVal usecert As String)
            ' All seven values are forwarded unchanged, with Nothing as userState.
            Me.insertTPAsync(sessionNumber, string0, userEDI, partnerEDI, aprf, direction, usecert, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub insertTPAsync(ByVal sessionNumber As String, ByVal string0 As String, ByVal userEDI As String, ByVal partnerEDI As String, ByVal aprf As String, ByVal direction As String, ByVal usecert As String, ByVal userState As Object)
            If (Me.insertTPOperationCompleted Is Nothing) Then
                Me.insertTPOperationCompleted = AddressOf Me.OninsertTPOperationCompleted
            End If
            ' The seven-element array keeps usecert last, matching the signature.
            Me.InvokeAsync("insertTP", New Object() {sessionNumber, string0, userEDI, partnerEDI, aprf, direction, usecert}, Me.insertTPOperationCompleted, userState)
        End Sub
        
        Private Sub OninsertTPOperationCompleted(ByVal arg As Object)
            If (Not (Me.insertTPCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Integer result travels inside Results to the typed args.
                RaiseEvent insertTPCompleted(Me, New insertTPCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://service.x2/", ResponseNamespace:="http://service.x2/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function authorize(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal sessionNumber As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal userEDI As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal string0 As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> String
            ' authorize orders its arguments as sessionNumber, userEDI, string0, unlike login,
            ' which puts userEDI first and has no sessionNumber. The String result is cast
            ' directly.
            Dim results() As Object = Me.Invoke("authorize", New Object() {sessionNumber, userEDI, string0})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub authorizeAsync(ByVal sessionNumber As String, ByVal userEDI As String, ByVal string0 As String)
            ' This overload passes Nothing as userState.
            Me.authorizeAsync(sessionNumber, userEDI, string0, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub authorizeAsync(ByVal sessionNumber As String, ByVal userEDI As String, ByVal string0 As String, ByVal userState As Object)
            If (Me.authorizeOperationCompleted Is Nothing) Then
                Me.authorizeOperationCompleted = AddressOf Me.OnauthorizeOperationCompleted
            End If
            ' The three values are sent in the blocking method's order.
            Me.InvokeAsync("authorize", New Object() {sessionNumber, userEDI, string0}, Me.authorizeOperationCompleted, userState)
        End Sub
        
        Private Sub OnauthorizeOperationCompleted(ByVal arg As Object)
            If (Not (Me.authorizeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The String result is forwarded inside Results.
                RaiseEvent authorizeCompleted(Me, New authorizeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://service.x2/", ResponseNamespace:="http://service.x2/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function userStatus(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal sessionNumber As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal userEDI As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> Integer
            ' userStatus and versionChecking take the same two arguments and both return Integer.
            ' Only the operation name string tells them apart, so a wrong string here would
            ' silently call the other operation.
            Dim results() As Object = Me.Invoke("userStatus", New Object() {sessionNumber, userEDI})
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub userStatusAsync(ByVal sessionNumber As String, ByVal userEDI As String)
            ' This overload delegates with Nothing as userState.
            Me.userStatusAsync(sessionNumber, userEDI, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub userStatusAsync(ByVal sessionNumber As String, ByVal userEDI As String, ByVal userState As Object)
            If (Me.userStatusOperationCompleted Is Nothing) Then
                Me.userStatusOperationCompleted = AddressOf Me.OnuserStatusOperationCompleted
            End If
            ' The argument order is sessionNumber, then userEDI.
            Me.InvokeAsync("userStatus", New Object() {sessionNumber, userEDI}, Me.userStatusOperationCompleted, userState)
        End Sub
        
        Private Sub OnuserStatusOperationCompleted(ByVal arg As Object)
            If (Not (Me.userStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Integer status is forwarded inside Results.
                RaiseEvent userStatusCompleted(Me, New userStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://service.x2/", ResponseNamespace:="http://service.x2/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function versionChecking(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal sessionNumber As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal userEDI As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> Integer
            ' versionChecking has the same shape as userStatus: two strings in and an Integer
            ' back, cast from element 0.
            Dim results() As Object = Me.Invoke("versionChecking", New Object() {sessionNumber, userEDI})
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub versionCheckingAsync(ByVal sessionNumber As String, ByVal userEDI As String)
            ' This overload passes Nothing as userState.
            Me.versionCheckingAsync(sessionNumber, userEDI, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub versionCheckingAsync(ByVal sessionNumber As String, ByVal userEDI As String, ByVal userState As Object)
            If (Me.versionCheckingOperationCompleted Is Nothing) Then
                Me.versionCheckingOperationCompleted = AddressOf Me.OnversionCheckingOperationCompleted
            End If
            ' The operation name string must stay "versionChecking" for the request to reach this
            ' operation.
            Me.InvokeAsync("versionChecking", New Object() {sessionNumber, userEDI}, Me.versionCheckingOperationCompleted, userState)
        End Sub
        
        Private Sub OnversionCheckingOperationCompleted(ByVal arg As Object)
            If (Not (Me.versionCheckingCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Integer result is forwarded through Results.
                RaiseEvent versionCheckingCompleted(Me, New versionCheckingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://service.x2/", ResponseNamespace:="http://service.x2/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function deleteMailbox(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal sessionNumber As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal userEDI As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal string0 As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal day As Integer) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> Integer
            ' deleteMailbox sends day as an Integer after string0 and returns an Integer. The
            ' value of day is passed through without any range check, so zero or negative values
            ' reach the server as given.
            Dim results() As Object = Me.Invoke("deleteMailbox", New Object() {sessionNumber, userEDI, string0, day})
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub deleteMailboxAsync(ByVal sessionNumber As String, ByVal userEDI As String, ByVal string0 As String, ByVal day As Integer)
            ' All four values are forwarded with Nothing as userState.
            Me.deleteMailboxAsync(sessionNumber, userEDI, string0, day, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub deleteMailboxAsync(ByVal sessionNumber As String, ByVal userEDI As String, ByVal string0 As String, ByVal day As Integer, ByVal userState As Object)
            If (Me.deleteMailboxOperationCompleted Is Nothing) Then
                Me.deleteMailboxOperationCompleted = AddressOf Me.OndeleteMailboxOperationCompleted
            End If
            ' The order is sessionNumber, userEDI, string0, day, the same as the blocking call.
            Me.InvokeAsync("deleteMailbox", New Object() {sessionNumber, userEDI, string0, day}, Me.deleteMailboxOperationCompleted, userState)
        End Sub
        
        Private Sub OndeleteMailboxOperationCompleted(ByVal arg As Object)
            If (Not (Me.deleteMailboxCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Integer result is forwarded inside Results.
                RaiseEvent deleteMailboxCompleted(Me, New deleteMailboxCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://service.x2/", ResponseNamespace:="http://service.x2/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub deletePostbox(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal sessionNumber As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal userEDI As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal string0 As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal day As Integer)
            ' deletePostbox takes the same four values as deleteMailbox but returns nothing.
            ' Success is inferred only from the absence of an exception.
            Me.Invoke("deletePostbox", New Object() {sessionNumber, userEDI, string0, day})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub deletePostboxAsync(ByVal sessionNumber As String, ByVal userEDI As String, ByVal string0 As String, ByVal day As Integer)
            ' This overload delegates with Nothing as userState.
            Me.deletePostboxAsync(sessionNumber, userEDI, string0, day, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub deletePostboxAsync(ByVal sessionNumber As String, ByVal userEDI As String, ByVal string0 As String, ByVal day As Integer, ByVal userState As Object)
            If (Me.deletePostboxOperationCompleted Is Nothing) Then
                Me.deletePostboxOperationCompleted = AddressOf Me.OndeletePostboxOperationCompleted
            End If
            ' The argument order matches deleteMailbox exactly.
            Me.InvokeAsync("deletePostbox", New Object() {sessionNumber, userEDI, string0, day}, Me.deletePostboxOperationCompleted, userState)
        End Sub
        
        Private Sub OndeletePostboxOperationCompleted(ByVal arg As Object)
            If (Not (Me.deletePostboxCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' With no return value, the event carries a base AsyncCompletedEventArgs with no
                ' result.
                RaiseEvent deletePostboxCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://service.x2/", ResponseNamespace:="http://service.x2/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function wscUserProfile(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal edinumber As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> String
            ' wscUserProfile takes no sessionNumber. Only it, login and wscUpdateUserProfile call
            ' the service without one. It returns a single String cast from element 0.
            Dim results() As Object = Me.Invoke("wscUserProfile", New Object() {edinumber})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub wscUserProfileAsync(ByVal edinumber As String)
            ' This overload passes Nothing as userState.
            Me.wscUserProfileAsync(edinumber, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub wscUserProfileAsync(ByVal edinumber As String, ByVal userState As Object)
            If (Me.wscUserProfileOperationCompleted Is Nothing) Then
                Me.wscUserProfileOperationCompleted = AddressOf Me.OnwscUserProfileOperationCompleted
            End If
            ' The single edinumber value is sent in a one-element array.
            Me.InvokeAsync("wscUserProfile", New Object() {edinumber}, Me.wscUserProfileOperationCompleted, userState)
        End Sub
        
        Private Sub OnwscUserProfileOperationCompleted(ByVal arg As Object)
            If (Not (Me.wscUserProfileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The profile string is forwarded inside Results.
                RaiseEvent wscUserProfileCompleted(Me, New wscUserProfileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://service.x2/", ResponseNamespace:="http://service.x2/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub wscUpdateUserProfile(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal edinumber As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal company As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal password As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal string0 As String)
            ' wscUpdateUserProfile sends four strings in the order edinumber, company, password,
            ' string0, each as plain element text in the SOAP body. It returns nothing, so only an
            ' exception reports failure.
            Me.Invoke("wscUpdateUserProfile", New Object() {edinumber, company, password, string0})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub wscUpdateUserProfileAsync(ByVal edinumber As String, ByVal company As String, ByVal password As String, ByVal string0 As String)
            ' All four strings are forwarded with Nothing as userState.
            Me.wscUpdateUserProfileAsync(edinumber, company, password, string0, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub wscUpdateUserProfileAsync(ByVal edinumber As String, ByVal company As String, ByVal password As String, ByVal string0 As String, ByVal userState As Object)
            If (Me.wscUpdateUserProfileOperationCompleted Is Nothing) Then
                Me.wscUpdateUserProfileOperationCompleted = AddressOf Me.OnwscUpdateUserProfileOperationCompleted
            End If
            ' The argument order matches the blocking call.
            Me.InvokeAsync("wscUpdateUserProfile", New Object() {edinumber, company, password, string0}, Me.wscUpdateUserProfileOperationCompleted, userState)
        End Sub
        
        Private Sub OnwscUpdateUserProfileOperationCompleted(ByVal arg As Object)
            If (Not (Me.wscUpdateUserProfileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' This is a void operation, so the event carries no result, only error,
                ' cancellation and user state.
                RaiseEvent wscUpdateUserProfileCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://service.x2/", ResponseNamespace:="http://service.x2/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function listPostbox(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal sessionNumber As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal userEDI As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal string0 As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> String()
            ' listPostbox takes sessionNumber, userEDI, string0, in the order used by authorize.
            ' The returned String() is cast directly.
            Dim results() As Object = Me.Invoke("listPostbox", New Object() {sessionNumber, userEDI, string0})
            Return CType(results(0),String())
        End Function
        
        '''<remarks/>
        Public Overloads Sub listPostboxAsync(ByVal sessionNumber As String, ByVal userEDI As String, ByVal string0 As String)
            ' This overload delegates with Nothing as userState.
            Me.listPostboxAsync(sessionNumber, userEDI, string0, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub listPostboxAsync(ByVal sessionNumber As String, ByVal userEDI As String, ByVal string0 As String, ByVal userState As Object)
            If (Me.listPostboxOperationCompleted Is Nothing) Then
                Me.listPostboxOperationCompleted = AddressOf Me.OnlistPostboxOperationCompleted
            End If
            ' The three values keep the blocking method's order.
            Me.InvokeAsync("listPostbox", New Object() {sessionNumber, userEDI, string0}, Me.listPostboxOperationCompleted, userState)
        End Sub
        
        Private Sub OnlistPostboxOperationCompleted(ByVal arg As Object)
            If (Not (Me.listPostboxCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The string array sits at index 0 of the forwarded Results.
                RaiseEvent listPostboxCompleted(Me, New listPostboxCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://service.x2/", ResponseNamespace:="http://service.x2/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function amendTP(<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal sessionNumber As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal string0 As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal userEDI As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal partnerEDI As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal aprf As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal direction As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal newDirection As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal useCert As String, <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> ByVal newUseCert As String) As <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> Integer
            ' amendTP sends nine values, with the current and new values of each setting side by
            ' side in the order direction, newDirection, useCert, newUseCert. Swapping a pair in
            ' the array would swap what the server receives. The Integer result is cast from
            ' element 0.
            Dim results() As Object = Me.Invoke("amendTP", New Object() {sessionNumber, string0, userEDI, partnerEDI, aprf, direction, newDirection, useCert, newUseCert})
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub amendTPAsync(ByVal sessionNumber As String, ByVal string0 As String, ByVal userEDI As String, ByVal partnerEDI As String, ByVal aprf As String, ByVal direction As String, ByVal newDirection As String, ByVal useCert As String, ByVal newUseCert As String)
            ' All nine values are forwarded with Nothing as userState.
            Me.amendTPAsync(sessionNumber, string0, userEDI, partnerEDI, aprf, direction, newDirection, useCert, newUseCert, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub amendTPAsync(ByVal sessionNumber As String, ByVal string0 As String, ByVal userEDI As String, ByVal partnerEDI As String, ByVal aprf As String, ByVal direction As String, ByVal newDirection As String, ByVal useCert As String, ByVal newUseCert As String, ByVal userState As Object)
            If (Me.amendTPOperationCompleted Is Nothing) Then
                Me.amendTPOperationCompleted = AddressOf Me.OnamendTPOperationCompleted
            End If
            ' The array order must match the signature exactly, because each value is serialized
            ' under the element name at its position.
            Me.InvokeAsync("amendTP", New Object() {sessionNumber, string0, userEDI, partnerEDI, aprf, direction, newDirection, useCert, newUseCert}, Me.amendTPOperationCompleted, userState)
        End Sub
        
        Private Sub OnamendTPOperationCompleted(ByVal arg As Object)
            If (Not (Me.amendTPCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Integer result is forwarded inside Results.
                RaiseEvent amendTPCompleted(Me, New amendTPCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' This forwards to the base cancel and makes it callable from outside the class. It
            ' targets the pending call that was started with the same userState object. That
            ' call's completed event then reports Cancelled instead of a result.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' This decides whether an endpoint counts as local. It is used only by the constructor and
        ''' the Url setter, to decide whether default credentials are on by default and when they
        ''' may be dropped.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing or an empty string returns False before any Uri is built, so an unset
            ' endpoint never counts as local.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' System.Uri requires an absolute URI. A relative or malformed string throws
            ' UriFormatException here, which escapes from the constructor or from the Url setter
            ' before the new value is stored.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            ' Every other endpoint is treated as remote.
            Return false
        End Function
    End Class
    
End Namespace
