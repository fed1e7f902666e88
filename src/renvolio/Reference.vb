' A SOAP client for a remote payment service, offering seven RPC-encoded operations plus
' serializable classes for the data they exchange. Each operation can be called as a blocking
' method or as an event-based asynchronous method. Blocking methods pack their arguments into an
' object array, pass it to the inherited Invoke, and cast element 0 of the returned array to the
' declared result type. Async methods call InvokeAsync with a completion delegate created on first
' use; that delegate wraps the library's InvokeCompletedEventArgs in an operation-specific args
' class whose Result property rethrows any failure. The proxy also records whether
' UseDefaultCredentials was set by the caller, so moving the endpoint off a local URL can undo
' credentials the proxy enabled itself.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace renvolio

    ''' <summary>
    ''' Proxy bound to the PaymentIFBinding binding. SoapInclude registers TransBean with the SOAP
    ''' serializer, so the type mapping exists when TransBean values are written or read inside
    ''' encoded messages, for example the array carried by TransResult.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="PaymentIFBinding", [Namespace]:="urn:Foo"),  _
     System.Xml.Serialization.SoapIncludeAttribute(GetType(TransBean))>  _
    Public Class ReferencePayment
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' One completion delegate per operation, created on the first async call of that operation
        ''' and reused afterwards, so repeated calls do not allocate a new delegate.
        ''' </summary>
        Private reverseTransResultOperationCompleted As System.Threading.SendOrPostCallback

        Private reverseTransactionOperationCompleted As System.Threading.SendOrPostCallback

        Private verifyTransactionOperationCompleted As System.Threading.SendOrPostCallback

        Private verifyTransaction2OperationCompleted As System.Threading.SendOrPostCallback

        Private verifyTransaction3OperationCompleted As System.Threading.SendOrPostCallback

        Private verifyTransaction4OperationCompleted As System.Threading.SendOrPostCallback

        Private viewTransactionOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' True once a caller has assigned UseDefaultCredentials through this class, or when the
        ''' constructor decides the endpoint is not local; while False, the Url setter may turn
        ''' default credentials back off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean

        ''' <summary>
        ''' The endpoint comes from application settings, so changing the target normally means
        ''' editing that setting rather than this code.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' This assignment goes through the shadowed Url setter below, not straight to the base
            ' property, so the local-URL credential check already runs here.
            Me.Url = Global.renvolio.My.MySettings.Default.renvolio_renvolio_ReferencePayment
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' This must come after the line above, because the UseDefaultCredentials setter
                ' always sets the flag to True. Reversing the order would leave it True, and a
                ' later Url change would then keep the credentials.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub

        ''' <summary>
        ''' Shadows the base Url so that changing the endpoint can also reset credentials the proxy
        ''' enabled automatically.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes MyBase directly rather than through the shadowed property, so the
                    ' explicit-choice flag stays False.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property

        ''' <summary>
        ''' Shadows the base property only to record that the caller made an explicit choice. Once
        ''' set, later Url changes never override it.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any assignment counts, even assigning the value already in effect.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property

        ''' <summary>
        ''' Completion events for the async methods. Each is raised from its On...OperationCompleted
        ''' handler, through the synchronization context InvokeAsync captured when the call started,
        ''' so handlers in a UI app run on the thread that began the call.
        ''' </summary>
        Public Event reverseTransResultCompleted As reverseTransResultCompletedEventHandler

        Public Event reverseTransactionCompleted As reverseTransactionCompletedEventHandler

        Public Event verifyTransactionCompleted As verifyTransactionCompletedEventHandler

        Public Event verifyTransaction2Completed As verifyTransaction2CompletedEventHandler

        Public Event verifyTransaction3Completed As verifyTransaction3CompletedEventHandler

        Public Event verifyTransaction4Completed As verifyTransaction4CompletedEventHandler

        Public Event viewTransactionCompleted As viewTransactionCompletedEventHandler

        ''' <summary>
        ''' The empty first argument means an empty SOAPAction header. Request and response elements
        ''' are RPC-encoded in the urn:Foo namespace, and the return value is read from the element
        ''' named result.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="urn:Foo", ResponseNamespace:="urn:Foo")>  _
        Public Function reverseTransResult(ByVal String_1 As String, ByVal String_2 As String, ByVal String_3 As String, ByVal double_4 As Double) As <System.Xml.Serialization.SoapElementAttribute("result")> ReverseResult
            ' Invoke serializes the argument array in order, so the array's order and length must
            ' match the service's parameter list. A SOAP fault or transport error surfaces here as
            ' an exception and not as a return value.
            Dim results() As Object = Me.Invoke("reverseTransResult", New Object() {String_1, String_2, String_3, double_4})
            ' With no ByRef parameters, the response array holds just the return value, at index
            ' 0.
            Return CType(results(0),ReverseResult)
        End Function

        ''' <summary>
        ''' Convenience overload that passes Nothing as userState. Only one call with a Nothing
        ''' state can be pending at a time, because the library tracks pending calls by state.
        ''' </summary>
        Public Overloads Sub reverseTransResultAsync(ByVal String_1 As String, ByVal String_2 As String, ByVal String_3 As String, ByVal double_4 As Double)
            Me.reverseTransResultAsync(String_1, String_2, String_3, double_4, Nothing)
        End Sub

        ''' <summary>
        ''' Starts the call without blocking. The result arrives later through
        ''' reverseTransResultCompleted, and userState is returned in the event args so the caller
        ''' can match a reply to its request or cancel it with CancelAsync.
        ''' </summary>
        Public Overloads Sub reverseTransResultAsync(ByVal String_1 As String, ByVal String_2 As String, ByVal String_3 As String, ByVal double_4 As Double, ByVal userState As Object)
            ' Creates the delegate on first use and keeps it. All later calls share the same
            ' instance.
            If (Me.reverseTransResultOperationCompleted Is Nothing) Then
                Me.reverseTransResultOperationCompleted = AddressOf Me.OnreverseTransResultOperationCompleted
            End If
            ' The operation name and argument order must match the blocking reverseTransResult,
            ' because both go through the same message description.
            Me.InvokeAsync("reverseTransResult", New Object() {String_1, String_2, String_3, double_4}, Me.reverseTransResultOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Receives the library's completion object, passed as Object because SendOrPostCallback is
        ''' untyped.
        ''' </summary>
        Private Sub OnreverseTransResultOperationCompleted(ByVal arg As Object)
            ' Reads the event's backing field, so when no handler is attached the result is
            ' dropped without building event args. The other completion handlers below follow the
            ' same pattern.
            If (Not (Me.reverseTransResultCompletedEvent) Is Nothing) Then
                ' InvokeAsync always passes an InvokeCompletedEventArgs here, so the cast holds
                ' for this callback.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent reverseTransResultCompleted(Me, New reverseTransResultCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same message shape as reverseTransResult, but the service answers with a bare integer
        ''' instead of a ReverseResult. What each integer means is decided by the service.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="urn:Foo", ResponseNamespace:="urn:Foo")>  _
        Public Function reverseTransaction(ByVal String_1 As String, ByVal String_2 As String, ByVal String_3 As String, ByVal double_4 As Double) As <System.Xml.Serialization.SoapElementAttribute("result")> Integer
            Dim results() As Object = Me.Invoke("reverseTransaction", New Object() {String_1, String_2, String_3, double_4})
            ' A missing result element would come back as Nothing, and CType turns Nothing into 0
            ' for Integer, so 0 cannot be told apart from an empty reply here.
            Return CType(results(0),Integer)
        End Function

        Public Overloads Sub reverseTransactionAsync(ByVal String_1 As String, ByVal String_2 As String, ByVal String_3 As String, ByVal double_4 As Double)
            Me.reverseTransactionAsync(String_1, String_2, String_3, double_4, Nothing)
        End Sub

        Public Overloads Sub reverseTransactionAsync(ByVal String_1 As String, ByVal String_2 As String, ByVal String_3 As String, ByVal double_4 As Double, ByVal userState As Object)
            If (Me.reverseTransactionOperationCompleted Is Nothing) Then
                Me.reverseTransactionOperationCompleted = AddressOf Me.OnreverseTransactionOperationCompleted
            End If
            Me.InvokeAsync("reverseTransaction", New Object() {String_1, String_2, String_3, double_4}, Me.reverseTransactionOperationCompleted, userState)
        End Sub

        Private Sub OnreverseTransactionOperationCompleted(ByVal arg As Object)
            If (Not (Me.reverseTransactionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent reverseTransactionCompleted(Me, New reverseTransactionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Takes two strings and returns a Double. The async pair below and its completion handler
        ''' follow the same pattern as reverseTransResult.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="urn:Foo", ResponseNamespace:="urn:Foo")>  _
        Public Function verifyTransaction(ByVal String_1 As String, ByVal String_2 As String) As <System.Xml.Serialization.SoapElementAttribute("result")> Double
            Dim results() As Object = Me.Invoke("verifyTransaction", New Object() {String_1, String_2})
            ' The deserialized value is a boxed Double, so the cast simply unboxes it.
            Return CType(results(0),Double)
        End Function

        Public Overloads Sub verifyTransactionAsync(ByVal String_1 As String, ByVal String_2 As String)
            Me.verifyTransactionAsync(String_1, String_2, Nothing)
        End Sub

        Public Overloads Sub verifyTransactionAsync(ByVal String_1 As String, ByVal String_2 As String, ByVal userState As Object)
            If (Me.verifyTransactionOperationCompleted Is Nothing) Then
                Me.verifyTransactionOperationCompleted = AddressOf Me.OnverifyTransactionOperationCompleted
            End If
            Me.InvokeAsync("verifyTransaction", New Object() {String_1, String_2}, Me.verifyTransactionOperationCompleted, userState)
        End Sub

        Private Sub OnverifyTransactionOperationCompleted(ByVal arg As Object)
            If (Not (Me.verifyTransactionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent verifyTransactionCompleted(Me, New verifyTransactionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Four-string variant that returns the service's answer as raw text. Parsing it is left to
        ''' the caller.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="urn:Foo", ResponseNamespace:="urn:Foo")>  _
        Public Function verifyTransaction2(ByVal String_1 As String, ByVal String_2 As String, ByVal String_3 As String, ByVal String_4 As String) As <System.Xml.Serialization.SoapElementAttribute("result")> String
            Dim results() As Object = Me.Invoke("verifyTransaction2", New Object() {String_1, String_2, String_3, String_4})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub verifyTransaction2Async(ByVal String_1 As String, ByVal String_2 As String, ByVal String_3 As String, ByVal String_4 As String)
            Me.verifyTransaction2Async(String_1, String_2, String_3, String_4, Nothing)
        End Sub

        Public Overloads Sub verifyTransaction2Async(ByVal String_1 As String, ByVal String_2 As String, ByVal String_3 As String, ByVal String_4 As String, ByVal userState As Object)
            If (Me.verifyTransaction2OperationCompleted Is Nothing) Then
                Me.verifyTransaction2OperationCompleted = AddressOf Me.OnverifyTransaction2OperationCompleted
            End If
            Me.InvokeAsync("verifyTransaction2", New Object() {String_1, String_2, String_3, String_4}, Me.verifyTransaction2OperationCompleted, userState)
        End Sub

        Private Sub OnverifyTransaction2OperationCompleted(ByVal arg As Object)
            If (Not (Me.verifyTransaction2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent verifyTransaction2Completed(Me, New verifyTransaction2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Six-string variant that also returns raw text. The argument array built below must stay
        ''' in the same order as the parameters.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="urn:Foo", ResponseNamespace:="urn:Foo")>  _
        Public Function verifyTransaction3(ByVal String_1 As String, ByVal String_2 As String, ByVal String_3 As String, ByVal String_4 As String, ByVal String_5 As String, ByVal String_6 As String) As <System.Xml.Serialization.SoapElementAttribute("result")> String
            Dim results() As Object = Me.Invoke("verifyTransaction3", New Object() {String_1, String_2, String_3, String_4, String_5, String_6})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub verifyTransaction3Async(ByVal String_1 As String, ByVal String_2 As String, ByVal String_3 As String, ByVal String_4 As String, ByVal String_5 As String, ByVal String_6 As String)
            Me.verifyTransaction3Async(String_1, String_2, String_3, String_4, String_5, String_6, Nothing)
        End Sub

        Public Overloads Sub verifyTransaction3Async(ByVal String_1 As String, ByVal String_2 As String, ByVal String_3 As String, ByVal String_4 As String, ByVal String_5 As String, ByVal String_6 As String, ByVal userState As Object)
            If (Me.verifyTransaction3OperationCompleted Is Nothing) Then
                Me.verifyTransaction3OperationCompleted = AddressOf Me.OnverifyTransaction3OperationCompleted
            End If
            Me.InvokeAsync("verifyTransaction3", New Object() {String_1, String_2, String_3, String_4, String_5, String_6}, Me.verifyTransaction3OperationCompleted, userState)
        End Sub

        Private Sub OnverifyTransaction3OperationCompleted(ByVal arg As Object)
            If (Not (Me.verifyTransaction3CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent verifyTransaction3Completed(Me, New verifyTransaction3CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Eight-string variant with the same invoke, async and completion pattern as the
        ''' operations above.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="urn:Foo", ResponseNamespace:="urn:Foo")>  _
        Public Function verifyTransaction4(ByVal String_1 As String, ByVal String_2 As String, ByVal String_3 As String, ByVal String_4 As String, ByVal String_5 As String, ByVal String_6 As String, ByVal String_7 As String, ByVal String_8 As String) As <System.Xml.Serialization.SoapElementAttribute("result")> String
            Dim results() As Object = Me.Invoke("verifyTransaction4", New Object() {String_1, String_2, String_3, String_4, String_5, String_6, String_7, String_8})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub verifyTransaction4Async(ByVal String_1 As String, ByVal String_2 As String, ByVal String_3 As String, ByVal String_4 As String, ByVal String_5 As String, ByVal String_6 As String, ByVal String_7 As String, ByVal String_8 As String)
            Me.verifyTransaction4Async(String_1, String_2, String_3, String_4, String_5, String_6, String_7, String_8, Nothing)
        End Sub

        Public Overloads Sub verifyTransaction4Async(ByVal String_1 As String, ByVal String_2 As String, ByVal String_3 As String, ByVal String_4 As String, ByVal String_5 As String, ByVal String_6 As String, ByVal String_7 As String, ByVal String_8 As String, ByVal userState As Object)
            If (Me.verifyTransaction4OperationCompleted Is Nothing) Then
                Me.verifyTransaction4OperationCompleted = AddressOf Me.OnverifyTransaction4OperationCompleted
            End If
            Me.InvokeAsync("verifyTransaction4", New Object() {String_1, String_2, String_3, String_4, String_5, String_6, String_7, String_8}, Me.verifyTransaction4OperationCompleted, userState)
        End Sub

        Private Sub OnverifyTransaction4OperationCompleted(ByVal arg As Object)
            If (Not (Me.verifyTransaction4CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent verifyTransaction4Completed(Me, New verifyTransaction4CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Query operation. The FilterBean is serialized as a SOAP-encoded struct, and the reply is
        ''' a TransResult holding a status plus an array of TransBean records.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="urn:Foo", ResponseNamespace:="urn:Foo")>  _
        Public Function viewTransaction(ByVal String_1 As String, ByVal String_2 As String, ByVal FilterBean_3 As FilterBean) As <System.Xml.Serialization.SoapElementAttribute("result")> TransResult
            ' Passing Nothing for FilterBean_3 sends a nil element. How the service treats a nil
            ' filter is up to the service.
            Dim results() As Object = Me.Invoke("viewTransaction", New Object() {String_1, String_2, FilterBean_3})
            Return CType(results(0),TransResult)
        End Function

        Public Overloads Sub viewTransactionAsync(ByVal String_1 As String, ByVal String_2 As String, ByVal FilterBean_3 As FilterBean)
            Me.viewTransactionAsync(String_1, String_2, FilterBean_3, Nothing)
        End Sub

        ''' <summary>
        ''' Same async pattern as the other operations, with the filter object sent as the third
        ''' argument.
        ''' </summary>
        Public Overloads Sub viewTransactionAsync(ByVal String_1 As String, ByVal String_2 As String, ByVal FilterBean_3 As FilterBean, ByVal userState As Object)
            If (Me.viewTransactionOperationCompleted Is Nothing) Then
                Me.viewTransactionOperationCompleted = AddressOf Me.OnviewTransactionOperationCompleted
            End If
            Me.InvokeAsync("viewTransaction", New Object() {String_1, String_2, FilterBean_3}, Me.viewTransactionOperationCompleted, userState)
        End Sub

        Private Sub OnviewTransactionOperationCompleted(ByVal arg As Object)
            If (Not (Me.viewTransactionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent viewTransactionCompleted(Me, New viewTransactionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Cancels the pending async call started with this userState. Its completion event then
        ''' reports Cancelled, and reading Result throws.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub

        ''' <summary>
        ''' Decides whether a URL counts as a local development endpoint: host localhost (any letter
        ''' case) on a port of 1024 or above.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal serviceUrl As String) As Boolean
            ' A Nothing URL is not local, and returning here avoids the Uri constructor, which
            ' throws on Nothing.
            If ((serviceUrl Is Nothing)  _
                        OrElse (serviceUrl Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed URL throws UriFormatException here, which reaches the
            ' constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(serviceUrl)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class

    ''' <summary>
    ''' Result of reverseTransResult. Property names are written to and read from the SOAP elements
    ''' unchanged, so renaming a property changes the wire format.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.4016"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="urn:Foo")>  _
    Public Class ReverseResult

        ''' <summary>
        ''' Holds the reference number sent back by the service. It is passed through as text and
        ''' never parsed.
        ''' </summary>
        Private refNumField As String

        ''' <summary>
        ''' Status code from the service. An Integer always has a value, so it is 0 when the
        ''' response leaves it out.
        ''' </summary>
        Private resultCodeField As Integer

        Private resultDescField As String

        Public Property refNum() As String
            Get
                Return Me.refNumField
            End Get
            Set
                Me.refNumField = value
            End Set
        End Property

        Public Property resultCode() As Integer
            Get
                Return Me.resultCodeField
            End Get
            Set
                Me.resultCodeField = value
            End Set
        End Property

        Public Property resultDesc() As String
            Get
                Return Me.resultDescField
            End Get
            Set
                Me.resultDescField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One transaction record inside TransResult. Dates are kept as strings exactly as the service
    ''' sends them, with no date parsing or time-zone conversion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.4016"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="urn:Foo")>  _
    Public Class TransBean

        ''' <summary>
        ''' Amount as a Double. Binary floating point cannot represent every decimal amount exactly,
        ''' so convert with care before doing arithmetic on money.
        ''' </summary>
        Private amountField As Double

        ''' <summary>
        ''' Short-typed codes default to 0, which cannot be told apart from a real code of 0.
        ''' </summary>
        Private docTypeField As Short

        ''' <summary>
        ''' The lower-case s in docstate matches the element name used for this type. FilterBean
        ''' spells its counterpart docState, and each spelling must stay as it is.
        ''' </summary>
        Private docstateField As Short

        ''' <summary>
        ''' Local and server dates are separate strings. Their format is whatever the service uses.
        ''' </summary>
        Private localTransDateField As String

        Private mtIdField As String

        Private refNumField As String

        Private resNumField As String

        Private transDateField As String

        Public Property amount() As Double
            Get
                Return Me.amountField
            End Get
            Set
                Me.amountField = value
            End Set
        End Property

        Public Property docType() As Short
            Get
                Return Me.docTypeField
            End Get
            Set
                Me.docTypeField = value
            End Set
        End Property

        Public Property docstate() As Short
            Get
                Return Me.docstateField
            End Get
            Set
                Me.docstateField = value
            End Set
        End Property

        Public Property localTransDate() As String
            Get
                Return Me.localTransDateField
            End Get
            Set
                Me.localTransDateField = value
            End Set
        End Property

        Public Property mtId() As String
            Get
                Return Me.mtIdField
            End Get
            Set
                Me.mtIdField = value
            End Set
        End Property

        Public Property refNum() As String
            Get
                Return Me.refNumField
            End Get
            Set
                Me.refNumField = value
            End Set
        End Property

        Public Property resNum() As String
            Get
                Return Me.resNumField
            End Get
            Set
                Me.resNumField = value
            End Set
        End Property

        Public Property transDate() As String
            Get
                Return Me.transDateField
            End Get
            Set
                Me.transDateField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Reply of viewTransaction: a status code and description plus the matching records.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.4016"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="urn:Foo")>  _
    Public Class TransResult

        Private resultCodeField As Integer

        Private resultDescField As String

        ''' <summary>
        ''' The array can be Nothing or empty when nothing matches or the call reports an error, so
        ''' check resultCode and test for Nothing before iterating.
        ''' </summary>
        Private transBeanField() As TransBean

        Public Property resultCode() As Integer
            Get
                Return Me.resultCodeField
            End Get
            Set
                Me.resultCodeField = value
            End Set
        End Property

        Public Property resultDesc() As String
            Get
                Return Me.resultDescField
            End Get
            Set
                Me.resultDescField = value
            End Set
        End Property

        Public Property transBean() As TransBean()
            Get
                Return Me.transBeanField
            End Get
            Set
                Me.transBeanField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Search criteria sent to viewTransaction. Every property is serialized as written, and
    ''' property names become element names.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.4016"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="urn:Foo")>  _
    Public Class FilterBean

        ''' <summary>
        ''' Value-type members (Short and Double) have no unset state and are always sent. A filter
        ''' with only refNum set still sends 0 for docState, docType, minAmount and maxAmount, and
        ''' the service decides what 0 means.
        ''' </summary>
        Private docStateField As Short

        Private docTypeField As Short

        ''' <summary>
        ''' maxAmount and minAmount bound the amount range. The client does no check that the
        ''' minimum is not above the maximum.
        ''' </summary>
        Private maxAmountField As Double

        Private maxTransDateField As String

        Private minAmountField As Double

        ''' <summary>
        ''' The date bounds are strings in whatever format the service expects, and a Nothing value
        ''' is sent as a nil element.
        ''' </summary>
        Private minTransDateField As String

        Private refNumField As String

        Private resNumField As String

        Public Property docState() As Short
            Get
                Return Me.docStateField
            End Get
            Set
                Me.docStateField = value
            End Set
        End Property

        Public Property docType() As Short
            Get
                Return Me.docTypeField
            End Get
            Set
                Me.docTypeField = value
            End Set
        End Property

        Public Property maxAmount() As Double
            Get
                Return Me.maxAmountField
            End Get
            Set
                Me.maxAmountField = value
            End Set
        End Property

        Public Property maxTransDate() As String
            Get
                Return Me.maxTransDateField
            End Get
            Set
                Me.maxTransDateField = value
            End Set
        End Property

        Public Property minAmount() As Double
            Get
                Return Me.minAmountField
            End Get
            Set
                Me.minAmountField = value
            End Set
        End Property

        Public Property minTransDate() As String
            Get
                Return Me.minTransDateField
            End Get
            Set
                Me.minTransDateField = value
            End Set
        End Property

        Public Property refNum() As String
            Get
                Return Me.refNumField
            End Get
            Set
                Me.refNumField = value
            End Set
        End Property

        Public Property resNum() As String
            Get
                Return Me.resNumField
            End Get
            Set
                Me.resNumField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Completion data for reverseTransResultAsync. The constructor is Friend, so only the proxy's
    ''' completion handler creates it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class reverseTransResultCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' The raw response array from InvokeAsync. It may be Nothing when the call failed or was
        ''' cancelled.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Error, Cancelled and UserState are kept by the base class. Only the result array is
        ''' stored here.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Reading Result after a failed or cancelled call throws instead of returning a value, so
        ''' handlers should check Error or Cancelled first.
        ''' </summary>
        Public ReadOnly Property Result() As ReverseResult
            Get
                ' Throws TargetInvocationException wrapping Error when the call failed, or
                ' InvalidOperationException when it was cancelled, before the possibly empty
                ' results array is indexed.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ReverseResult)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class reverseTransactionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Unboxes the integer reply. As with the blocking call, a Nothing element becomes 0.
        ''' </summary>
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class verifyTransactionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Unboxes the Double returned by verifyTransaction, after the same error and cancellation
        ''' check.
        ''' </summary>
        Public ReadOnly Property Result() As Double
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Double)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class verifyTransaction2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Returns the raw string from verifyTransaction2 unchanged.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class verifyTransaction3CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Returns the raw string from verifyTransaction3 unchanged, after the same error and
        ''' cancellation check.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

End Namespace
