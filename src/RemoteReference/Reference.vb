' Wraps a remote SOAP web service in a client class. Each remote operation gets a blocking method
' that sends its arguments through Invoke and casts the first returned value, plus a pair of
' asynchronous methods that start the call with InvokeAsync and later raise a typed completion
' event. The endpoint is read from the application settings at construction. The Url and
' UseDefaultCredentials properties share one flag, so default credentials turned on for a local
' endpoint are dropped when the endpoint moves elsewhere, unless the caller set them on purpose.
' Each completion event carries an args object whose Result property throws when the call failed
' or was cancelled.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace RemoteReference
    
    ''' <summary>
    ''' The binding attribute ties every SoapDocumentMethod below to one SOAP binding, and the base
    ''' protocol class supplies Invoke, InvokeAsync, CancelAsync and the underlying Url and
    ''' credential storage.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServicesSoap", [Namespace]:="http://lanvavel.ru/")>  _
    Public Class Services
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each of the six callback fields is built on first asynchronous use of its operation and
        ''' then reused, so repeated calls do not allocate a new delegate.
        ''' </summary>
        Private GetPingOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TestHardWareInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UbindOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ImportRequestOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetLicenseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private IsNewOldVersionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once anyone has chosen the credential setting through the shadowed property, or
        ''' when the constructor found a non-local endpoint; it stops the Url setter from overriding
        ''' a deliberate choice.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' Setting the shadowed Url runs the setter below, but the base Url is still empty at
            ' this point, so the setter's local-endpoint test is false and only the assignment
            ' happens.
            Me.Url = My.MySettings.Default.OneClickHelp_RemoteReference_Service
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Assigning through the shadowed property also marks the choice as explicit, so
                ' the next line must come after it to record that this default was chosen
                ' automatically.
                Me.UseDefaultCredentials = true
                ' Leaving the flag false lets a later move to a remote Url switch default
                ' credentials off again.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a remote endpoint the credential setting is treated as fixed, so later Url
                ' changes never touch it.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that changing endpoints can also adjust the credential setting
        ''' before the new address is stored.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three must hold: the current endpoint is local, the credential setting was
                ' chosen automatically, and the new endpoint is not local. Example: the
                ' constructor picked a localhost address on port 8080, and the caller then assigns
                ' a remote host; default credentials are switched off.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Goes to the base property directly so the explicit flag stays false.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The old value is read in the test above, so the assignment has to come last.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property only to record that the caller made a deliberate choice.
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
        ''' A completion event is raised only if it has subscribers; a result with no handler
        ''' attached is dropped.
        ''' </summary>
        Public Event GetPingCompleted As GetPingCompletedEventHandler
        
        Public Event TestHardWareInfoCompleted As TestHardWareInfoCompletedEventHandler
        
        Public Event UbindCompleted As UbindCompletedEventHandler
        
        Public Event ImportRequestCompleted As ImportRequestCompletedEventHandler
        
        Public Event GetLicenseCompleted As GetLicenseCompletedEventHandler
        
        Public Event IsNewOldVersionCompleted As IsNewOldVersionCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://lanvavel.ru/GetPing", RequestNamespace:="http://lanvavel.ru/", ResponseNamespace:="http://lanvavel.ru/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPing() As String
            ' Invoke returns the response parts as an object array. An operation without
            ' parameters sends an empty array, and the first element is the return value.
            Dim results() As Object = Me.Invoke("GetPing", New Object(-1) {})
            ' A non-string first element makes this cast throw.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Calls the overload below with no user state.
        ''' </summary>
        Public Overloads Sub GetPingAsync()
            Me.GetPingAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' The user state identifies this call in the completion event and is the key that
        ''' CancelAsync uses.
        ''' </summary>
        Public Overloads Sub GetPingAsync(ByVal userState As Object)
            If (Me.GetPingOperationCompleted Is Nothing) Then
                Me.GetPingOperationCompleted = AddressOf Me.OnGetPingOperationCompleted
            End If
            ' InvokeAsync returns immediately, and the cached callback runs once the response
            ' arrives or the call fails.
            Me.InvokeAsync("GetPing", New Object(-1) {}, Me.GetPingOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPingOperationCompleted(ByVal arg As Object)
            ' Tests the backing field of the GetPingCompleted event, so the args object is built
            ' only when a handler exists.
            If (Not (Me.GetPingCompletedEvent) Is Nothing) Then
                ' The callback argument is always the base class's completion args; its Results,
                ' Error, Cancelled and UserState are copied into the typed args.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetPingCompleted(Me, New GetPingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://lanvavel.ru/TestHardWareInfo", RequestNamespace:="http://lanvavel.ru/", ResponseNamespace:="http://lanvavel.ru/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TestHardWareInfo(ByVal hardWareInfo As String, ByVal product As String, ByVal conString As String, ByVal culture As String) As Integer
            ' The four string arguments are sent in this order, and their order must match the
            ' parameter order declared on the method.
            Dim results() As Object = Me.Invoke("TestHardWareInfo", New Object() {hardWareInfo, product, conString, culture})
            ' If the first element is Nothing, the cast gives 0 rather than throwing.
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Calls the overload below with no user state.
        ''' </summary>
        Public Overloads Sub TestHardWareInfoAsync(ByVal hardWareInfo As String, ByVal product As String, ByVal conString As String, ByVal culture As String)
            Me.TestHardWareInfoAsync(hardWareInfo, product, conString, culture, Nothing)
        End Sub
        
        Public Overloads Sub TestHardWareInfoAsync(ByVal hardWareInfo As String, ByVal product As String, ByVal conString As String, ByVal culture As String, ByVal userState As Object)
            If (Me.TestHardWareInfoOperationCompleted Is Nothing) Then
                Me.TestHardWareInfoOperationCompleted = AddressOf Me.OnTestHardWareInfoOperationCompleted
            End If
            ' Works like GetPingAsync, with the four arguments packed in the same order as in the
            ' blocking call.
            Me.InvokeAsync("TestHardWareInfo", New Object() {hardWareInfo, product, conString, culture}, Me.TestHardWareInfoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises TestHardWareInfoCompleted only when the event has a subscriber.
        ''' </summary>
        Private Sub OnTestHardWareInfoOperationCompleted(ByVal arg As Object)
            If (Not (Me.TestHardWareInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TestHardWareInfoCompleted(Me, New TestHardWareInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://lanvavel.ru/Ubind", RequestNamespace:="http://lanvavel.ru/", ResponseNamespace:="http://lanvavel.ru/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Ubind(ByVal hardWare As String, ByVal product As String, ByVal conString As String, ByVal txnid As String, ByVal culture As String) As String
            ' The five arguments go out in declared order, with txnid between conString and
            ' culture.
            Dim results() As Object = Me.Invoke("Ubind", New Object() {hardWare, product, conString, txnid, culture})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Calls the overload below with no user state.
        ''' </summary>
        Public Overloads Sub UbindAsync(ByVal hardWare As String, ByVal product As String, ByVal conString As String, ByVal txnid As String, ByVal culture As String)
            Me.UbindAsync(hardWare, product, conString, txnid, culture, Nothing)
        End Sub
        
        ''' <summary>
        ''' The callback delegate is created lazily and cached in UbindOperationCompleted.
        ''' </summary>
        Public Overloads Sub UbindAsync(ByVal hardWare As String, ByVal product As String, ByVal conString As String, ByVal txnid As String, ByVal culture As String, ByVal userState As Object)
            If (Me.UbindOperationCompleted Is Nothing) Then
                Me.UbindOperationCompleted = AddressOf Me.OnUbindOperationCompleted
            End If
            Me.InvokeAsync("Ubind", New Object() {hardWare, product, conString, txnid, culture}, Me.UbindOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the base completion args in UbindCompletedEventArgs for subscribers.
        ''' </summary>
        Private Sub OnUbindOperationCompleted(ByVal arg As Object)
            If (Not (Me.UbindCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UbindCompleted(Me, New UbindCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://lanvavel.ru/ImportRequest", RequestNamespace:="http://lanvavel.ru/", ResponseNamespace:="http://lanvavel.ru/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ImportRequest(ByVal input As String, ByVal demoDays As String, ByVal conString As String, ByVal culture As String) As String
            ' demoDays is passed as a string, not a number, so any conversion of it happens on the
            ' service side.
            Dim results() As Object = Me.Invoke("ImportRequest", New Object() {input, demoDays, conString, culture})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ImportRequestAsync(ByVal input As String, ByVal demoDays As String, ByVal conString As String, ByVal culture As String)
            Me.ImportRequestAsync(input, demoDays, conString, culture, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts ImportRequest without blocking; the result arrives through
        ''' ImportRequestCompleted.
        ''' </summary>
        Public Overloads Sub ImportRequestAsync(ByVal input As String, ByVal demoDays As String, ByVal conString As String, ByVal culture As String, ByVal userState As Object)
            If (Me.ImportRequestOperationCompleted Is Nothing) Then
                Me.ImportRequestOperationCompleted = AddressOf Me.OnImportRequestOperationCompleted
            End If
            Me.InvokeAsync("ImportRequest", New Object() {input, demoDays, conString, culture}, Me.ImportRequestOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Does nothing when ImportRequestCompleted has no handlers.
        ''' </summary>
        Private Sub OnImportRequestOperationCompleted(ByVal arg As Object)
            If (Not (Me.ImportRequestCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ImportRequestCompleted(Me, New ImportRequestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://lanvavel.ru/GetLicense", RequestNamespace:="http://lanvavel.ru/", ResponseNamespace:="http://lanvavel.ru/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLicense(ByVal input As String, ByVal txnid As String, ByVal conString As String, ByVal culture As String) As String
            ' Sends input, txnid, conString and culture, and returns the first response element as
            ' a string.
            Dim results() As Object = Me.Invoke("GetLicense", New Object() {input, txnid, conString, culture})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetLicenseAsync(ByVal input As String, ByVal txnid As String, ByVal conString As String, ByVal culture As String)
            Me.GetLicenseAsync(input, txnid, conString, culture, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts GetLicense without blocking; userState comes back unchanged in the completion
        ''' args.
        ''' </summary>
        Public Overloads Sub GetLicenseAsync(ByVal input As String, ByVal txnid As String, ByVal conString As String, ByVal culture As String, ByVal userState As Object)
            If (Me.GetLicenseOperationCompleted Is Nothing) Then
                Me.GetLicenseOperationCompleted = AddressOf Me.OnGetLicenseOperationCompleted
            End If
            Me.InvokeAsync("GetLicense", New Object() {input, txnid, conString, culture}, Me.GetLicenseOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetLicenseCompleted with the result array, error, cancel flag and user state.
        ''' </summary>
        Private Sub OnGetLicenseOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetLicenseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetLicenseCompleted(Me, New GetLicenseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://lanvavel.ru/IsNewOldVersion", RequestNamespace:="http://lanvavel.ru/", ResponseNamespace:="http://lanvavel.ru/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function IsNewOldVersion(ByVal product As String, ByVal currentVersion As String) As Boolean
            ' Sends only the product and the current version string.
            Dim results() As Object = Me.Invoke("IsNewOldVersion", New Object() {product, currentVersion})
            ' A Nothing first element casts to False, so an empty reply reads the same as a
            ' negative answer.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub IsNewOldVersionAsync(ByVal product As String, ByVal currentVersion As String)
            Me.IsNewOldVersionAsync(product, currentVersion, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts IsNewOldVersion asynchronously, reusing the cached callback in
        ''' IsNewOldVersionOperationCompleted.
        ''' </summary>
        Public Overloads Sub IsNewOldVersionAsync(ByVal product As String, ByVal currentVersion As String, ByVal userState As Object)
            If (Me.IsNewOldVersionOperationCompleted Is Nothing) Then
                Me.IsNewOldVersionOperationCompleted = AddressOf Me.OnIsNewOldVersionOperationCompleted
            End If
            Me.InvokeAsync("IsNewOldVersion", New Object() {product, currentVersion}, Me.IsNewOldVersionOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Builds IsNewOldVersionCompletedEventArgs only when a handler is attached.
        ''' </summary>
        Private Sub OnIsNewOldVersionOperationCompleted(ByVal arg As Object)
            If (Not (Me.IsNewOldVersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent IsNewOldVersionCompleted(Me, New IsNewOldVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels a pending asynchronous call that was started with this same userState object, so
        ''' calls meant to be cancelled need a distinct user state.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Treats an endpoint as local only when its host is localhost, in any letter case, and its
        ''' port is 1024 or above. Example: localhost on port 8080 gives true, while localhost on
        ''' the default HTTP port 80 gives false.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing and String.Empty count as not local, so an unset Url never turns default
            ' credentials on.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A string that is not an absolute URI makes the Uri constructor throw, and the
            ' exception reaches the constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' An address given as a loopback IP is not matched, because only the host name is
            ' compared.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Holds the outcome of an asynchronous GetPing call. The raw response array is kept, and the
    ''' string is extracted on demand.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetPingCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The response parts as returned by the asynchronous invoke; element 0 is the operation's
        ''' return value.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only the client class creates these args; exception and cancelled go to the
        ''' base class, which reports them through Error and Cancelled.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Throws if the call ended with an error or was cancelled, so handlers should
                ' check Error and Cancelled before reading Result.
                Me.RaiseExceptionIfNecessary
                ' Reached only for a call that succeeded; the first element is cast to String.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Holds the outcome of an asynchronous TestHardWareInfo call, whose result is an integer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class TestHardWareInfoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Like the other Result properties, it first throws for a failed or cancelled call.
        ''' </summary>
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing first element yields 0.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Holds the outcome of an asynchronous Ubind call, whose result is a string.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UbindCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Throws for a failed or cancelled call; otherwise returns element 0 as String.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Holds the outcome of an asynchronous ImportRequest call, whose result is a string.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ImportRequestCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Reading this on a failed call throws instead of returning Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Holds the outcome of an asynchronous GetLicense call, whose result is a string.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetLicenseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Throws for a failed or cancelled call; otherwise returns element 0 as String.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Holds the outcome of an asynchronous IsNewOldVersion call, whose result is a boolean.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class IsNewOldVersionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Throws for a failed or cancelled call.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing first element yields False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler shape for GetPingCompleted: the sender is the Services instance that raised the
    ''' event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0")>  _
    Public Delegate Sub GetPingCompletedEventHandler(ByVal sender As Object, ByVal e As GetPingCompletedEventArgs)
    
    ''' <summary>
    ''' Handler shape for TestHardWareInfoCompleted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0")>  _
    Public Delegate Sub TestHardWareInfoCompletedEventHandler(ByVal sender As Object, ByVal e As TestHardWareInfoCompletedEventArgs)
    
    ''' <summary>
    ''' Handler shape for UbindCompleted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0")>  _
    Public Delegate Sub UbindCompletedEventHandler(ByVal sender As Object, ByVal e As UbindCompletedEventArgs)
    
    ''' <summary>
    ''' Handler shape for ImportRequestCompleted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0")>  _
    Public Delegate Sub ImportRequestCompletedEventHandler(ByVal sender As Object, ByVal e As ImportRequestCompletedEventArgs)
    
    ''' <summary>
    ''' Handler shape for GetLicenseCompleted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0")>  _
    Public Delegate Sub GetLicenseCompletedEventHandler(ByVal sender As Object, ByVal e As GetLicenseCompletedEventArgs)
    
    ''' <summary>
    ''' Handler shape for IsNewOldVersionCompleted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0")>  _
    Public Delegate Sub IsNewOldVersionCompletedEventHandler(ByVal sender As Object, ByVal e As IsNewOldVersionCompletedEventArgs)
End Namespace

Namespace localhost
    
    ''' <summary>
    ''' Declares handler delegates with the same names and parameter shapes as those above, under a
    ''' separate namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0")>  _
    Public Delegate Sub GetPingCompletedEventHandler(ByVal sender As Object, ByVal e As GetPingCompletedEventArgs)
    
    ''' <summary>
    ''' Same shape as the TestHardWareInfo handler above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0")>  _
    Public Delegate Sub TestHardWareInfoCompletedEventHandler(ByVal sender As Object, ByVal e As TestHardWareInfoCompletedEventArgs)
    
    ''' <summary>
    ''' Same shape as the Ubind handler above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0")>  _
    Public Delegate Sub UbindCompletedEventHandler(ByVal sender As Object, ByVal e As UbindCompletedEventArgs)
    
    ''' <summary>
    ''' Same shape as the ImportRequest handler above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0")>  _
    Public Delegate Sub ImportRequestCompletedEventHandler(ByVal sender As Object, ByVal e As ImportRequestCompletedEventArgs)
    
    ''' <summary>
    ''' Same shape as the GetLicense handler above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0")>  _
    Public Delegate Sub GetLicenseCompletedEventHandler(ByVal sender As Object, ByVal e As GetLicenseCompletedEventArgs)
    
    ''' <summary>
    ''' Same shape as the IsNewOldVersion handler above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0")>  _
    Public Delegate Sub IsNewOldVersionCompletedEventHandler(ByVal sender As Object, ByVal e As IsNewOldVersionCompletedEventArgs)
End Namespace
