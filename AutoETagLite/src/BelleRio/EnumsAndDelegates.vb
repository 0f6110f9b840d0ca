' Defines enumerations exchanged as XML values with a web service, plus the delegate signatures
' for its completion notifications. Every enum carries the same XmlType namespace, so
' XmlSerializer reads and writes each member by its name rather than its number. Each delegate
' pairs a sender with its own CompletedEventArgs type named after the same operation, and handlers
' attached to those completion events must match that shape exactly.
Option Strict On
Option Explicit On


Namespace BelleRio
    
    ''' <summary>
    ''' XmlSerializer writes an enum value as its member name, so renaming a member here changes the
    ''' XML text sent and accepted, while reordering changes only the underlying Integer (Success =
    ''' 0, Failure = 1).
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://secure.payments.example/")>  _
    Public Enum RequestStatusCodes
        
        ''' <summary>
        ''' Being first, Success has value 0, which is also the default of any unassigned field of
        ''' this type, so a status never set reads as Success.
        ''' </summary>
        Success
        
        Failure
    End Enum
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://secure.payments.example/")>  _
    Public Enum ProcessorStatusCodes
        
        ''' <summary>
        ''' Approved is 0 and thus the default for an unassigned ProcessorStatusCodes value;
        ''' Declined is 1.
        ''' </summary>
        Approved
        
        Declined
    End Enum
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://secure.payments.example/")>  _
    Public Enum EntryClasses
        
        ''' <summary>
        ''' Values run by position from ARC = 0 to TEL = 4, but in XML each appears as its literal
        ''' name, for example WEB.
        ''' </summary>
        ARC
        
        CCD
        
        PPD
        
        WEB
        
        TEL
    End Enum
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://secure.payments.example/")>  _
    Public Enum PaymentMethods
        
        ''' <summary>
        ''' CreditCard = 0 is the default; incoming text must match a member name exactly, so
        ''' lowercase creditcard fails to deserialize.
        ''' </summary>
        CreditCard
        
        Check
        
        EFT
        
        WireTransfer
    End Enum
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://secure.payments.example/")>  _
    Public Enum CardTypes
        
        VISA
        
        MC
        
        AMEX
        
        DISC
    End Enum
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://secure.payments.example/")>  _
    Public Enum CheckTypes
        
        CompanyCheck
        
        PersonalCheck
    End Enum
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://secure.payments.example/")>  _
    Public Enum AccountTypes
        
        Savings
        
        Checking
    End Enum
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://secure.payments.example/")>  _
    Public Enum PaymentTypes
        
        TagsAndLiens
        
        Other
    End Enum
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://secure.payments.example/")>  _
    Public Enum CurrentModes
        
        ''' <summary>
        ''' Production is 0, so a CurrentModes value that is never assigned selects Production
        ''' rather than Testing.
        ''' </summary>
        Production
        
        Testing
    End Enum
    
    ''' <summary>
    ''' Each delegate below takes the sender and an args object whose type carries the same
    ''' operation name, so a handler for one operation cannot be attached to another's event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0")> _
    Public Delegate Sub GetBalanceRemainingCompletedEventHandler(ByVal sender As Object, ByVal e As GetBalanceRemainingCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0")> _
    Public Delegate Sub GetNextPayDateCompletedEventHandler(ByVal sender As Object, ByVal e As GetNextPayDateCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0")> _
    Public Delegate Sub GetPaymentDueCompletedEventHandler(ByVal sender As Object, ByVal e As GetPaymentDueCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0")> _
    Public Delegate Sub GetRentalTypeCompletedEventHandler(ByVal sender As Object, ByVal e As GetRentalTypeCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0")> _
    Public Delegate Sub MakePaymentByCardCompletedEventHandler(ByVal sender As Object, ByVal e As MakePaymentByCardCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0")> _
    Public Delegate Sub MakePaymentByCheckCompletedEventHandler(ByVal sender As Object, ByVal e As MakePaymentByCheckCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0")> _
    Public Delegate Sub PayFuseProcessCardCompletedEventHandler(ByVal sender As Object, ByVal e As PayFuseProcessCardCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0")> _
    Public Delegate Sub PayFuseProcessCheckCompletedEventHandler(ByVal sender As Object, ByVal e As PayFuseProcessCheckCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.81.0")> _
    Public Delegate Sub ProcessPaymentCompletedEventHandler(ByVal sender As Object, ByVal e As ProcessPaymentCompletedEventArgs)
    
End Namespace
