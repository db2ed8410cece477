' Provides a SOAP client for a remote licensing service; each server operation can be called
' synchronously, or asynchronously with a completion event. A synchronous call passes its
' arguments in an object array to the base protocol's Invoke and casts the first returned element
' to the declared result type. An async call hands the same array and a cached per-operation
' callback to InvokeAsync. That callback wraps the raw outcome in a typed event-args object and
' raises the matching event. The endpoint comes from application settings, and a flag shared by
' the constructor and the Url and UseDefaultCredentials overrides decides whether default Windows
' credentials follow the URL.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace localhost
    
    ''' <summary>
    ''' The binding name and namespace in this attribute, together with the per-method SOAP action
    ''' attributes, must match the service description, or the server will not recognise the
    ''' requests.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServicesSoap", [Namespace]:="http://licensing.example/")>  _
    Public Class Services
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each of these six callbacks stays Nothing until the first async call of its operation
        ''' and is then reused by every later call of that operation.
        ''' </summary>
        Private GetPingOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TestHardWareInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UbindOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ImportRequestOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetLicenseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private IsNewOldVersionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once a caller has set UseDefaultCredentials, or once the construction URL was not a
        ''' local development endpoint; while it is False, moving Url away from a local endpoint
        ''' turns default credentials off again.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Credentials are adjusted only for a local endpoint, defined in
        ''' IsLocalFileSystemWebService as host localhost on port 1024 or above.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' Assigning through the shadowed Url setter runs the credential check against the base
            ' URL as it stood before this assignment.
            Me.Url = My.MySettings.Default.OneClickHelp_localhost_Service
            ' A URL that cannot be parsed as an absolute Uri makes the Uri constructor in
            ' IsLocalFileSystemWebService throw, so construction fails.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' This must come after the assignment above, because the shadowed
                ' UseDefaultCredentials setter has just marked the setting as explicit; clearing
                ' the flag lets a later Url change undo the automatic choice.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local start URL, later Url changes never touch UseDefaultCredentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that moving between endpoints can also reset credentials.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                    AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                    AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so that the explicit flag stays False.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property so that any caller assignment is recorded as explicit.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' From now on, Url changes keep whatever credential setting the caller chose.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' The VB compiler backs each event with a hidden field named after the event plus "Event";
        ''' the completion callbacks test those fields for Nothing.
        ''' </summary>
        Public Event GetPingCompleted As GetPingCompletedEventHandler
        
        Public Event TestHardWareInfoCompleted As TestHardWareInfoCompletedEventHandler
        
        Public Event UbindCompleted As UbindCompletedEventHandler
        
        Public Event ImportRequestCompleted As ImportRequestCompletedEventHandler
        
        Public Event GetLicenseCompleted As GetLicenseCompletedEventHandler
        
        Public Event IsNewOldVersionCompleted As IsNewOldVersionCompletedEventHandler
        
        ''' <summary>
        ''' Document/literal wrapped style: the request and response are each wrapped in an element
        ''' named after the operation in the service namespace.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://licensing.example/GetPing", RequestNamespace:="http://licensing.example/", ResponseNamespace:="http://licensing.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPing() As String
            ' GetPing sends no arguments, so an empty array is passed; New Object(-1) declares
            ' upper bound -1, giving zero elements.
            Dim results() As Object = Me.Invoke("GetPing", New Object(-1) {})
            ' Element 0 of the array returned by Invoke holds the operation's return value; faults
            ' and transport errors surface as exceptions from Invoke rather than here.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the user state, so the completion event reports a Nothing UserState.
        ''' </summary>
        Public Overloads Sub GetPingAsync()
            Me.GetPingAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetPingAsync(ByVal userState As Object)
            ' Lazy creation of the callback delegate avoids allocating a new one on every async
            ' call.
            If (Me.GetPingOperationCompleted Is Nothing) Then
                Me.GetPingOperationCompleted = AddressOf Me.OnGetPingOperationCompleted
            End If
            ' InvokeAsync returns at once, and the callback runs when the response arrives,
            ' through the synchronization context captured at this call, so UI handlers can run on
            ' the calling thread.
            Me.InvokeAsync("GetPing", New Object(-1) {}, Me.GetPingOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Serves every async GetPing call; arg is the InvokeCompletedEventArgs built by the base
        ''' protocol.
        ''' </summary>
        Private Sub OnGetPingOperationCompleted(ByVal arg As Object)
            ' With no subscriber, the outcome, including any error, is dropped silently.
            If (Not (Me.GetPingCompletedEvent) Is Nothing) Then
                ' Copies results, error, cancellation and user state into the typed args so that
                ' handlers can read Result without casting.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetPingCompleted(Me, New GetPingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Both TestHardWareInfo overloads follow the same synchronous and callback pattern as
        ''' GetPing, with four string arguments sent in declared order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://licensing.example/TestHardWareInfo", RequestNamespace:="http://licensing.example/", ResponseNamespace:="http://licensing.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TestHardWareInfo(ByVal hardWareInfo As String, ByVal product As String, ByVal conString As String, ByVal culture As String) As Integer
            Dim results() As Object = Me.Invoke("TestHardWareInfo", New Object() {hardWareInfo, product, conString, culture})
            ' The server's integer response is unboxed from element 0.
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Forwards to the overload below with no user state.
        ''' </summary>
        Public Overloads Sub TestHardWareInfoAsync(ByVal hardWareInfo As String, ByVal product As String, ByVal conString As String, ByVal culture As String)
            Me.TestHardWareInfoAsync(hardWareInfo, product, conString, culture, Nothing)
        End Sub
        
        ''' <summary>
        ''' The argument order in the array must match the parameter order of the service method,
        ''' because the serializer maps the array by position.
        ''' </summary>
        Public Overloads Sub TestHardWareInfoAsync(ByVal hardWareInfo As String, ByVal product As String, ByVal conString As String, ByVal culture As String, ByVal userState As Object)
            If (Me.TestHardWareInfoOperationCompleted Is Nothing) Then
                Me.TestHardWareInfoOperationCompleted = AddressOf Me.OnTestHardWareInfoOperationCompleted
            End If
            Me.InvokeAsync("TestHardWareInfo", New Object() {hardWareInfo, product, conString, culture}, Me.TestHardWareInfoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Same dispatch as OnGetPingOperationCompleted, but produces
        ''' TestHardWareInfoCompletedEventArgs, whose Result is an Integer.
        ''' </summary>
        Private Sub OnTestHardWareInfoOperationCompleted(ByVal arg As Object)
            If (Not (Me.TestHardWareInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TestHardWareInfoCompleted(Me, New TestHardWareInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends five strings, including txnid, in this order and returns the service's string
        ''' reply unchanged.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://licensing.example/Ubind", RequestNamespace:="http://licensing.example/", ResponseNamespace:="http://licensing.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Ubind(ByVal hardWare As String, ByVal product As String, ByVal conString As String, ByVal txnid As String, ByVal culture As String) As String
            Dim results() As Object = Me.Invoke("Ubind", New Object() {hardWare, product, conString, txnid, culture})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards to the overload with a user state, passing Nothing.
        ''' </summary>
        Public Overloads Sub UbindAsync(ByVal hardWare As String, ByVal product As String, ByVal conString As String, ByVal txnid As String, ByVal culture As String)
            Me.UbindAsync(hardWare, product, conString, txnid, culture, Nothing)
        End Sub
        
        Public Overloads Sub UbindAsync(ByVal hardWare As String, ByVal product As String, ByVal conString As String, ByVal txnid As String, ByVal culture As String, ByVal userState As Object)
            If (Me.UbindOperationCompleted Is Nothing) Then
                Me.UbindOperationCompleted = AddressOf Me.OnUbindOperationCompleted
            End If
            Me.InvokeAsync("Ubind", New Object() {hardWare, product, conString, txnid, culture}, Me.UbindOperationCompleted, userState)
        End Sub
        
        Private Sub OnUbindOperationCompleted(ByVal arg As Object)
            If (Not (Me.UbindCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UbindCompleted(Me, New UbindCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards input, demoDays, conString and culture as strings; demoDays is not validated or
        ''' converted here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://licensing.example/ImportRequest", RequestNamespace:="http://licensing.example/", ResponseNamespace:="http://licensing.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ImportRequest(ByVal input As String, ByVal demoDays As String, ByVal conString As String, ByVal culture As String) As String
            Dim results() As Object = Me.Invoke("ImportRequest", New Object() {input, demoDays, conString, culture})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Async variant without a user state; the result arrives through ImportRequestCompleted.
        ''' </summary>
        Public Overloads Sub ImportRequestAsync(ByVal input As String, ByVal demoDays As String, ByVal conString As String, ByVal culture As String)
            Me.ImportRequestAsync(input, demoDays, conString, culture, Nothing)
        End Sub
        
        Public Overloads Sub ImportRequestAsync(ByVal input As String, ByVal demoDays As String, ByVal conString As String, ByVal culture As String, ByVal userState As Object)
            If (Me.ImportRequestOperationCompleted Is Nothing) Then
                Me.ImportRequestOperationCompleted = AddressOf Me.OnImportRequestOperationCompleted
            End If
            Me.InvokeAsync("ImportRequest", New Object() {input, demoDays, conString, culture}, Me.ImportRequestOperationCompleted, userState)
        End Sub
        
        Private Sub OnImportRequestOperationCompleted(ByVal arg As Object)
            If (Not (Me.ImportRequestCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ImportRequestCompleted(Me, New ImportRequestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends input, txnid, conString and culture, and returns the string the service sends
        ''' back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://licensing.example/GetLicense", RequestNamespace:="http://licensing.example/", ResponseNamespace:="http://licensing.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLicense(ByVal input As String, ByVal txnid As String, ByVal conString As String, ByVal culture As String) As String
            Dim results() As Object = Me.Invoke("GetLicense", New Object() {input, txnid, conString, culture})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetLicenseAsync(ByVal input As String, ByVal txnid As String, ByVal conString As String, ByVal culture As String)
            Me.GetLicenseAsync(input, txnid, conString, culture, Nothing)
        End Sub
        
        ''' <summary>
        ''' The callback delegate created here is shared by all later GetLicenseAsync calls on this
        ''' instance.
        ''' </summary>
        Public Overloads Sub GetLicenseAsync(ByVal input As String, ByVal txnid As String, ByVal conString As String, ByVal culture As String, ByVal userState As Object)
            If (Me.GetLicenseOperationCompleted Is Nothing) Then
                Me.GetLicenseOperationCompleted = AddressOf Me.OnGetLicenseOperationCompleted
            End If
            Me.InvokeAsync("GetLicense", New Object() {input, txnid, conString, culture}, Me.GetLicenseOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetLicenseOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetLicenseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetLicenseCompleted(Me, New GetLicenseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The only operation with a Boolean response, cast from element 0.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://licensing.example/IsNewOldVersion", RequestNamespace:="http://licensing.example/", ResponseNamespace:="http://licensing.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function IsNewOldVersion(ByVal product As String, ByVal currentVersion As String) As Boolean
            Dim results() As Object = Me.Invoke("IsNewOldVersion", New Object() {product, currentVersion})
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing user state; its outcome is read from IsNewOldVersionCompleted.
        ''' </summary>
        Public Overloads Sub IsNewOldVersionAsync(ByVal product As String, ByVal currentVersion As String)
            Me.IsNewOldVersionAsync(product, currentVersion, Nothing)
        End Sub
        
        Public Overloads Sub IsNewOldVersionAsync(ByVal product As String, ByVal currentVersion As String, ByVal userState As Object)
            If (Me.IsNewOldVersionOperationCompleted Is Nothing) Then
                Me.IsNewOldVersionOperationCompleted = AddressOf Me.OnIsNewOldVersionOperationCompleted
            End If
            Me.InvokeAsync("IsNewOldVersion", New Object() {product, currentVersion}, Me.IsNewOldVersionOperationCompleted, userState)
        End Sub
        
        Private Sub OnIsNewOldVersionOperationCompleted(ByVal arg As Object)
            If (Not (Me.IsNewOldVersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent IsNewOldVersionCompleted(Me, New IsNewOldVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The base protocol matches userState against the state given to a pending async call and
        ''' cancels that call; its completion event then reports Cancelled as True.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Returns True only for an absolute URL whose host is localhost and whose port is 1024 or
        ''' higher.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Treats a Nothing or empty URL as non-local, so the Uri constructor below is never
            ' reached for it.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' Throws UriFormatException for relative or malformed URLs, so neither the constructor
            ' nor the Url setter tolerates such values.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Carries the outcome of an async GetPing to event handlers; the five classes below have the
    ''' same shape but differ in the type of Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1586.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetPingCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The raw array from the base protocol; element 0 is the return value when the call
        ''' succeeded.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend so that only the client's completion callbacks construct it; the error,
        ''' cancellation and user state go to AsyncCompletedEventArgs.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Read this only after checking Error and Cancelled, or be ready to catch the exception
        ''' thrown below.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                ' Throws InvalidOperationException if the call was cancelled, or
                ' TargetInvocationException wrapping Error if it failed, so results is read only
                ' after success.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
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
        ''' Unboxes element 0 as Integer once RaiseExceptionIfNecessary has passed.
        ''' </summary>
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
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
        ''' Same guard-then-cast pattern as the other result properties, returning the Ubind reply.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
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
        ''' Gives the ImportRequest string reply after the base class has checked for failure or
        ''' cancellation.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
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
        ''' Gives the GetLicense string reply, guarded by RaiseExceptionIfNecessary against a failed
        ''' or cancelled call.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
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
        ''' Unboxes element 0 as Boolean; for a failed or cancelled call the guard throws before
        ''' this cast is reached.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
End Namespace
