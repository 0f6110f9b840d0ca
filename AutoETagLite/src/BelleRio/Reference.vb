' Defines the request and reply shapes for an XML web service that takes card and check payments
' and answers account queries such as amount due, next pay date, balance remaining and rental
' type. CardData, CheckData and AccountInfo are filled through plain setters and turned into XML
' by XmlSerializer, which reads every public read/write property. Replies come back as PF_Results,
' as Results, or as a single Double, Date or String. For asynchronous calls, each class ending in
' CompletedEventArgs is handed the decoded reply values as an object array. Its Result property
' rethrows any recorded error or cancellation, then casts element 0 to the expected type. No type
' here shares state or validates input: each property only stores or returns its own backing
' field, and Option Strict Off leaves implicit narrowing conversions and late binding allowed
' throughout the file.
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
    ''' Reply record read through the Result of the ProcessPayment, PayFuseProcessCard and
    ''' PayFuseProcessCheck completion classes. XmlSerializer matches each XML element to the
    ''' property of the same name, in the namespace set by XmlTypeAttribute. If a property is
    ''' renamed, a reply element with the old name is skipped on read and the property keeps its
    ''' default. Serializable lets runtime formatters copy the private fields. DebuggerStepThrough
    ''' makes the debugger step over these accessors.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://secure.payments.example/")>  _
    Public Class PF_Results
        
        ''' <summary>
        ''' Enum-typed, so XmlSerializer reads and writes it as the text name of an enum member.
        ''' Element text that matches no member makes deserialization throw rather than store a
        ''' value. An absent element leaves the enum's zero value.
        ''' </summary>
        Private processorStatusField As ProcessorStatusCodes
        
        ''' <summary>
        ''' Filled independently of requestStatusStringField below. Nothing in this class keeps the
        ''' enum and the free-text status in agreement, so the two can differ.
        ''' </summary>
        Private requestStatusField As RequestStatusCodes
        
        ''' <summary>
        ''' Free-text status. A missing element leaves Nothing, because XmlSerializer omits Nothing
        ''' strings when writing and skips absent ones when reading.
        ''' </summary>
        Private requestStatusStringField As String
        
        ''' <summary>
        ''' Every fraud_ field is a String, so confidences, result codes and scores stay as the text
        ''' the service sent. A caller that compares Fraud_TotalScore numerically must parse it
        ''' first, and a missing element gives Nothing, not zero.
        ''' </summary>
        Private fraud_FraudConfidenceField As String
        
        Private fraud_FraudResultCodeField As String
        
        Private fraud_FraudResultField As String
        
        Private fraud_OrderScoreField As String
        
        Private fraud_TotalScoreField As String
        
        ''' <summary>
        ''' The transaction_ group keeps the auth code, input environment, security indicator and
        ''' type as raw text. No field is mapped to an enum, so unexpected codes load without error.
        ''' </summary>
        Private transaction_AuthCodeField As String
        
        Private transaction_InputEnvironmentField As String
        
        Private transaction_SecurityIndicatorField As String
        
        Private transaction_TypeField As String
        
        ''' <summary>
        ''' The cardProcResp_ group holds codes and messages as strings. CcErrCode and
        ''' ProcReturnCode are text even when they look numeric, so "05" and "5" remain different
        ''' values.
        ''' </summary>
        Private cardProcResp_CcErrCodeField As String
        
        Private cardProcResp_CcReturnMsgField As String
        
        Private cardProcResp_ProcReturnCodeField As String
        
        Private cardProcResp_ProcReturnMsgField As String
        
        Private cardProcResp_StatusField As String
        
        ''' <summary>
        ''' The total is stored as text, so any digits, separators or symbols in the element pass
        ''' through unchanged. Nothing converts it to a number here.
        ''' </summary>
        Private currentTotals_TotalField As String
        
        ''' <summary>
        ''' The overview_ group repeats names found in other groups (AuthCode, CcErrCode,
        ''' CcReturnMsg, FraudConfidence) as separate elements. Each has its own field, so filling
        ''' one group never fills the matching member of another.
        ''' </summary>
        Private overview_AuthCodeField As String
        
        Private overview_CcErrCodeField As String
        
        Private overview_CcReturnMsgField As String
        
        ''' <summary>
        ''' Kept as a String rather than Date, so deserialization applies no date parsing or
        ''' time-zone handling. Text in any format loads, and the caller decides how to interpret
        ''' it.
        ''' </summary>
        Private overview_DateTimeField As String
        
        Private overview_FraudConfidenceField As String
        
        Private overview_FraudWeightField As String
        
        Private overview_NoticeField As String
        
        Private overview_OrderIDField As String
        
        Private overview_TransactionIDField As String
        
        Private overview_TransactionStatusField As String
        
        ''' <summary>
        ''' The extraData_ group mixes strings with three value-typed members (InvoiceNo,
        ''' ExpirationDate, ForceShutDown). The value types behave differently when their elements
        ''' are absent.
        ''' </summary>
        Private extraData_ServerErrorField As String
        
        Private extraData_SerialNumberField As String
        
        ''' <summary>
        ''' Long value type, so XmlSerializer always writes it and cannot omit it. When the element
        ''' is missing on read the field stays 0, so an invoice number of 0 cannot be told apart
        ''' from one that was not sent.
        ''' </summary>
        Private extraData_InvoiceNoField As Long
        
        ''' <summary>
        ''' Date value type. If the element is absent it stays Date.MinValue; otherwise
        ''' XmlSerializer reads and writes it in xsd:dateTime text form, so plain date text such as
        ''' a short date string in another layout would not parse.
        ''' </summary>
        Private extraData_ExpirationDateField As Date
        
        ''' <summary>
        ''' Boolean, read from xsd:boolean text: "true", "false", "1" or "0". An absent element
        ''' leaves False, so a reply that omits the flag reads the same as an explicit false.
        ''' </summary>
        Private extraData_ForceShutDownField As Boolean
        
        ''' <summary>
        ''' ExtraData_1 through ExtraData_8 are untyped text slots of identical shape. Their meaning
        ''' is not fixed by anything in this class.
        ''' </summary>
        Private extraData_1Field As String
        
        Private extraData_2Field As String
        
        Private extraData_3Field As String
        
        Private extraData_4Field As String
        
        Private extraData_5Field As String
        
        Private extraData_6Field As String
        
        Private extraData_7Field As String
        
        Private extraData_8Field As String
        
        ''' <summary>
        ''' The accessors only touch the backing field, with no validation or change notification.
        ''' Casting lets any integer be assigned even if ProcessorStatusCodes defines no member for
        ''' it, and XmlSerializer then throws when writing that value.
        ''' </summary>
        Public Property ProcessorStatus() As ProcessorStatusCodes
            Get
                Return Me.processorStatusField
            End Get
            Set
                Me.processorStatusField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same pattern as ProcessorStatus. The stored value is written back under its member name,
        ''' so the enum member names define the wire format.
        ''' </summary>
        Public Property RequestStatus() As RequestStatusCodes
            Get
                Return Me.requestStatusField
            End Get
            Set
                Me.requestStatusField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Setting this does not update RequestStatus, and setting RequestStatus does not update
        ''' this. Callers that need both must assign both.
        ''' </summary>
        Public Property RequestStatusString() As String
            Get
                Return Me.requestStatusStringField
            End Get
            Set
                Me.requestStatusStringField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Returns the text exactly as deserialized; for example a reply value of "High" or "0.87"
        ''' comes back unchanged.
        ''' </summary>
        Public Property Fraud_FraudConfidence() As String
            Get
                Return Me.fraud_FraudConfidenceField
            End Get
            Set
                Me.fraud_FraudConfidenceField = value
            End Set
        End Property
        
        Public Property Fraud_FraudResultCode() As String
            Get
                Return Me.fraud_FraudResultCodeField
            End Get
            Set
                Me.fraud_FraudResultCodeField = value
            End Set
        End Property
        
        Public Property Fraud_FraudResult() As String
            Get
                Return Me.fraud_FraudResultField
            End Get
            Set
                Me.fraud_FraudResultField = value
            End Set
        End Property
        
        Public Property Fraud_OrderScore() As String
            Get
                Return Me.fraud_OrderScoreField
            End Get
            Set
                Me.fraud_OrderScoreField = value
            End Set
        End Property
        
        ''' <summary>
        ''' String like the other fraud_ fields. Comparing two of these as strings orders "9" after
        ''' "10", so convert them before comparing scores.
        ''' </summary>
        Public Property Fraud_TotalScore() As String
            Get
                Return Me.fraud_TotalScoreField
            End Get
            Set
                Me.fraud_TotalScoreField = value
            End Set
        End Property
        
        Public Property Transaction_AuthCode() As String
            Get
                Return Me.transaction_AuthCodeField
            End Get
            Set
                Me.transaction_AuthCodeField = value
            End Set
        End Property
        
        Public Property Transaction_InputEnvironment() As String
            Get
                Return Me.transaction_InputEnvironmentField
            End Get
            Set
                Me.transaction_InputEnvironmentField = value
            End Set
        End Property
        
        Public Property Transaction_SecurityIndicator() As String
            Get
                Return Me.transaction_SecurityIndicatorField
            End Get
            Set
                Me.transaction_SecurityIndicatorField = value
            End Set
        End Property
        
        Public Property Transaction_Type() As String
            Get
                Return Me.transaction_TypeField
            End Get
            Set
                Me.transaction_TypeField = value
            End Set
        End Property
        
        Public Property CardProcResp_CcErrCode() As String
            Get
                Return Me.cardProcResp_CcErrCodeField
            End Get
            Set
                Me.cardProcResp_CcErrCodeField = value
            End Set
        End Property
        
        Public Property CardProcResp_CcReturnMsg() As String
            Get
                Return Me.cardProcResp_CcReturnMsgField
            End Get
            Set
                Me.cardProcResp_CcReturnMsgField = value
            End Set
        End Property
        
        Public Property CardProcResp_ProcReturnCode() As String
            Get
                Return Me.cardProcResp_ProcReturnCodeField
            End Get
            Set
                Me.cardProcResp_ProcReturnCodeField = value
            End Set
        End Property
        
        Public Property CardProcResp_ProcReturnMsg() As String
            Get
                Return Me.cardProcResp_ProcReturnMsgField
            End Get
            Set
                Me.cardProcResp_ProcReturnMsgField = value
            End Set
        End Property
        
        Public Property CardProcResp_Status() As String
            Get
                Return Me.cardProcResp_StatusField
            End Get
            Set
                Me.cardProcResp_StatusField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Holds whatever total text the reply carried, with no rounding or formatting applied in
        ''' either direction.
        ''' </summary>
        Public Property CurrentTotals_Total() As String
            Get
                Return Me.currentTotals_TotalField
            End Get
            Set
                Me.currentTotals_TotalField = value
            End Set
        End Property
        
        Public Property Overview_AuthCode() As String
            Get
                Return Me.overview_AuthCodeField
            End Get
            Set
                Me.overview_AuthCodeField = value
            End Set
        End Property
        
        Public Property Overview_CcErrCode() As String
            Get
                Return Me.overview_CcErrCodeField
            End Get
            Set
                Me.overview_CcErrCodeField = value
            End Set
        End Property
        
        Public Property Overview_CcReturnMsg() As String
            Get
                Return Me.overview_CcReturnMsgField
            End Get
            Set
                Me.overview_CcReturnMsgField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Returns the raw text of Overview_DateTime. It is never converted to a Date, so two
        ''' replies with the same moment in different text forms compare as unequal strings.
        ''' </summary>
        Public Property Overview_DateTime() As String
            Get
                Return Me.overview_DateTimeField
            End Get
            Set
                Me.overview_DateTimeField = value
            End Set
        End Property
        
        Public Property Overview_FraudConfidence() As String
            Get
                Return Me.overview_FraudConfidenceField
            End Get
            Set
                Me.overview_FraudConfidenceField = value
            End Set
        End Property
        
        Public Property Overview_FraudWeight() As String
            Get
                Return Me.overview_FraudWeightField
            End Get
            Set
                Me.overview_FraudWeightField = value
            End Set
        End Property
        
        Public Property Overview_Notice() As String
            Get
                Return Me.overview_NoticeField
            End Get
            Set
                Me.overview_NoticeField = value
            End Set
        End Property
        
        Public Property Overview_OrderID() As String
            Get
                Return Me.overview_OrderIDField
            End Get
            Set
                Me.overview_OrderIDField = value
            End Set
        End Property
        
        Public Property Overview_TransactionID() As String
            Get
                Return Me.overview_TransactionIDField
            End Get
            Set
                Me.overview_TransactionIDField = value
            End Set
        End Property
        
        Public Property Overview_TransactionStatus() As String
            Get
                Return Me.overview_TransactionStatusField
            End Get
            Set
                Me.overview_TransactionStatusField = value
            End Set
        End Property
        
        Public Property ExtraData_ServerError() As String
            Get
                Return Me.extraData_ServerErrorField
            End Get
            Set
                Me.extraData_ServerErrorField = value
            End Set
        End Property
        
        Public Property ExtraData_SerialNumber() As String
            Get
                Return Me.extraData_SerialNumberField
            End Get
            Set
                Me.extraData_SerialNumberField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Reading this cannot signal absence: a reply without the element and a reply with 0 both
        ''' return 0.
        ''' </summary>
        Public Property ExtraData_InvoiceNo() As Long
            Get
                Return Me.extraData_InvoiceNoField
            End Get
            Set
                Me.extraData_InvoiceNoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Compare against Date.MinValue to detect a reply that carried no expiration element,
        ''' since the value-type field cannot hold Nothing.
        ''' </summary>
        Public Property ExtraData_ExpirationDate() As Date
            Get
                Return Me.extraData_ExpirationDateField
            End Get
            Set
                Me.extraData_ExpirationDateField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Returns False both when the reply sent false and when it omitted the element.
        ''' </summary>
        Public Property ExtraData_ForceShutDown() As Boolean
            Get
                Return Me.extraData_ForceShutDownField
            End Get
            Set
                Me.extraData_ForceShutDownField = value
            End Set
        End Property
        
        ''' <summary>
        ''' ExtraData_1 to ExtraData_8 each get and set only their own field. Assigning one slot
        ''' never shifts or clears another.
        ''' </summary>
        Public Property ExtraData_1() As String
            Get
                Return Me.extraData_1Field
            End Get
            Set
                Me.extraData_1Field = value
            End Set
        End Property
        
        Public Property ExtraData_2() As String
            Get
                Return Me.extraData_2Field
            End Get
            Set
                Me.extraData_2Field = value
            End Set
        End Property
        
        Public Property ExtraData_3() As String
            Get
                Return Me.extraData_3Field
            End Get
            Set
                Me.extraData_3Field = value
            End Set
        End Property
        
        Public Property ExtraData_4() As String
            Get
                Return Me.extraData_4Field
            End Get
            Set
                Me.extraData_4Field = value
            End Set
        End Property
        
        Public Property ExtraData_5() As String
            Get
                Return Me.extraData_5Field
            End Get
            Set
                Me.extraData_5Field = value
            End Set
        End Property
        
        Public Property ExtraData_6() As String
            Get
                Return Me.extraData_6Field
            End Get
            Set
                Me.extraData_6Field = value
            End Set
        End Property
        
        Public Property ExtraData_7() As String
            Get
                Return Me.extraData_7Field
            End Get
            Set
                Me.extraData_7Field = value
            End Set
        End Property
        
        Public Property ExtraData_8() As String
            Get
                Return Me.extraData_8Field
            End Get
            Set
                Me.extraData_8Field = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for an asynchronous ProcessPayment call. The reply values arrive as an
    ''' object array alongside the error, cancellation flag and caller state passed to
    ''' AsyncCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ProcessPaymentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Stores the array reference that was passed in, without copying it. Result reads element
        ''' 0 on every access, so a change made to that array afterwards would be visible through
        ''' Result.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in the same assembly can create instances. exception, cancelled and
        ''' userState go straight to the base class, which exposes them as Error, Cancelled and
        ''' UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As PF_Results
            Get
                ' RaiseExceptionIfNecessary throws a TargetInvocationException wrapping Error when
                ' Error is set, and otherwise an InvalidOperationException when Cancelled is True.
                ' The results array is therefore only read after a successful completion.
                Me.RaiseExceptionIfNecessary
                ' CType to a class type is a reference conversion. A Nothing element returns
                ' Nothing, an element of another class throws InvalidCastException, and an empty
                ' array throws IndexOutOfRangeException.
                Return CType(Me.results(0),PF_Results)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same shape as ProcessPaymentCompletedEventArgs, for the PayFuseProcessCard completion.
    ''' Result yields the PF_Results record from element 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PayFuseProcessCardCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As PF_Results
            Get
                ' Check Error and Cancelled before reading Result. Otherwise this call throws
                ' inside the event handler instead of returning a value.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),PF_Results)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for PayFuseProcessCheck. It also yields a PF_Results, so card and check
    ''' replies share one record type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PayFuseProcessCheckCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As PF_Results
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),PF_Results)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for MakePaymentByCard. Unlike the PayFuse completions, its Result is the
    ''' smaller Results record rather than PF_Results.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class MakePaymentByCardCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Results
            Get
                Me.RaiseExceptionIfNecessary
                ' A PF_Results object in element 0 would throw InvalidCastException here, because
                ' Results and PF_Results are unrelated classes.
                Return CType(Me.results(0),Results)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for MakePaymentByCheck, returning a Results record in the same way as
    ''' MakePaymentByCardCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class MakePaymentByCheckCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Results
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Results)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for GetPaymentDue. The reply is a single Double rather than a record.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetPaymentDueCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Double
            Get
                Me.RaiseExceptionIfNecessary
                ' CType from Object to Double goes through the Visual Basic runtime conversion. A
                ' boxed Double unboxes directly, a boxed String "12.5" yields 12.5, and a Nothing
                ' element yields 0, so a missing amount reads as zero rather than failing.
                Return CType(Me.results(0),Double)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for GetNextPayDate. The reply is a single Date value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetNextPayDateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Date
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing element converts to Date.MinValue instead of throwing. A boxed String
                ' is parsed by the Visual Basic runtime, which throws InvalidCastException if the
                ' text is not a valid date.
                Return CType(Me.results(0),Date)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for GetBalanceRemaining, returning a Double in the same way as
    ''' GetPaymentDueCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetBalanceRemainingCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Double
            Get
                Me.RaiseExceptionIfNecessary
                ' As in GetPaymentDue, a Nothing element gives 0. A caller therefore cannot tell a
                ' zero balance from an absent reply value through this property.
                Return CType(Me.results(0),Double)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for GetRentalType. The reply is a single String.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetRentalTypeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Conversion to String keeps Nothing as Nothing. A boxed number is turned into its
                ' text, so 42 becomes "42".
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Request record for a check payment. XmlSerializer writes each property as an element in the
    ''' namespace set by XmlTypeAttribute. The value-typed members (AccountType, AuthType,
    ''' CheckType, EntryClass, ChargeAmount, CurrentMode) are always written, so leaving one unset
    ''' sends its zero value rather than omitting it. String members left Nothing are left out of
    ''' the XML.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://secure.payments.example/")>  _
    Public Class CheckData
        
        ''' <summary>
        ''' CheckingAccountName sits beside separate first and last name fields. None of them is
        ''' derived from the others, so each must be set on its own.
        ''' </summary>
        Private checkingAccountNameField As String
        
        Private checkingAccountFirstNameField As String
        
        Private checkingAccountLastNameField As String
        
        ''' <summary>
        ''' Routing and account numbers are kept as strings, so leading zeros survive; "012345678"
        ''' is sent with all nine digits. No length or digit check happens here.
        ''' </summary>
        Private routingNumberField As String
        
        Private accountNumberField As String
        
        ''' <summary>
        ''' Enum-typed like CheckType, EntryClass and CurrentMode. If left unset it sends the enum
        ''' member whose value is 0.
        ''' </summary>
        Private accountTypeField As AccountTypes
        
        ''' <summary>
        ''' A plain Integer, not an enum like its neighbours, so any number is accepted and written
        ''' as digits. If unset it sends 0.
        ''' </summary>
        Private authTypeField As Integer
        
        ''' <summary>
        ''' The check number is a String, so a value such as "0042" keeps its leading zeros.
        ''' </summary>
        Private checkNumberField As String
        
        Private checkTypeField As CheckTypes
        
        Private entryClassField As EntryClasses
        
        Private billingAddressField As String
        
        Private billingCityField As String
        
        Private billingStateField As String
        
        Private billingZipField As String
        
        ''' <summary>
        ''' Double, so an amount like 19.99 is held as the nearest binary value and written as the
        ''' shortest text that round-trips to it. An unset amount goes out as 0.
        ''' </summary>
        Private chargeAmountField As Double
        
        Private emailAddressField As String
        
        Private commentsField As String
        
        Private salesRepField As String
        
        Private referenceNoField As String
        
        Private orderIDField As String
        
        ''' <summary>
        ''' CurrentModes is the same enum used by CardData. Callers that build both request kinds
        ''' set it the same way in each.
        ''' </summary>
        Private currentModeField As CurrentModes
        
        ''' <summary>
        ''' The accessors store the text as given, without trimming or case changes, so surrounding
        ''' spaces are sent as part of the value.
        ''' </summary>
        Public Property CheckingAccountName() As String
            Get
                Return Me.checkingAccountNameField
            End Get
            Set
                Me.checkingAccountNameField = value
            End Set
        End Property
        
        Public Property CheckingAccountFirstName() As String
            Get
                Return Me.checkingAccountFirstNameField
            End Get
            Set
                Me.checkingAccountFirstNameField = value
            End Set
        End Property
        
        Public Property CheckingAccountLastName() As String
            Get
                Return Me.checkingAccountLastNameField
            End Get
            Set
                Me.checkingAccountLastNameField = value
            End Set
        End Property
        
        Public Property RoutingNumber() As String
            Get
                Return Me.routingNumberField
            End Get
            Set
                Me.routingNumberField = value
            End Set
        End Property
        
        Public Property AccountNumber() As String
            Get
                Return Me.accountNumberField
            End Get
            Set
                Me.accountNumberField = value
            End Set
        End Property
        
        Public Property AccountType() As AccountTypes
            Get
                Return Me.accountTypeField
            End Get
            Set
                Me.accountTypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Accepts negative numbers and any other Integer; the range is not limited here.
        ''' </summary>
        Public Property AuthType() As Integer
            Get
                Return Me.authTypeField
            End Get
            Set
                Me.authTypeField = value
            End Set
        End Property
        
        Public Property CheckNumber() As String
            Get
                Return Me.checkNumberField
            End Get
            Set
                Me.checkNumberField = value
            End Set
        End Property
        
        Public Property CheckType() As CheckTypes
            Get
                Return Me.checkTypeField
            End Get
            Set
                Me.checkTypeField = value
            End Set
        End Property
        
        Public Property EntryClass() As EntryClasses
            Get
                Return Me.entryClassField
            End Get
            Set
                Me.entryClassField = value
            End Set
        End Property
        
        Public Property BillingAddress() As String
            Get
                Return Me.billingAddressField
            End Get
            Set
                Me.billingAddressField = value
            End Set
        End Property
        
        Public Property BillingCity() As String
            Get
                Return Me.billingCityField
            End Get
            Set
                Me.billingCityField = value
            End Set
        End Property
        
        Public Property BillingState() As String
            Get
                Return Me.billingStateField
            End Get
            Set
                Me.billingStateField = value
            End Set
        End Property
        
        Public Property BillingZip() As String
            Get
                Return Me.billingZipField
            End Get
            Set
                Me.billingZipField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Negative or zero amounts are not rejected by this setter and are serialized like any
        ''' other value.
        ''' </summary>
        Public Property ChargeAmount() As Double
            Get
                Return Me.chargeAmountField
            End Get
            Set
                Me.chargeAmountField = value
            End Set
        End Property
        
        Public Property EmailAddress() As String
            Get
                Return Me.emailAddressField
            End Get
            Set
                Me.emailAddressField = value
            End Set
        End Property
        
        Public Property Comments() As String
            Get
                Return Me.commentsField
            End Get
            Set
                Me.commentsField = value
            End Set
        End Property
        
        Public Property SalesRep() As String
            Get
                Return Me.salesRepField
            End Get
            Set
                Me.salesRepField = value
            End Set
        End Property
        
        Public Property ReferenceNo() As String
            Get
                Return Me.referenceNoField
            End Get
            Set
                Me.referenceNoField = value
            End Set
        End Property
        
        Public Property OrderID() As String
            Get
                Return Me.orderIDField
            End Get
            Set
                Me.orderIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Assigning an integer that has no CurrentModes member makes serialization of the whole
        ''' CheckData throw.
        ''' </summary>
        Public Property CurrentMode() As CurrentModes
            Get
                Return Me.currentModeField
            End Get
            Set
                Me.currentModeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Request record for a card payment, serialized the same way as CheckData. Value-typed members
    ''' (CardType, CardNumber, ChargeAmount, CurrentMode) are always written, while string members
    ''' left Nothing are omitted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://secure.payments.example/")>  _
    Public Class CardData
        
        ''' <summary>
        ''' AccountNo and ProductKey are strings sent alongside the card data. Nothing here ties
        ''' them to the card fields.
        ''' </summary>
        Private accountNoField As String
        
        Private productKeyField As String
        
        ''' <summary>
        ''' CardType is an enum, written as its member name. Its zero member is sent when it is not
        ''' set.
        ''' </summary>
        Private cardTypeField As CardTypes
        
        ''' <summary>
        ''' As in CheckData, a full-name field and separate first and last fields are all
        ''' independent. Setting CardHolderName does not split into CardHolderFirst or
        ''' CardHolderLast.
        ''' </summary>
        Private cardHolderNameField As String
        
        Private cardHolderFirstField As String
        
        Private cardHolderLastField As String
        
        Private billingAddressField As String
        
        Private billingCityField As String
        
        Private billingStateField As String
        
        Private billingZipField As String
        
        ''' <summary>
        ''' Numeric, so digits travel without spaces or dashes, and a leading zero is dropped: 0123
        ''' is stored as 123. Every number of up to 18 digits fits, and 19-digit ones up to the Long
        ''' maximum of 9,223,372,036,854,775,807 also fit.
        ''' </summary>
        Private cardNumberField As Long
        
        ''' <summary>
        ''' The expiry is free text, so its layout is not checked or normalized here.
        ''' </summary>
        Private cardExpDateField As String
        
        ''' <summary>
        ''' The CVV is a String, so a code such as "012" keeps its leading zero, which a numeric
        ''' type would drop.
        ''' </summary>
        Private cardCVVCodeField As String
        
        ''' <summary>
        ''' An unset value sends 0, since Double cannot be Nothing and is always serialized.
        ''' </summary>
        Private chargeAmountField As Double
        
        Private emailAddressField As String
        
        Private commentsField As String
        
        Private salesRepField As String
        
        Private referenceNoField As String
        
        Private orderIDField As String
        
        Private currentModeField As CurrentModes
        
        Public Property AccountNo() As String
            Get
                Return Me.accountNoField
            End Get
            Set
                Me.accountNoField = value
            End Set
        End Property
        
        Public Property ProductKey() As String
            Get
                Return Me.productKeyField
            End Get
            Set
                Me.productKeyField = value
            End Set
        End Property
        
        Public Property CardType() As CardTypes
            Get
                Return Me.cardTypeField
            End Get
            Set
                Me.cardTypeField = value
            End Set
        End Property
        
        Public Property CardHolderName() As String
            Get
                Return Me.cardHolderNameField
            End Get
            Set
                Me.cardHolderNameField = value
            End Set
        End Property
        
        Public Property CardHolderFirst() As String
            Get
                Return Me.cardHolderFirstField
            End Get
            Set
                Me.cardHolderFirstField = value
            End Set
        End Property
        
        Public Property CardHolderLast() As String
            Get
                Return Me.cardHolderLastField
            End Get
            Set
                Me.cardHolderLastField = value
            End Set
        End Property
        
        Public Property BillingAddress() As String
            Get
                Return Me.billingAddressField
            End Get
            Set
                Me.billingAddressField = value
            End Set
        End Property
        
        Public Property BillingCity() As String
            Get
                Return Me.billingCityField
            End Get
            Set
                Me.billingCityField = value
            End Set
        End Property
        
        Public Property BillingState() As String
            Get
                Return Me.billingStateField
            End Get
            Set
                Me.billingStateField = value
            End Set
        End Property
        
        Public Property BillingZip() As String
            Get
                Return Me.billingZipField
            End Get
            Set
                Me.billingZipField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Assigning from a string under Option Strict Off converts implicitly. Text with spaces or
        ''' dashes throws InvalidCastException before the setter runs.
        ''' </summary>
        Public Property CardNumber() As Long
            Get
                Return Me.cardNumberField
            End Get
            Set
                Me.cardNumberField = value
            End Set
        End Property
        
        Public Property CardExpDate() As String
            Get
                Return Me.cardExpDateField
            End Get
            Set
                Me.cardExpDateField = value
            End Set
        End Property
        
        Public Property CardCVVCode() As String
            Get
                Return Me.cardCVVCodeField
            End Get
            Set
                Me.cardCVVCodeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same Double behaviour as CheckData.ChargeAmount: no range check, and 0 is sent when
        ''' unset.
        ''' </summary>
        Public Property ChargeAmount() As Double
            Get
                Return Me.chargeAmountField
            End Get
            Set
                Me.chargeAmountField = value
            End Set
        End Property
        
        Public Property EmailAddress() As String
            Get
                Return Me.emailAddressField
            End Get
            Set
                Me.emailAddressField = value
            End Set
        End Property
        
        Public Property Comments() As String
            Get
                Return Me.commentsField
            End Get
            Set
                Me.commentsField = value
            End Set
        End Property
        
        Public Property SalesRep() As String
            Get
                Return Me.salesRepField
            End Get
            Set
                Me.salesRepField = value
            End Set
        End Property
        
        Public Property ReferenceNo() As String
            Get
                Return Me.referenceNoField
            End Get
            Set
                Me.referenceNoField = value
            End Set
        End Property
        
        Public Property OrderID() As String
            Get
                Return Me.orderIDField
            End Get
            Set
                Me.orderIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written by name like the other enum members. An undefined value makes serialization
        ''' throw.
        ''' </summary>
        Public Property CurrentMode() As CurrentModes
            Get
                Return Me.currentModeField
            End Get
            Set
                Me.currentModeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply record for MakePaymentByCard and MakePaymentByCheck. Status, AuthorizationNo and
    ''' ErrorDetails are separate text fields that callers read together, and the two Double amounts
    ''' default to 0 when absent.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://secure.payments.example/")>  _
    Public Class Results
        
        ''' <summary>
        ''' UID, Status, AuthorizationNo, ErrorDetails, OrderID, Details and RawData are all
        ''' strings. Any of them is Nothing when the reply omits its element.
        ''' </summary>
        Private uIDField As String
        
        Private statusField As String
        
        Private authorizationNoField As String
        
        Private errorDetailsField As String
        
        Private orderIDField As String
        
        Private detailsField As String
        
        ''' <summary>
        ''' RawData keeps whatever text the reply carried in that element. It is never parsed into
        ''' the other fields of this class.
        ''' </summary>
        Private rawDataField As String
        
        ''' <summary>
        ''' A value type, so a reply without this element reads as 0 rather than Nothing.
        ''' </summary>
        Private paymentAmountField As Double
        
        ''' <summary>
        ''' Defaults to 0 when absent, the same ambiguity GetBalanceRemainingCompletedEventArgs has
        ''' for its Double result.
        ''' </summary>
        Private balanceRemainingField As Double
        
        ''' <summary>
        ''' Text field, also reachable as the single String reply through
        ''' GetRentalTypeCompletedEventArgs.
        ''' </summary>
        Private rentalTypeField As String
        
        Public Property UID() As String
            Get
                Return Me.uIDField
            End Get
            Set
                Me.uIDField = value
            End Set
        End Property
        
        Public Property Status() As String
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        Public Property AuthorizationNo() As String
            Get
                Return Me.authorizationNoField
            End Get
            Set
                Me.authorizationNoField = value
            End Set
        End Property
        
        Public Property ErrorDetails() As String
            Get
                Return Me.errorDetailsField
            End Get
            Set
                Me.errorDetailsField = value
            End Set
        End Property
        
        Public Property OrderID() As String
            Get
                Return Me.orderIDField
            End Get
            Set
                Me.orderIDField = value
            End Set
        End Property
        
        Public Property Details() As String
            Get
                Return Me.detailsField
            End Get
            Set
                Me.detailsField = value
            End Set
        End Property
        
        Public Property RawData() As String
            Get
                Return Me.rawDataField
            End Get
            Set
                Me.rawDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Getter returns the deserialized Double unchanged; no rounding to cents is applied.
        ''' </summary>
        Public Property PaymentAmount() As Double
            Get
                Return Me.paymentAmountField
            End Get
            Set
                Me.paymentAmountField = value
            End Set
        End Property
        
        Public Property BalanceRemaining() As Double
            Get
                Return Me.balanceRemainingField
            End Get
            Set
                Me.balanceRemainingField = value
            End Set
        End Property
        
        Public Property RentalType() As String
            Get
                Return Me.rentalTypeField
            End Get
            Set
                Me.rentalTypeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Small record of three string identifiers, serialized as elements in the same namespace. Each
    ''' is Nothing until set, and a Nothing member is left out of the XML.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://secure.payments.example/")>  _
    Public Class AccountInfo
        
        Private accountNumberField As String
        
        Private customerIDField As String
        
        Private locationIDField As String
        
        ''' <summary>
        ''' Stored as text, so identifiers with leading zeros or letters are kept exactly.
        ''' </summary>
        Public Property AccountNumber() As String
            Get
                Return Me.accountNumberField
            End Get
            Set
                Me.accountNumberField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Independent of AccountNumber and LocationID. Setting one never fills or checks the
        ''' others.
        ''' </summary>
        Public Property CustomerID() As String
            Get
                Return Me.customerIDField
            End Get
            Set
                Me.customerIDField = value
            End Set
        End Property
        
        Public Property LocationID() As String
            Get
                Return Me.locationIDField
            End Get
            Set
                Me.locationIDField = value
            End Set
        End Property
    End Class
    
End Namespace
