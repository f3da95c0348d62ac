Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace se.beldetia.secure
    
    ''' <summary>
    ''' SOAP client for the staffing service. The endpoint comes from application settings when the
    ''' object is built. Every operation has a blocking call plus two background overloads.
    ''' DebuggerStepThrough makes the debugger step over these members, so set breakpoints in the
    ''' calling code.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="BeldetiaConnectSoap", [Namespace]:="http://beldetia.se/webservices/")>  _
    Public Class BeldetiaConnect
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' One header value per instance, sent with every call whose method carries the SoapHeader
        ''' attribute naming TokenHeaderValue. Background calls still pending share it, so changing
        ''' it mid-flight affects whichever requests have not yet been serialized.
        ''' </summary>
        Private tokenHeaderValueField As TokenHeader
        
        ''' <summary>
        ''' Completion delegates are created on first background use of each operation and then
        ''' reused. They stay Nothing until then.
        ''' </summary>
        Private ConfirmAlterationsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for background ConfirmLogin calls. The three-argument ConfirmLoginAsync
        ''' fills it with OnConfirmLoginOperationCompleted on first use, and it stays Nothing on an
        ''' instance that only calls ConfirmLogin synchronously.
        ''' </summary>
        Private ConfirmLoginOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the callback for ConfirmLogout. It is kept apart from the ConfirmLogin field, so
        ''' each operation raises only its own completion event even though the two take the same
        ''' arguments.
        ''' </summary>
        Private ConfirmLogoutOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the callback for GetLeaveApplicationsAsync. It is bound to
        ''' OnGetLeaveApplicationsOperationCompleted the first time that overload runs.
        ''' </summary>
        Private GetLeaveApplicationsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the callback for GetAlterationsWithGUIDAsync. This field is separate from the
        ''' GetAlterations one, so a finished GUID request never raises GetAlterationsCompleted.
        ''' </summary>
        Private GetAlterationsWithGUIDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the callback for GetAlterationsAsync. It is filled lazily, in the same way as its
        ''' neighbours.
        ''' </summary>
        Private GetAlterationsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the callback for GetAttendanceAsync. It is bound to
        ''' OnGetAttendanceOperationCompleted on first use.
        ''' </summary>
        Private GetAttendanceOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the callback for GetSequentialAttendanceAsync. It has its own field even though
        ''' its arguments match GetAttendance, because each handler raises a different event.
        ''' </summary>
        Private GetSequentialAttendanceOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the callback for HelloWhatAsync. It is bound on first use and reused afterwards.
        ''' </summary>
        Private HelloWhatOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the callback for HelloWorldAsync, the operation that takes no arguments.
        ''' </summary>
        Private HelloWorldOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the callback for MoveAndRemoveOldFilesAsync. Its handler passes a Boolean result
        ''' on through MoveAndRemoveOldFilesCompletedEventArgs.
        ''' </summary>
        Private MoveAndRemoveOldFilesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the callback for PutXmlFileAsync. It is bound to OnPutXmlFileOperationCompleted
        ''' the first time that overload runs.
        ''' </summary>
        Private PutXmlFileOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the callback for PutGKFileAsync. It has its own field so that a finished PutGKFile
        ''' raises PutGKFileCompleted and not PutXmlFileCompleted.
        ''' </summary>
        Private PutGKFileOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the callback for SendMailAsync. Its handler builds a plain AsyncCompletedEventArgs
        ''' instead of a typed result class.
        ''' </summary>
        Private SendMailOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the callback for SynchronizeWorksoftAsync. It is bound on first use, like the
        ''' other callback fields.
        ''' </summary>
        Private SynchronizeWorksoftOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the callback for UpdatePublishDateAsync, the other operation whose completion
        ''' carries no result value.
        ''' </summary>
        Private UpdatePublishDateOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only while default credentials were switched on automatically for a local
        ''' endpoint. Any explicit assignment through the shadowed property sets it True for good.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            ' The base protocol object is set up first. That lets the shadowed Url setter, during
            ' the settings assignment below, read MyBase.Url as the old address and run it through
            ' IsLocalFileSystemWebService.
            MyBase.New
            ' This goes through the shadowed Url setter below, so the local-endpoint credential
            ' rule already applies to the configured address.
            Me.Url = Global.PrinoNix.My.MySettings.Default.PrinoNix_se_beldetia_secure_BeldetiaConnect
            ' A settings URL that is relative or malformed makes the Uri constructor in
            ' IsLocalFileSystemWebService throw, so construction fails.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This assignment passes through the shadowed setter, which sets the explicit flag
                ' to True.
                Me.UseDefaultCredentials = true
                ' This must come after the line above. It undoes the flag the setter just raised,
                ' marking the credentials as automatic. If the two lines were swapped, a later
                ' move to a remote Url would keep sending default credentials.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a remote endpoint the flag starts True, so later Url changes never touch
                ' UseDefaultCredentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Assign this before calling any operation that carries the token header. The property
        ''' name is matched by string in each SoapHeader attribute, so renaming it breaks header
        ''' binding.
        ''' </summary>
        Public Property TokenHeaderValue() As TokenHeader
            Get
                ' Hands back the stored TokenHeader reference itself, or Nothing if nothing has
                ' been assigned yet. Changes to that object's members therefore show up in later
                ' requests that carry the header.
                Return Me.tokenHeaderValueField
            End Get
            Set
                ' Stores the reference without copying or checking it, so Nothing is accepted. The
                ' same object then serves every pending and future call on this instance.
                Me.tokenHeaderValueField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows, not Overrides. Code that sets Url through a SoapHttpClientProtocol reference
        ''' bypasses this rule and keeps the current credentials.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                ' Reads straight from the base class. The value therefore also reflects an address
                ' set through a base-class reference, which skipped the credential rule below.
                Return MyBase.Url
            End Get
            Set
                ' The old address is tested before it is replaced, so the check must stay ahead of
                ' the assignment below. Credentials are cleared only when moving from a local
                ' endpoint to a non-local one, and only if they were switched on automatically.
                ' For example, going from localhost:8080 to a remote host turns them off, while
                ' going from localhost:8080 to localhost:9090 leaves them on.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly instead of going through the shadowed
                    ' UseDefaultCredentials setter. That setter would raise the explicit flag and
                    ' record this automatic change as a deliberate one.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The address is stored in every branch. If the old address is local and the
                ' credentials are automatic, a relative or malformed value throws in the check
                ' above and the old address is kept. In any other case the value is stored without
                ' being parsed here.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows as well: setting it through a base-class reference does not raise the explicit
        ''' flag, so a later Url change may still clear it.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                ' Returns the base value, which the Url setter may have switched to False without
                ' changing the explicit flag.
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' Because the flag below is raised, a True set here survives a later move from,
                ' for example, localhost:8080 to a remote host.
                MyBase.UseDefaultCredentials = value
                ' Even assigning False counts as explicit, which stops the Url setter from
                ' changing credentials afterwards.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event ConfirmAlterationsCompleted As ConfirmAlterationsCompletedEventHandler
        
        '''<remarks/>
        Public Event ConfirmLoginCompleted As ConfirmLoginCompletedEventHandler
        
        '''<remarks/>
        Public Event ConfirmLogoutCompleted As ConfirmLogoutCompletedEventHandler
        
        '''<remarks/>
        Public Event GetLeaveApplicationsCompleted As GetLeaveApplicationsCompletedEventHandler
        
        '''<remarks/>
        Public Event GetAlterationsWithGUIDCompleted As GetAlterationsWithGUIDCompletedEventHandler
        
        '''<remarks/>
        Public Event GetAlterationsCompleted As GetAlterationsCompletedEventHandler
        
        '''<remarks/>
        Public Event GetAttendanceCompleted As GetAttendanceCompletedEventHandler
        
        '''<remarks/>
        Public Event GetSequentialAttendanceCompleted As GetSequentialAttendanceCompletedEventHandler
        
        '''<remarks/>
        Public Event HelloWhatCompleted As HelloWhatCompletedEventHandler
        
        '''<remarks/>
        Public Event HelloWorldCompleted As HelloWorldCompletedEventHandler
        
        '''<remarks/>
        Public Event MoveAndRemoveOldFilesCompleted As MoveAndRemoveOldFilesCompletedEventHandler
        
        '''<remarks/>
        Public Event PutXmlFileCompleted As PutXmlFileCompletedEventHandler
        
        '''<remarks/>
        Public Event PutGKFileCompleted As PutGKFileCompletedEventHandler
        
        '''<remarks/>
        Public Event SendMailCompleted As SendMailCompletedEventHandler
        
        '''<remarks/>
        Public Event SynchronizeWorksoftCompleted As SynchronizeWorksoftCompletedEventHandler
        
        '''<remarks/>
        Public Event UpdatePublishDateCompleted As UpdatePublishDateCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("TokenHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://beldetia.se/webservices/ConfirmAlterations", RequestNamespace:="http://beldetia.se/webservices/", ResponseNamespace:="http://beldetia.se/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConfirmAlterations(ByVal CID As Integer, ByVal XmlString As String) As Boolean
            ' The array order must match the service's wrapped request parameters, because values
            ' are sent by position. results(0) holds the single return value. Faults and transport
            ' errors are thrown here as exceptions, and the call blocks the calling thread,
            ' including a Windows Forms UI thread.
            Dim results() As Object = Me.Invoke("ConfirmAlterations", New Object() {CID, XmlString})
            ' CType unboxes the first element. If that element were Nothing, the Visual Basic
            ' conversion to Boolean gives False instead of throwing, so it could not be told apart
            ' from a real False reply.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConfirmAlterationsAsync(ByVal CID As Integer, ByVal XmlString As String)
            ' A Nothing userState means this call cannot be told apart from other pending calls
            ' that also use Nothing.
            Me.ConfirmAlterationsAsync(CID, XmlString, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConfirmAlterationsAsync(ByVal CID As Integer, ByVal XmlString As String, ByVal userState As Object)
            ' The delegate is bound once and reused for every later ConfirmAlterations call on
            ' this instance.
            If (Me.ConfirmAlterationsOperationCompleted Is Nothing) Then
                ' AddressOf Me binds the delegate to this instance. Every background
                ' ConfirmAlterations call started here therefore runs this client's handler and
                ' raises this client's event.
                Me.ConfirmAlterationsOperationCompleted = AddressOf Me.OnConfirmAlterationsOperationCompleted
            End If
            ' Completion is posted through the synchronization context that was current when this
            ' call started, so starting it on the UI thread raises the event there. A userState
            ' already used by a pending call is rejected.
            Me.InvokeAsync("ConfirmAlterations", New Object() {CID, XmlString}, Me.ConfirmAlterationsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the background call finishes, fails or is cancelled. With no subscribers the
        ''' result is dropped, and that includes any error, so nothing surfaces.
        ''' </summary>
        Private Sub OnConfirmAlterationsOperationCompleted(ByVal arg As Object)
            ' Visual Basic keeps the event's handler list in the hidden
            ' ConfirmAlterationsCompletedEvent field. Testing it for Nothing skips building the
            ' arguments when no handler has subscribed.
            If (Not (Me.ConfirmAlterationsCompletedEvent) Is Nothing) Then
                ' The base class always hands over InvokeCompletedEventArgs here, so the cast does
                ' not fail.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The results array is passed on unchanged. Its value is read only when a handler
                ' asks for Result, and that property first throws if the call failed or was
                ' cancelled.
                RaiseEvent ConfirmAlterationsCompleted(Me, New ConfirmAlterationsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("TokenHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://beldetia.se/webservices/ConfirmLogin", RequestNamespace:="http://beldetia.se/webservices/", ResponseNamespace:="http://beldetia.se/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConfirmLogin(ByVal CompanyNo As Integer, ByVal Times As String) As Boolean
            ' Times is sent as one opaque string, and its format is defined by the service. The
            ' result is the service's Boolean confirmation.
            Dim results() As Object = Me.Invoke("ConfirmLogin", New Object() {CompanyNo, Times})
            ' Unboxes the Boolean confirmation. A Nothing element would read as False here as
            ' well.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConfirmLoginAsync(ByVal CompanyNo As Integer, ByVal Times As String)
            ' Forwards with Nothing as the userState, so the completion event for this call
            ' carries no marker from the caller.
            Me.ConfirmLoginAsync(CompanyNo, Times, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConfirmLoginAsync(ByVal CompanyNo As Integer, ByVal Times As String, ByVal userState As Object)
            ' This check runs on every call, but only the first background ConfirmLogin on this
            ' instance creates the delegate.
            If (Me.ConfirmLoginOperationCompleted Is Nothing) Then
                ' Binds the completion callback to this instance's
                ' OnConfirmLoginOperationCompleted.
                Me.ConfirmLoginOperationCompleted = AddressOf Me.OnConfirmLoginOperationCompleted
            End If
            ' The arguments keep the order of the blocking ConfirmLogin: company number first,
            ' then the Times string. The call returns at once, and the outcome arrives through
            ' ConfirmLoginCompleted.
            Me.InvokeAsync("ConfirmLogin", New Object() {CompanyNo, Times}, Me.ConfirmLoginOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the completion arguments as Object and turns them into the typed
        ''' ConfirmLoginCompletedEventArgs that subscribers expect.
        ''' </summary>
        Private Sub OnConfirmLoginOperationCompleted(ByVal arg As Object)
            ' When no handler is attached, the outcome of the login confirmation is discarded
            ' here, including any error.
            If (Not (Me.ConfirmLoginCompletedEvent) Is Nothing) Then
                ' Recovers the base-class completion data: the results array, Error, Cancelled and
                ' UserState.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState go to the AsyncCompletedEventArgs base. Results
                ' is kept for the typed Result property.
                RaiseEvent ConfirmLoginCompleted(Me, New ConfirmLoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("TokenHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://beldetia.se/webservices/ConfirmLogout", RequestNamespace:="http://beldetia.se/webservices/", ResponseNamespace:="http://beldetia.se/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConfirmLogout(ByVal CompanyNo As Integer, ByVal Times As String) As Boolean
            ' Same shape as ConfirmLogin, but it goes to the logout operation.
            Dim results() As Object = Me.Invoke("ConfirmLogout", New Object() {CompanyNo, Times})
            ' Unboxes the Boolean reply from the logout operation. A Nothing element reads as
            ' False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConfirmLogoutAsync(ByVal CompanyNo As Integer, ByVal Times As String)
            ' Forwards with Nothing as the userState, exactly as the ConfirmLogin overload does.
            Me.ConfirmLogoutAsync(CompanyNo, Times, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConfirmLogoutAsync(ByVal CompanyNo As Integer, ByVal Times As String, ByVal userState As Object)
            ' The logout delegate is created on the first background call only, and later calls
            ' reuse it.
            If (Me.ConfirmLogoutOperationCompleted Is Nothing) Then
                ' Binds the callback to OnConfirmLogoutOperationCompleted on this instance.
                Me.ConfirmLogoutOperationCompleted = AddressOf Me.OnConfirmLogoutOperationCompleted
            End If
            ' Sends CompanyNo and Times in the same positions as the blocking ConfirmLogout.
            ' Completion raises ConfirmLogoutCompleted on the captured synchronization context.
            Me.InvokeAsync("ConfirmLogout", New Object() {CompanyNo, Times}, Me.ConfirmLogoutOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the completion data into ConfirmLogoutCompletedEventArgs for subscribers.
        ''' </summary>
        Private Sub OnConfirmLogoutOperationCompleted(ByVal arg As Object)
            ' With no subscribers the logout result is dropped, and any error with it.
            If (Not (Me.ConfirmLogoutCompletedEvent) Is Nothing) Then
                ' The argument is the InvokeCompletedEventArgs that the base class builds for
                ' InvokeAsync callbacks.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the outcome so that reading Result rethrows a failure instead of returning
                ' a stale value.
                RaiseEvent ConfirmLogoutCompleted(Me, New ConfirmLogoutCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("TokenHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://beldetia.se/webservices/GetLeaveApplications", RequestNamespace:="http://beldetia.se/webservices/", ResponseNamespace:="http://beldetia.se/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLeaveApplications(ByVal CID As Integer, ByVal XmlString As String) As String
            ' Both the request payload and the reply are XML carried as plain strings. Nothing
            ' here parses or checks them.
            Dim results() As Object = Me.Invoke("GetLeaveApplications", New Object() {CID, XmlString})
            ' Converting a Nothing element to String gives Nothing, so an absent reply reaches the
            ' caller as Nothing rather than as XML text.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetLeaveApplicationsAsync(ByVal CID As Integer, ByVal XmlString As String)
            ' Forwards with Nothing as the userState.
            Me.GetLeaveApplicationsAsync(CID, XmlString, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetLeaveApplicationsAsync(ByVal CID As Integer, ByVal XmlString As String, ByVal userState As Object)
            ' Creates the leave-applications delegate once per instance.
            If (Me.GetLeaveApplicationsOperationCompleted Is Nothing) Then
                ' Binds the callback to OnGetLeaveApplicationsOperationCompleted.
                Me.GetLeaveApplicationsOperationCompleted = AddressOf Me.OnGetLeaveApplicationsOperationCompleted
            End If
            ' CID and XmlString go in the same order as in the blocking call, because the service
            ' matches them by position.
            Me.InvokeAsync("GetLeaveApplications", New Object() {CID, XmlString}, Me.GetLeaveApplicationsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when a background GetLeaveApplications finishes, fails or is cancelled.
        ''' </summary>
        Private Sub OnGetLeaveApplicationsOperationCompleted(ByVal arg As Object)
            ' Skips all work when GetLeaveApplicationsCompleted has no handlers.
            If (Not (Me.GetLeaveApplicationsCompletedEvent) Is Nothing) Then
                ' Recovers the base completion data from the untyped argument.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The XML string stays inside the results array until a handler reads Result.
                RaiseEvent GetLeaveApplicationsCompleted(Me, New GetLeaveApplicationsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("TokenHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://beldetia.se/webservices/GetAlterationsWithGUID", RequestNamespace:="http://beldetia.se/webservices/", ResponseNamespace:="http://beldetia.se/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAlterationsWithGUID(ByVal CID As Integer, ByVal GUID As System.Guid) As String
            ' The Guid is a value type, so it is always sent and can never be omitted.
            Dim results() As Object = Me.Invoke("GetAlterationsWithGUID", New Object() {CID, GUID})
            ' Returns the alterations string. A Nothing element stays Nothing after the
            ' conversion.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetAlterationsWithGUIDAsync(ByVal CID As Integer, ByVal GUID As System.Guid)
            ' Forwards with Nothing as the userState.
            Me.GetAlterationsWithGUIDAsync(CID, GUID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetAlterationsWithGUIDAsync(ByVal CID As Integer, ByVal GUID As System.Guid, ByVal userState As Object)
            ' Creates the delegate on the first background GetAlterationsWithGUID call only.
            If (Me.GetAlterationsWithGUIDOperationCompleted Is Nothing) Then
                ' Binds the callback to OnGetAlterationsWithGUIDOperationCompleted.
                Me.GetAlterationsWithGUIDOperationCompleted = AddressOf Me.OnGetAlterationsWithGUIDOperationCompleted
            End If
            ' The Guid is boxed into the argument array after CID, matching the blocking overload.
            Me.InvokeAsync("GetAlterationsWithGUID", New Object() {CID, GUID}, Me.GetAlterationsWithGUIDOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the completion data into GetAlterationsWithGUIDCompletedEventArgs.
        ''' </summary>
        Private Sub OnGetAlterationsWithGUIDOperationCompleted(ByVal arg As Object)
            ' Without handlers, the result and any error are discarded.
            If (Not (Me.GetAlterationsWithGUIDCompletedEvent) Is Nothing) Then
                ' Recovers results, Error, Cancelled and UserState from the base-class argument.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises GetAlterationsWithGUIDCompleted with the typed arguments.
                RaiseEvent GetAlterationsWithGUIDCompleted(Me, New GetAlterationsWithGUIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("TokenHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://beldetia.se/webservices/GetAlterations", RequestNamespace:="http://beldetia.se/webservices/", ResponseNamespace:="http://beldetia.se/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAlterations(ByVal CID As Integer) As String
            ' CID is an Integer here but a String in SynchronizeWorksoft and UpdatePublishDate, so
            ' callers must convert between the two forms.
            Dim results() As Object = Me.Invoke("GetAlterations", New Object() {CID})
            ' Returns the alterations string for CID alone. A Nothing element stays Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetAlterationsAsync(ByVal CID As Integer)
            ' Forwards with Nothing as the userState.
            Me.GetAlterationsAsync(CID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetAlterationsAsync(ByVal CID As Integer, ByVal userState As Object)
            ' Creates the delegate on the first background GetAlterations call only.
            If (Me.GetAlterationsOperationCompleted Is Nothing) Then
                ' Binds the callback to OnGetAlterationsOperationCompleted.
                Me.GetAlterationsOperationCompleted = AddressOf Me.OnGetAlterationsOperationCompleted
            End If
            ' A one-element array holding CID alone. Its single position must line up with the one
            ' wrapped request parameter.
            Me.InvokeAsync("GetAlterations", New Object() {CID}, Me.GetAlterationsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handles completion of GetAlterationsAsync.
        ''' </summary>
        Private Sub OnGetAlterationsOperationCompleted(ByVal arg As Object)
            ' Returns without raising anything when no handler is attached.
            If (Not (Me.GetAlterationsCompletedEvent) Is Nothing) Then
                ' Recovers the base completion data.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises GetAlterationsCompleted. Handlers must check Error or read Result, which
                ' throws on failure.
                RaiseEvent GetAlterationsCompleted(Me, New GetAlterationsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("TokenHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://beldetia.se/webservices/GetAttendance", RequestNamespace:="http://beldetia.se/webservices/", ResponseNamespace:="http://beldetia.se/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAttendance(ByVal CompanyNo As Integer) As String
            ' The parameter is CompanyNo, not CID, matching the service's parameter name. Renaming
            ' it here would not change the wire name, because values are passed by position.
            Dim results() As Object = Me.Invoke("GetAttendance", New Object() {CompanyNo})
            ' Unboxes the attendance string. A Nothing element stays Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetAttendanceAsync(ByVal CompanyNo As Integer)
            ' Forwards with Nothing as the userState.
            Me.GetAttendanceAsync(CompanyNo, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetAttendanceAsync(ByVal CompanyNo As Integer, ByVal userState As Object)
            ' Creates the attendance delegate once per instance.
            If (Me.GetAttendanceOperationCompleted Is Nothing) Then
                ' Binds the callback to OnGetAttendanceOperationCompleted.
                Me.GetAttendanceOperationCompleted = AddressOf Me.OnGetAttendanceOperationCompleted
            End If
            ' Sends CompanyNo as the only element of the argument array.
            Me.InvokeAsync("GetAttendance", New Object() {CompanyNo}, Me.GetAttendanceOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handles completion of GetAttendanceAsync.
        ''' </summary>
        Private Sub OnGetAttendanceOperationCompleted(ByVal arg As Object)
            ' With no subscribers the attendance result is dropped.
            If (Not (Me.GetAttendanceCompletedEvent) Is Nothing) Then
                ' Recovers the base completion data from the untyped argument.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises GetAttendanceCompleted with a typed wrapper around the results array.
                RaiseEvent GetAttendanceCompleted(Me, New GetAttendanceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("TokenHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://beldetia.se/webservices/GetSequentialAttendance", RequestNamespace:="http://beldetia.se/webservices/", ResponseNamespace:="http://beldetia.se/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSequentialAttendance(ByVal CompanyNo As Integer) As String
            ' Returns attendance as a string, in the same form as GetAttendance but from a
            ' separate service operation.
            Dim results() As Object = Me.Invoke("GetSequentialAttendance", New Object() {CompanyNo})
            ' Unboxes the sequential attendance string. A Nothing element stays Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetSequentialAttendanceAsync(ByVal CompanyNo As Integer)
            ' Forwards with Nothing as the userState.
            Me.GetSequentialAttendanceAsync(CompanyNo, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetSequentialAttendanceAsync(ByVal CompanyNo As Integer, ByVal userState As Object)
            ' Creates the sequential attendance delegate on first use only.
            If (Me.GetSequentialAttendanceOperationCompleted Is Nothing) Then
                ' Binds the callback to OnGetSequentialAttendanceOperationCompleted.
                Me.GetSequentialAttendanceOperationCompleted = AddressOf Me.OnGetSequentialAttendanceOperationCompleted
            End If
            ' Sends CompanyNo alone, in the same single position as GetAttendance.
            Me.InvokeAsync("GetSequentialAttendance", New Object() {CompanyNo}, Me.GetSequentialAttendanceOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handles completion of GetSequentialAttendanceAsync.
        ''' </summary>
        Private Sub OnGetSequentialAttendanceOperationCompleted(ByVal arg As Object)
            ' Skips the work when no handler is attached.
            If (Not (Me.GetSequentialAttendanceCompletedEvent) Is Nothing) Then
                ' Recovers the base completion data.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises GetSequentialAttendanceCompleted with the typed arguments.
                RaiseEvent GetSequentialAttendanceCompleted(Me, New GetSequentialAttendanceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://beldetia.se/webservices/HelloWhat", RequestNamespace:="http://beldetia.se/webservices/", ResponseNamespace:="http://beldetia.se/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HelloWhat(ByVal What As String) As String
            ' No token header is sent with this operation, so it works before TokenHeaderValue is
            ' set.
            Dim results() As Object = Me.Invoke("HelloWhat", New Object() {What})
            ' Returns the reply string. A Nothing element stays Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub HelloWhatAsync(ByVal What As String)
            ' Forwards with Nothing as the userState.
            Me.HelloWhatAsync(What, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub HelloWhatAsync(ByVal What As String, ByVal userState As Object)
            ' Creates the HelloWhat delegate on first use.
            If (Me.HelloWhatOperationCompleted Is Nothing) Then
                ' Binds the callback to OnHelloWhatOperationCompleted.
                Me.HelloWhatOperationCompleted = AddressOf Me.OnHelloWhatOperationCompleted
            End If
            ' What is placed in the array exactly as given, Nothing included.
            Me.InvokeAsync("HelloWhat", New Object() {What}, Me.HelloWhatOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handles completion of HelloWhatAsync.
        ''' </summary>
        Private Sub OnHelloWhatOperationCompleted(ByVal arg As Object)
            ' Returns early when HelloWhatCompleted has no handlers.
            If (Not (Me.HelloWhatCompletedEvent) Is Nothing) Then
                ' Recovers the base completion data.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises HelloWhatCompleted, and Result gives the reply string.
                RaiseEvent HelloWhatCompleted(Me, New HelloWhatCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://beldetia.se/webservices/HelloWorld", RequestNamespace:="http://beldetia.se/webservices/", ResponseNamespace:="http://beldetia.se/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HelloWorld() As String
            ' New Object(-1) {} is an empty array, meaning zero parameters. No token header is
            ' sent.
            Dim results() As Object = Me.Invoke("HelloWorld", New Object(-1) {})
            ' results(0) holds the reply string, converted with CType, so a Nothing element stays
            ' Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub HelloWorldAsync()
            ' Forwards with Nothing as the userState. Since no arguments are sent either,
            ' overlapping calls through this overload carry nothing that tells them apart.
            Me.HelloWorldAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub HelloWorldAsync(ByVal userState As Object)
            ' Creates the HelloWorld delegate on first use.
            If (Me.HelloWorldOperationCompleted Is Nothing) Then
                ' Binds the callback to OnHelloWorldOperationCompleted.
                Me.HelloWorldOperationCompleted = AddressOf Me.OnHelloWorldOperationCompleted
            End If
            ' The empty argument array again, so the userState is the only value that varies
            ' between calls.
            Me.InvokeAsync("HelloWorld", New Object(-1) {}, Me.HelloWorldOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handles completion of HelloWorldAsync.
        ''' </summary>
        Private Sub OnHelloWorldOperationCompleted(ByVal arg As Object)
            ' Discards the result when no handler is attached.
            If (Not (Me.HelloWorldCompletedEvent) Is Nothing) Then
                ' Recovers the base completion data.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises HelloWorldCompleted with the typed arguments.
                RaiseEvent HelloWorldCompleted(Me, New HelloWorldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://beldetia.se/webservices/MoveAndRemoveOldFiles", RequestNamespace:="http://beldetia.se/webservices/", ResponseNamespace:="http://beldetia.se/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MoveAndRemoveOldFiles() As Boolean
            ' No token header is sent, and no arguments are passed.
            Dim results() As Object = Me.Invoke("MoveAndRemoveOldFiles", New Object(-1) {})
            ' Unboxes the Boolean reply. A Nothing element reads as False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub MoveAndRemoveOldFilesAsync()
            ' Forwards with Nothing as the userState.
            Me.MoveAndRemoveOldFilesAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub MoveAndRemoveOldFilesAsync(ByVal userState As Object)
            ' Creates the delegate on the first background call only.
            If (Me.MoveAndRemoveOldFilesOperationCompleted Is Nothing) Then
                ' Binds the callback to OnMoveAndRemoveOldFilesOperationCompleted.
                Me.MoveAndRemoveOldFilesOperationCompleted = AddressOf Me.OnMoveAndRemoveOldFilesOperationCompleted
            End If
            ' Sends an empty argument array, and no header is attached to this operation.
            Me.InvokeAsync("MoveAndRemoveOldFiles", New Object(-1) {}, Me.MoveAndRemoveOldFilesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handles completion of MoveAndRemoveOldFilesAsync.
        ''' </summary>
        Private Sub OnMoveAndRemoveOldFilesOperationCompleted(ByVal arg As Object)
            ' With no subscribers, the Boolean outcome and any error are lost.
            If (Not (Me.MoveAndRemoveOldFilesCompletedEvent) Is Nothing) Then
                ' Recovers the base completion data.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises MoveAndRemoveOldFilesCompleted with the typed arguments.
                RaiseEvent MoveAndRemoveOldFilesCompleted(Me, New MoveAndRemoveOldFilesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("TokenHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://beldetia.se/webservices/PutXmlFile", RequestNamespace:="http://beldetia.se/webservices/", ResponseNamespace:="http://beldetia.se/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PutXmlFile(ByVal XmlString As String) As Boolean
            ' The whole file content travels as one string inside the SOAP body, so request size
            ' grows with the file.
            Dim results() As Object = Me.Invoke("PutXmlFile", New Object() {XmlString})
            ' Unboxes the Boolean reply to the upload. A Nothing element reads as False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub PutXmlFileAsync(ByVal XmlString As String)
            ' Forwards with Nothing as the userState.
            Me.PutXmlFileAsync(XmlString, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub PutXmlFileAsync(ByVal XmlString As String, ByVal userState As Object)
            ' Creates the PutXmlFile delegate on first use.
            If (Me.PutXmlFileOperationCompleted Is Nothing) Then
                ' Binds the callback to OnPutXmlFileOperationCompleted.
                Me.PutXmlFileOperationCompleted = AddressOf Me.OnPutXmlFileOperationCompleted
            End If
            ' The request carries TokenHeaderValue as it stands when the request is serialized,
            ' not when this call is made.
            Me.InvokeAsync("PutXmlFile", New Object() {XmlString}, Me.PutXmlFileOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handles completion of PutXmlFileAsync.
        ''' </summary>
        Private Sub OnPutXmlFileOperationCompleted(ByVal arg As Object)
            ' Returns early when PutXmlFileCompleted has no handlers.
            If (Not (Me.PutXmlFileCompletedEvent) Is Nothing) Then
                ' Recovers the base completion data.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises PutXmlFileCompleted, and Result gives the Boolean reply.
                RaiseEvent PutXmlFileCompleted(Me, New PutXmlFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("TokenHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://beldetia.se/webservices/PutGKFile", RequestNamespace:="http://beldetia.se/webservices/", ResponseNamespace:="http://beldetia.se/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PutGKFile(ByVal XmlString As String) As Boolean
            ' Uses the same XmlString payload shape as PutXmlFile, but calls a different service
            ' operation.
            Dim results() As Object = Me.Invoke("PutGKFile", New Object() {XmlString})
            ' Unboxes the Boolean reply. A Nothing element reads as False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub PutGKFileAsync(ByVal XmlString As String)
            ' Forwards with Nothing as the userState.
            Me.PutGKFileAsync(XmlString, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub PutGKFileAsync(ByVal XmlString As String, ByVal userState As Object)
            ' Creates the PutGKFile delegate on first use.
            If (Me.PutGKFileOperationCompleted Is Nothing) Then
                ' Binds the callback to OnPutGKFileOperationCompleted, not to the PutXmlFile
                ' handler.
                Me.PutGKFileOperationCompleted = AddressOf Me.OnPutGKFileOperationCompleted
            End If
            ' Sends XmlString as the only argument, with the token header attached.
            Me.InvokeAsync("PutGKFile", New Object() {XmlString}, Me.PutGKFileOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handles completion of PutGKFileAsync.
        ''' </summary>
        Private Sub OnPutGKFileOperationCompleted(ByVal arg As Object)
            ' Discards the outcome when no handler is attached.
            If (Not (Me.PutGKFileCompletedEvent) Is Nothing) Then
                ' Recovers the base completion data.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises PutGKFileCompleted with the typed arguments.
                RaiseEvent PutGKFileCompleted(Me, New PutGKFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://beldetia.se/webservices/SendMail", RequestNamespace:="http://beldetia.se/webservices/", ResponseNamespace:="http://beldetia.se/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SendMail(ByVal MailFrom As String, ByVal MailTo As String, ByVal MailSubject As String, ByVal MailBody As String, ByVal Html As Boolean)
            ' No return value and no token header. Success means only that no exception was
            ' thrown.
            Me.Invoke("SendMail", New Object() {MailFrom, MailTo, MailSubject, MailBody, Html})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SendMailAsync(ByVal MailFrom As String, ByVal MailTo As String, ByVal MailSubject As String, ByVal MailBody As String, ByVal Html As Boolean)
            ' Forwards all five mail arguments unchanged, with Nothing as the userState.
            Me.SendMailAsync(MailFrom, MailTo, MailSubject, MailBody, Html, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SendMailAsync(ByVal MailFrom As String, ByVal MailTo As String, ByVal MailSubject As String, ByVal MailBody As String, ByVal Html As Boolean, ByVal userState As Object)
            ' Creates the SendMail delegate on first use.
            If (Me.SendMailOperationCompleted Is Nothing) Then
                ' Binds the callback to OnSendMailOperationCompleted.
                Me.SendMailOperationCompleted = AddressOf Me.OnSendMailOperationCompleted
            End If
            ' The five values follow the blocking SendMail order. Swapping MailFrom and MailTo
            ' here would send each to the other's wire parameter, because the service matches
            ' arguments by position.
            Me.InvokeAsync("SendMail", New Object() {MailFrom, MailTo, MailSubject, MailBody, Html}, Me.SendMailOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handles completion of SendMailAsync. No results array is kept, because there is no
        ''' return value to read.
        ''' </summary>
        Private Sub OnSendMailOperationCompleted(ByVal arg As Object)
            ' With no subscribers, a failed send goes unnoticed.
            If (Not (Me.SendMailCompletedEvent) Is Nothing) Then
                ' Only Error, Cancelled and UserState are taken from these arguments below.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' SendMail returns nothing, so the event uses plain AsyncCompletedEventArgs with
                ' no result to read. Check Error to learn about a failure.
                RaiseEvent SendMailCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://beldetia.se/webservices/SynchronizeWorksoft", RequestNamespace:="http://beldetia.se/webservices/", ResponseNamespace:="http://beldetia.se/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SynchronizeWorksoft(ByVal CID As String, ByVal BranchID As String) As Boolean
            ' CID and BranchID are strings here, unlike the Integer CID of the other operations.
            ' No token header is sent.
            Dim results() As Object = Me.Invoke("SynchronizeWorksoft", New Object() {CID, BranchID})
            ' Unboxes the Boolean reply. A Nothing element reads as False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SynchronizeWorksoftAsync(ByVal CID As String, ByVal BranchID As String)
            ' Forwards with Nothing as the userState.
            Me.SynchronizeWorksoftAsync(CID, BranchID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SynchronizeWorksoftAsync(ByVal CID As String, ByVal BranchID As String, ByVal userState As Object)
            ' Creates the delegate on the first background call only.
            If (Me.SynchronizeWorksoftOperationCompleted Is Nothing) Then
                ' Binds the callback to OnSynchronizeWorksoftOperationCompleted.
                Me.SynchronizeWorksoftOperationCompleted = AddressOf Me.OnSynchronizeWorksoftOperationCompleted
            End If
            ' Sends CID and BranchID as strings, in that order, and without a token header.
            Me.InvokeAsync("SynchronizeWorksoft", New Object() {CID, BranchID}, Me.SynchronizeWorksoftOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handles completion of SynchronizeWorksoftAsync.
        ''' </summary>
        Private Sub OnSynchronizeWorksoftOperationCompleted(ByVal arg As Object)
            ' Returns early when no handler is attached.
            If (Not (Me.SynchronizeWorksoftCompletedEvent) Is Nothing) Then
                ' Recovers the base completion data.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises SynchronizeWorksoftCompleted, and Result gives the Boolean reply.
                RaiseEvent SynchronizeWorksoftCompleted(Me, New SynchronizeWorksoftCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://beldetia.se/webservices/UpdatePublishDate", RequestNamespace:="http://beldetia.se/webservices/", ResponseNamespace:="http://beldetia.se/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub UpdatePublishDate(ByVal CID As String, ByVal BranchID As String, ByVal PublishDate As Date)
            ' PublishDate is serialized as an XML dateTime. Nothing is returned, and no token
            ' header is sent.
            Me.Invoke("UpdatePublishDate", New Object() {CID, BranchID, PublishDate})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdatePublishDateAsync(ByVal CID As String, ByVal BranchID As String, ByVal PublishDate As Date)
            ' Forwards the three arguments with Nothing as the userState.
            Me.UpdatePublishDateAsync(CID, BranchID, PublishDate, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdatePublishDateAsync(ByVal CID As String, ByVal BranchID As String, ByVal PublishDate As Date, ByVal userState As Object)
            ' Creates the UpdatePublishDate delegate on first use.
            If (Me.UpdatePublishDateOperationCompleted Is Nothing) Then
                ' Binds the callback to OnUpdatePublishDateOperationCompleted.
                Me.UpdatePublishDateOperationCompleted = AddressOf Me.OnUpdatePublishDateOperationCompleted
            End If
            ' PublishDate is boxed as the third element, after CID and BranchID, matching the
            ' blocking call.
            Me.InvokeAsync("UpdatePublishDate", New Object() {CID, BranchID, PublishDate}, Me.UpdatePublishDateOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handles completion of UpdatePublishDateAsync. Any results array is ignored.
        ''' </summary>
        Private Sub OnUpdatePublishDateOperationCompleted(ByVal arg As Object)
            ' With no subscribers, a failed update goes unnoticed.
            If (Not (Me.UpdatePublishDateCompletedEvent) Is Nothing) Then
                ' Recovers Error, Cancelled and UserState for the plain event arguments.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' As with SendMail, there is no result, only Error, Cancelled and UserState.
                RaiseEvent UpdatePublishDateCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels the pending call started with this exact userState. Its completion event is
            ' still raised, with Cancelled set to True.
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing is tested first, and OrElse stops there, so the Uri constructor below never
            ' receives Nothing.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                ' A missing address counts as not local. In the constructor this leads to the
                ' explicit flag being set True.
                Return false
            End If
            ' A relative or malformed URL throws here instead of returning False.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Uri.Port reports the scheme's default when no port is written, for example 443 for
            ' https, so an address without a port never passes this test.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                ' Only this branch makes the constructor switch default credentials on.
                Return true
            End If
            ' Any other host, or a port below 1024, counts as remote.
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://beldetia.se/webservices/"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://beldetia.se/webservices/", IsNullable:=false)>  _
    Partial Public Class TokenHeader
        Inherits System.Web.Services.Protocols.SoapHeader
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub ConfirmAlterationsCompletedEventHandler(ByVal sender As Object, ByVal e As ConfirmAlterationsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ConfirmAlterationsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the array that the completion data carried. Element 0 is the Boolean reply and is
        ''' read only through Result.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly, such as OnConfirmAlterationsOperationCompleted,
        ''' can build these arguments.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class stores the error, the cancelled flag and the userState that
            ' RaiseExceptionIfNecessary checks later.
            MyBase.New(exception, cancelled, userState)
            ' Keeps the array reference as it is and does not copy it.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Throws a TargetInvocationException wrapping Error if the call failed, or an
                ' InvalidOperationException if it was cancelled. Otherwise it does nothing.
                Me.RaiseExceptionIfNecessary
                ' Reached only after a successful call, so the index is never read for a failed or
                ' cancelled one.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub ConfirmLoginCompletedEventHandler(ByVal sender As Object, ByVal e As ConfirmLoginCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ConfirmLoginCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the completion results of ConfirmLogin. Element 0 is its Boolean reply.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only by OnConfirmLoginOperationCompleted within this assembly.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passes the error, the cancelled flag and the userState to the base class.
            MyBase.New(exception, cancelled, userState)
            ' Stores the array reference for Result to read later.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Rethrows the stored error, wrapped, or reports cancellation before any value is
                ' returned.
                Me.RaiseExceptionIfNecessary
                ' Unboxes the Boolean confirmation. A Nothing element would give False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub ConfirmLogoutCompletedEventHandler(ByVal sender As Object, ByVal e As ConfirmLogoutCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ConfirmLogoutCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the completion results of ConfirmLogout.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only by OnConfirmLogoutOperationCompleted.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passes the error, the cancelled flag and the userState to the base class.
            MyBase.New(exception, cancelled, userState)
            ' Keeps the array reference unchanged.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Reading Result after a failed logout call throws here instead of returning a
                ' value.
                Me.RaiseExceptionIfNecessary
                ' Unboxes the Boolean reply.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub GetLeaveApplicationsCompletedEventHandler(ByVal sender As Object, ByVal e As GetLeaveApplicationsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetLeaveApplicationsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the completion results of GetLeaveApplications. Element 0 is the XML reply string.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only by OnGetLeaveApplicationsOperationCompleted.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passes the error, the cancelled flag and the userState to the base class.
            MyBase.New(exception, cancelled, userState)
            ' Keeps the array reference unchanged.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws for a failed or cancelled call before the string is touched.
                Me.RaiseExceptionIfNecessary
                ' Converts element 0 to String. A Nothing element gives Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub GetAlterationsWithGUIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetAlterationsWithGUIDCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetAlterationsWithGUIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the completion results of GetAlterationsWithGUID.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only by OnGetAlterationsWithGUIDOperationCompleted.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passes the error, the cancelled flag and the userState to the base class.
            MyBase.New(exception, cancelled, userState)
            ' Keeps the array reference unchanged.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Checks the outcome before Result returns anything.
                Me.RaiseExceptionIfNecessary
                ' Converts the reply to String. Nothing stays Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub GetAlterationsCompletedEventHandler(ByVal sender As Object, ByVal e As GetAlterationsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetAlterationsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the completion results of GetAlterations.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only by OnGetAlterationsOperationCompleted.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passes the error, the cancelled flag and the userState to the base class.
            MyBase.New(exception, cancelled, userState)
            ' Keeps the array reference unchanged.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws for failure or cancellation, so the line below runs only after success.
                Me.RaiseExceptionIfNecessary
                ' Converts the alterations reply to String.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub GetAttendanceCompletedEventHandler(ByVal sender As Object, ByVal e As GetAttendanceCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetAttendanceCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the completion results of GetAttendance.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only by OnGetAttendanceOperationCompleted.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passes the error, the cancelled flag and the userState to the base class.
            MyBase.New(exception, cancelled, userState)
            ' Keeps the array reference unchanged.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Rethrows the failure or reports cancellation before Result returns.
                Me.RaiseExceptionIfNecessary
                ' Converts the attendance reply to String.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub GetSequentialAttendanceCompletedEventHandler(ByVal sender As Object, ByVal e As GetSequentialAttendanceCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetSequentialAttendanceCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the completion results of GetSequentialAttendance.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only by OnGetSequentialAttendanceOperationCompleted.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passes the error, the cancelled flag and the userState to the base class.
            MyBase.New(exception, cancelled, userState)
            ' Keeps the array reference unchanged.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Checks the outcome before Result returns anything.
                Me.RaiseExceptionIfNecessary
                ' Converts the reply to String.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub HelloWhatCompletedEventHandler(ByVal sender As Object, ByVal e As HelloWhatCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class HelloWhatCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the completion results of HelloWhat.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only by OnHelloWhatOperationCompleted.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passes the error, the cancelled flag and the userState to the base class.
            MyBase.New(exception, cancelled, userState)
            ' Keeps the array reference unchanged.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws for a failed or cancelled call.
                Me.RaiseExceptionIfNecessary
                ' Converts the reply string. Nothing stays Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub HelloWorldCompletedEventHandler(ByVal sender As Object, ByVal e As HelloWorldCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class HelloWorldCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the completion results of HelloWorld.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only by OnHelloWorldOperationCompleted.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passes the error, the cancelled flag and the userState to the base class.
            MyBase.New(exception, cancelled, userState)
            ' Keeps the array reference unchanged.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Checks the outcome first, as every typed Result property here does.
                Me.RaiseExceptionIfNecessary
                ' Converts the reply string.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub MoveAndRemoveOldFilesCompletedEventHandler(ByVal sender As Object, ByVal e As MoveAndRemoveOldFilesCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class MoveAndRemoveOldFilesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the completion results of MoveAndRemoveOldFiles. Element 0 is a Boolean.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only by OnMoveAndRemoveOldFilesOperationCompleted.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passes the error, the cancelled flag and the userState to the base class.
            MyBase.New(exception, cancelled, userState)
            ' Keeps the array reference unchanged.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Throws for failure or cancellation before the Boolean is read.
                Me.RaiseExceptionIfNecessary
                ' Unboxes the Boolean reply. A Nothing element would give False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub PutXmlFileCompletedEventHandler(ByVal sender As Object, ByVal e As PutXmlFileCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class PutXmlFileCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the completion results of PutXmlFile.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only by OnPutXmlFileOperationCompleted.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passes the error, the cancelled flag and the userState to the base class.
            MyBase.New(exception, cancelled, userState)
            ' Keeps the array reference unchanged.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Checks the outcome before Result returns anything.
                Me.RaiseExceptionIfNecessary
                ' Unboxes the Boolean reply to the upload.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub PutGKFileCompletedEventHandler(ByVal sender As Object, ByVal e As PutGKFileCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class PutGKFileCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the completion results of PutGKFile.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only by OnPutGKFileOperationCompleted.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passes the error, the cancelled flag and the userState to the base class.
            MyBase.New(exception, cancelled, userState)
            ' Keeps the array reference unchanged.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Throws for a failed or cancelled call.
                Me.RaiseExceptionIfNecessary
                ' Unboxes the Boolean reply.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub SendMailCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub SynchronizeWorksoftCompletedEventHandler(ByVal sender As Object, ByVal e As SynchronizeWorksoftCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class SynchronizeWorksoftCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the completion results of SynchronizeWorksoft.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only by OnSynchronizeWorksoftOperationCompleted.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passes the error, the cancelled flag and the userState to the base class.
            MyBase.New(exception, cancelled, userState)
            ' Keeps the array reference unchanged.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Rethrows the failure or reports cancellation before any value is returned.
                Me.RaiseExceptionIfNecessary
                ' Unboxes the Boolean reply. A Nothing element would give False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub UpdatePublishDateCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

End Namespace
