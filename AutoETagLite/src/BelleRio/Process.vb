' Client for a remote SOAP payment service covering card and check payments and account queries:
' amount due, next pay date, remaining balance and rental type. Each operation has three entry
' points. The blocking function calls Invoke and casts the first returned element. The two Async
' overloads call InvokeAsync with a completion callback that is created once per instance. That
' callback later raises the matching Completed event with a typed args object. The endpoint comes
' from application settings. For a localhost URL on port 1024 or above, default credentials are
' switched on, unless the caller has set them explicitly or moves the proxy to another host.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace BelleRio
    
    ''' <summary>
    ''' The binding name and namespace in these attributes must match the service description,
    ''' because every SOAP action below is built from the same namespace. The debugger attribute
    ''' makes the debugger step over all members of this class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ProcessSoap", [Namespace]:="https://secure.payments.example/")>  _
    Public Class Process
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each of the nine callback fields below starts as Nothing and is filled on the first
        ''' Async call for its operation. Later calls reuse the same delegate, so one instance never
        ''' allocates a second callback for an operation.
        ''' </summary>
        Private ProcessPaymentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private PayFuseProcessCardOperationCompleted As System.Threading.SendOrPostCallback
        
        Private PayFuseProcessCheckOperationCompleted As System.Threading.SendOrPostCallback
        
        Private MakePaymentByCardOperationCompleted As System.Threading.SendOrPostCallback
        
        Private MakePaymentByCheckOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetPaymentDueOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetNextPayDateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetBalanceRemainingOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetRentalTypeOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the caller has taken charge of UseDefaultCredentials. While it is False, a
        ''' change of URL may still switch default credentials off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            ' The base constructor must run before the Url setter below, because that setter reads
            ' MyBase.Url.
            MyBase.New
            ' Assigning through Me.Url goes through the shadowing setter. At this point the base
            ' URL is still unset, so IsLocalFileSystemWebService returns False for it and the
            ' setter only stores the value.
            Me.Url = Global.AutoETagLite.My.MySettings.Default.AutoETagLite_BelleRio_Process
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Me.UseDefaultCredentials runs the shadowing setter, which sets the explicit flag
                ' to True. The next line must come after it to put the flag back to False;
                ' swapping the two lines would leave the flag True.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local endpoint the credentials are treated as settled, so later URL
                ' changes never touch UseDefaultCredentials on their own.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows hides the base Url so that the check below runs before the base value changes.
        ''' Code that holds this object typed as the base class bypasses the check.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' MyBase is written here rather than Me, so the explicit flag stays False and
                    ' the automatic handling continues for later URL changes.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The new URL is stored only after the old one has been tested, because the test
                ' above reads the current base value.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadowed so that any write from outside marks the choice as explicit and stops the
        ''' constructor and the Url setter from overriding it.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Set even when the value is unchanged; the flag records that a choice was made,
                ' not which one.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event ProcessPaymentCompleted As ProcessPaymentCompletedEventHandler
        
        '''<remarks/>
        Public Event PayFuseProcessCardCompleted As PayFuseProcessCardCompletedEventHandler
        
        '''<remarks/>
        Public Event PayFuseProcessCheckCompleted As PayFuseProcessCheckCompletedEventHandler
        
        '''<remarks/>
        Public Event MakePaymentByCardCompleted As MakePaymentByCardCompletedEventHandler
        
        '''<remarks/>
        Public Event MakePaymentByCheckCompleted As MakePaymentByCheckCompletedEventHandler
        
        '''<remarks/>
        Public Event GetPaymentDueCompleted As GetPaymentDueCompletedEventHandler
        
        '''<remarks/>
        Public Event GetNextPayDateCompleted As GetNextPayDateCompletedEventHandler
        
        '''<remarks/>
        Public Event GetBalanceRemainingCompleted As GetBalanceRemainingCompletedEventHandler
        
        '''<remarks/>
        Public Event GetRentalTypeCompleted As GetRentalTypeCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://secure.payments.example/ProcessPayment", RequestNamespace:="https://secure.payments.example/", ResponseNamespace:="https://secure.payments.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProcessPayment(ByVal PaymentMethod As PaymentMethods, ByVal AccountInfo As AccountInfo, ByVal PFCardData As CardData, ByVal PFCheckData As CheckData, ByVal PaymentType As PaymentTypes, ByVal PaymentAmount As Double, ByVal PaymentIsFor As String, ByVal Description As String, ByVal PODCar As Integer, ByVal PODMC As Integer, ByVal REG As Integer, ByVal XFER As Integer, ByVal ELT As Integer) As PF_Results
            ' The array order must match the parameter order declared on the method, because
            ' Invoke serializes the elements in that order into the wrapped request element. A
            ' SOAP fault or transport error is thrown from here to the caller rather than
            ' returned.
            Dim results() As Object = Me.Invoke("ProcessPayment", New Object() {PaymentMethod, AccountInfo, PFCardData, PFCheckData, PaymentType, PaymentAmount, PaymentIsFor, Description, PODCar, PODMC, REG, XFER, ELT})
            ' Element 0 holds the deserialized return value. The cast assumes the response element
            ' maps to PF_Results.
            Return CType(results(0),PF_Results)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ProcessPaymentAsync(ByVal PaymentMethod As PaymentMethods, ByVal AccountInfo As AccountInfo, ByVal PFCardData As CardData, ByVal PFCheckData As CheckData, ByVal PaymentType As PaymentTypes, ByVal PaymentAmount As Double, ByVal PaymentIsFor As String, ByVal Description As String, ByVal PODCar As Integer, ByVal PODMC As Integer, ByVal REG As Integer, ByVal XFER As Integer, ByVal ELT As Integer)
            ' Passes Nothing as userState, so the completion event carries no token that
            ' identifies this call.
            Me.ProcessPaymentAsync(PaymentMethod, AccountInfo, PFCardData, PFCheckData, PaymentType, PaymentAmount, PaymentIsFor, Description, PODCar, PODMC, REG, XFER, ELT, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ProcessPaymentAsync(ByVal PaymentMethod As PaymentMethods, ByVal AccountInfo As AccountInfo, ByVal PFCardData As CardData, ByVal PFCheckData As CheckData, ByVal PaymentType As PaymentTypes, ByVal PaymentAmount As Double, ByVal PaymentIsFor As String, ByVal Description As String, ByVal PODCar As Integer, ByVal PODMC As Integer, ByVal REG As Integer, ByVal XFER As Integer, ByVal ELT As Integer, ByVal userState As Object)
            ' Lazy one-time creation of the callback. It is safe to reach here on every call
            ' because the check skips creation after the first.
            If (Me.ProcessPaymentOperationCompleted Is Nothing) Then
                Me.ProcessPaymentOperationCompleted = AddressOf Me.OnProcessPaymentOperationCompleted
            End If
            ' Returns at once. The base class later calls the cached callback with an
            ' InvokeCompletedEventArgs that holds the results, any error and the cancellation
            ' state.
            Me.InvokeAsync("ProcessPayment", New Object() {PaymentMethod, AccountInfo, PFCardData, PFCheckData, PaymentType, PaymentAmount, PaymentIsFor, Description, PODCar, PODMC, REG, XFER, ELT}, Me.ProcessPaymentOperationCompleted, userState)
        End Sub
        
        Private Sub OnProcessPaymentOperationCompleted(ByVal arg As Object)
            ' ProcessPaymentCompletedEvent is the hidden backing delegate of the event. When no
            ' handler is attached, the result is dropped without building an args object.
            If (Not (Me.ProcessPaymentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The error and the cancellation state go to the handler inside the args instead
                ' of being thrown, so handlers must check them before reading the result.
                RaiseEvent ProcessPaymentCompleted(Me, New ProcessPaymentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://secure.payments.example/PayFuseProcessCard", RequestNamespace:="https://secure.payments.example/", ResponseNamespace:="https://secure.payments.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PayFuseProcessCard(ByVal PFCardData As CardData) As PF_Results
            ' Sends only the card data, with no account or amount parameters, and returns the same
            ' PF_Results shape as ProcessPayment.
            Dim results() As Object = Me.Invoke("PayFuseProcessCard", New Object() {PFCardData})
            Return CType(results(0),PF_Results)
        End Function
        
        '''<remarks/>
        Public Overloads Sub PayFuseProcessCardAsync(ByVal PFCardData As CardData)
            Me.PayFuseProcessCardAsync(PFCardData, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub PayFuseProcessCardAsync(ByVal PFCardData As CardData, ByVal userState As Object)
            If (Me.PayFuseProcessCardOperationCompleted Is Nothing) Then
                Me.PayFuseProcessCardOperationCompleted = AddressOf Me.OnPayFuseProcessCardOperationCompleted
            End If
            ' Uses its own cached callback, so completions of this operation raise only
            ' PayFuseProcessCardCompleted and never the events of other operations.
            Me.InvokeAsync("PayFuseProcessCard", New Object() {PFCardData}, Me.PayFuseProcessCardOperationCompleted, userState)
        End Sub
        
        Private Sub OnPayFuseProcessCardOperationCompleted(ByVal arg As Object)
            ' Same pattern as the other completion handlers: the arg is cast to
            ' InvokeCompletedEventArgs only when a listener exists.
            If (Not (Me.PayFuseProcessCardCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent PayFuseProcessCardCompleted(Me, New PayFuseProcessCardCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://secure.payments.example/PayFuseProcessCheck", RequestNamespace:="https://secure.payments.example/", ResponseNamespace:="https://secure.payments.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PayFuseProcessCheck(ByVal PFCheckData As CheckData) As PF_Results
            ' Check counterpart of PayFuseProcessCard. The single array element is the check data.
            Dim results() As Object = Me.Invoke("PayFuseProcessCheck", New Object() {PFCheckData})
            Return CType(results(0),PF_Results)
        End Function
        
        '''<remarks/>
        Public Overloads Sub PayFuseProcessCheckAsync(ByVal PFCheckData As CheckData)
            Me.PayFuseProcessCheckAsync(PFCheckData, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub PayFuseProcessCheckAsync(ByVal PFCheckData As CheckData, ByVal userState As Object)
            If (Me.PayFuseProcessCheckOperationCompleted Is Nothing) Then
                Me.PayFuseProcessCheckOperationCompleted = AddressOf Me.OnPayFuseProcessCheckOperationCompleted
            End If
            ' The userState passed here comes back unchanged in the PayFuseProcessCheckCompleted
            ' args, letting a handler match a result to its request.
            Me.InvokeAsync("PayFuseProcessCheck", New Object() {PFCheckData}, Me.PayFuseProcessCheckOperationCompleted, userState)
        End Sub
        
        Private Sub OnPayFuseProcessCheckOperationCompleted(ByVal arg As Object)
            If (Not (Me.PayFuseProcessCheckCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent PayFuseProcessCheckCompleted(Me, New PayFuseProcessCheckCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://secure.payments.example/MakePaymentByCard", RequestNamespace:="https://secure.payments.example/", ResponseNamespace:="https://secure.payments.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MakePaymentByCard(ByVal AccountInfo As AccountInfo, ByVal CardData As CardData, ByVal PaymentFor As String, ByVal PaymentAmount As Double, ByVal EmailTo As String) As Results
            ' Unlike the PayFuse operations, this returns the Results type rather than PF_Results,
            ' and it sends five values in this fixed order: account, card, purpose, amount and
            ' email.
            Dim results() As Object = Me.Invoke("MakePaymentByCard", New Object() {AccountInfo, CardData, PaymentFor, PaymentAmount, EmailTo})
            Return CType(results(0),Results)
        End Function
        
        '''<remarks/>
        Public Overloads Sub MakePaymentByCardAsync(ByVal AccountInfo As AccountInfo, ByVal CardData As CardData, ByVal PaymentFor As String, ByVal PaymentAmount As Double, ByVal EmailTo As String)
            Me.MakePaymentByCardAsync(AccountInfo, CardData, PaymentFor, PaymentAmount, EmailTo, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub MakePaymentByCardAsync(ByVal AccountInfo As AccountInfo, ByVal CardData As CardData, ByVal PaymentFor As String, ByVal PaymentAmount As Double, ByVal EmailTo As String, ByVal userState As Object)
            If (Me.MakePaymentByCardOperationCompleted Is Nothing) Then
                Me.MakePaymentByCardOperationCompleted = AddressOf Me.OnMakePaymentByCardOperationCompleted
            End If
            ' The argument array must stay in the same order as in the blocking MakePaymentByCard
            ' above, because both describe the same wrapped request.
            Me.InvokeAsync("MakePaymentByCard", New Object() {AccountInfo, CardData, PaymentFor, PaymentAmount, EmailTo}, Me.MakePaymentByCardOperationCompleted, userState)
        End Sub
        
        Private Sub OnMakePaymentByCardOperationCompleted(ByVal arg As Object)
            If (Not (Me.MakePaymentByCardCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args object wraps the raw results array; its result is read from that
                ' array, so no cast happens in this handler.
                RaiseEvent MakePaymentByCardCompleted(Me, New MakePaymentByCardCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://secure.payments.example/MakePaymentByCheck", RequestNamespace:="https://secure.payments.example/", ResponseNamespace:="https://secure.payments.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MakePaymentByCheck(ByVal AccountInfo As AccountInfo, ByVal CheckData As CheckData, ByVal PaymentFor As String, ByVal PaymentAmount As Double) As Results
            ' Same as MakePaymentByCard but without the email parameter, so the array has four
            ' elements.
            Dim results() As Object = Me.Invoke("MakePaymentByCheck", New Object() {AccountInfo, CheckData, PaymentFor, PaymentAmount})
            Return CType(results(0),Results)
        End Function
        
        '''<remarks/>
        Public Overloads Sub MakePaymentByCheckAsync(ByVal AccountInfo As AccountInfo, ByVal CheckData As CheckData, ByVal PaymentFor As String, ByVal PaymentAmount As Double)
            Me.MakePaymentByCheckAsync(AccountInfo, CheckData, PaymentFor, PaymentAmount, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub MakePaymentByCheckAsync(ByVal AccountInfo As AccountInfo, ByVal CheckData As CheckData, ByVal PaymentFor As String, ByVal PaymentAmount As Double, ByVal userState As Object)
            If (Me.MakePaymentByCheckOperationCompleted Is Nothing) Then
                Me.MakePaymentByCheckOperationCompleted = AddressOf Me.OnMakePaymentByCheckOperationCompleted
            End If
            ' The callback is cached separately from the card variant, even though both return
            ' Results.
            Me.InvokeAsync("MakePaymentByCheck", New Object() {AccountInfo, CheckData, PaymentFor, PaymentAmount}, Me.MakePaymentByCheckOperationCompleted, userState)
        End Sub
        
        Private Sub OnMakePaymentByCheckOperationCompleted(ByVal arg As Object)
            If (Not (Me.MakePaymentByCheckCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MakePaymentByCheckCompleted(Me, New MakePaymentByCheckCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://secure.payments.example/GetPaymentDue", RequestNamespace:="https://secure.payments.example/", ResponseNamespace:="https://secure.payments.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPaymentDue(ByVal AccountInfo As AccountInfo) As Double
            ' Query operation: only the account information is sent.
            Dim results() As Object = Me.Invoke("GetPaymentDue", New Object() {AccountInfo})
            ' Unboxes element 0 to Double. A response whose first element is not numeric makes
            ' this cast throw.
            Return CType(results(0),Double)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetPaymentDueAsync(ByVal AccountInfo As AccountInfo)
            Me.GetPaymentDueAsync(AccountInfo, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetPaymentDueAsync(ByVal AccountInfo As AccountInfo, ByVal userState As Object)
            If (Me.GetPaymentDueOperationCompleted Is Nothing) Then
                Me.GetPaymentDueOperationCompleted = AddressOf Me.OnGetPaymentDueOperationCompleted
            End If
            Me.InvokeAsync("GetPaymentDue", New Object() {AccountInfo}, Me.GetPaymentDueOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPaymentDueOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetPaymentDueCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised only when a handler is attached, with the same four values the base class
                ' reported.
                RaiseEvent GetPaymentDueCompleted(Me, New GetPaymentDueCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://secure.payments.example/GetNextPayDate", RequestNamespace:="https://secure.payments.example/", ResponseNamespace:="https://secure.payments.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetNextPayDate(ByVal AccountInfo As AccountInfo) As Date
            Dim results() As Object = Me.Invoke("GetNextPayDate", New Object() {AccountInfo})
            ' The value is unboxed to Date, a value type, so the function can never return
            ' Nothing.
            Return CType(results(0),Date)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetNextPayDateAsync(ByVal AccountInfo As AccountInfo)
            Me.GetNextPayDateAsync(AccountInfo, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetNextPayDateAsync(ByVal AccountInfo As AccountInfo, ByVal userState As Object)
            If (Me.GetNextPayDateOperationCompleted Is Nothing) Then
                Me.GetNextPayDateOperationCompleted = AddressOf Me.OnGetNextPayDateOperationCompleted
            End If
            Me.InvokeAsync("GetNextPayDate", New Object() {AccountInfo}, Me.GetNextPayDateOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetNextPayDateOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetNextPayDateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler receives any failure through the Error member of the args, not as an
                ' exception on this thread.
                RaiseEvent GetNextPayDateCompleted(Me, New GetNextPayDateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://secure.payments.example/GetBalanceRemaining", RequestNamespace:="https://secure.payments.example/", ResponseNamespace:="https://secure.payments.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetBalanceRemaining(ByVal AccountInfo As AccountInfo) As Double
            Dim results() As Object = Me.Invoke("GetBalanceRemaining", New Object() {AccountInfo})
            ' Shares the account-only request shape of GetPaymentDue and returns a Double in the
            ' same way.
            Return CType(results(0),Double)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetBalanceRemainingAsync(ByVal AccountInfo As AccountInfo)
            Me.GetBalanceRemainingAsync(AccountInfo, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetBalanceRemainingAsync(ByVal AccountInfo As AccountInfo, ByVal userState As Object)
            If (Me.GetBalanceRemainingOperationCompleted Is Nothing) Then
                Me.GetBalanceRemainingOperationCompleted = AddressOf Me.OnGetBalanceRemainingOperationCompleted
            End If
            Me.InvokeAsync("GetBalanceRemaining", New Object() {AccountInfo}, Me.GetBalanceRemainingOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetBalanceRemainingOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetBalanceRemainingCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Completed event is raised with Me as sender, so one handler can serve
                ' several proxy instances and tell them apart.
                RaiseEvent GetBalanceRemainingCompleted(Me, New GetBalanceRemainingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://secure.payments.example/GetRentalType", RequestNamespace:="https://secure.payments.example/", ResponseNamespace:="https://secure.payments.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetRentalType(ByVal AccountInfo As AccountInfo) As String
            Dim results() As Object = Me.Invoke("GetRentalType", New Object() {AccountInfo})
            ' CType to String accepts Nothing, so a response with no value comes back as Nothing
            ' rather than an error.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetRentalTypeAsync(ByVal AccountInfo As AccountInfo)
            Me.GetRentalTypeAsync(AccountInfo, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetRentalTypeAsync(ByVal AccountInfo As AccountInfo, ByVal userState As Object)
            If (Me.GetRentalTypeOperationCompleted Is Nothing) Then
                Me.GetRentalTypeOperationCompleted = AddressOf Me.OnGetRentalTypeOperationCompleted
            End If
            Me.InvokeAsync("GetRentalType", New Object() {AccountInfo}, Me.GetRentalTypeOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetRentalTypeOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetRentalTypeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Last of the nine completion handlers; all of them follow the same check, cast
                ' and raise order.
                RaiseEvent GetRentalTypeCompleted(Me, New GetRentalTypeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Forwards to the base class, which cancels the pending asynchronous call registered
            ' under this userState. Its Completed event then reports Cancelled instead of a
            ' result.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether a URL points at a service on this machine: the host must be localhost
        ''' and the port must be 1024 or higher.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A missing URL counts as not local, which is why the first Url assignment in the
            ' constructor only stores the value.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' The Uri constructor throws on a relative or malformed URL, so such a value makes the
            ' Url setter and the constructor fail before the URL is stored.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
