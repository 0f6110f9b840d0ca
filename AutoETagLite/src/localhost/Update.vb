' Holds XML-serializable data shapes in the tempuri.org namespace: a registration-type enum, a
' small service status record and a large per-entry record. Both classes are plain property bags
' in which every property only reads or writes its private backing field, with no validation,
' conversion or defaulting, so values arrive and leave exactly as XmlSerializer maps them.
' EntryInfo links to RegTypes through its RegType property; apart from EntryInfo.DateIssued,
' EntryInfo.RegType and ServiceInfo.ResultCode, every field is a String left for callers to
' interpret.
Namespace localhost

    ''' <summary>
    ''' Members serialize by name, so PrintOnDemand, RegisterOnly, Transfer and ELT are the only
    ''' accepted XML texts; PrintOnDemand is 0 and therefore what EntryInfo.RegType holds until
    ''' something sets it.
    ''' </summary>
    <System.SerializableAttribute(),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0")>
    Public Enum RegTypes
        PrintOnDemand
        RegisterOnly
        Transfer
        ELT
    End Enum

    ''' <summary>
    ''' XmlSerializer needs a public parameterless constructor, which the implicit one supplies, and
    ''' maps each public read/write property to an element; DebuggerStepThrough makes the debugger
    ''' skip over these trivial accessors.
    ''' </summary>
    <System.SerializableAttribute(),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0")>
    Public Class ServiceInfo

        ''' <summary>
        ''' An Integer, so when the element is absent from the XML the value stays 0 rather than
        ''' Nothing.
        ''' </summary>
        Private resultCodeField As Integer
        ''' <summary>
        ''' Strings default to Nothing, so a missing element leaves the property Nothing rather than
        ''' an empty string.
        ''' </summary>
        Private resultDataField As String
        Private dMVURLField As String
        ''' <summary>
        ''' The availability flags are Strings, not Booleans, so no parsing happens here and callers
        ''' must compare the received text themselves.
        ''' </summary>
        Private pODAvailableField As String
        Private regAvailableField As String
        Private xFERAvailableField As String
        Private eLTAvailableField As String

        Public Property ResultCode() As Integer
            Get
                Return Me.resultCodeField
            End Get
            Set(ByVal value As Integer)
                Me.resultCodeField = value
            End Set
        End Property

        Public Property ResultData() As String
            Get
                Return Me.resultDataField
            End Get
            Set(ByVal value As String)
                Me.resultDataField = value
            End Set
        End Property

        ''' <summary>
        ''' Kept as raw text; nothing here checks that it forms a valid URI.
        ''' </summary>
        Public Property DMVURL() As String
            Get
                Return Me.dMVURLField
            End Get
            Set(ByVal value As String)
                Me.dMVURLField = value
            End Set
        End Property

        Public Property PODAvailable() As String
            Get
                Return Me.pODAvailableField
            End Get
            Set(ByVal value As String)
                Me.pODAvailableField = value
            End Set
        End Property

        Public Property RegAvailable() As String
            Get
                Return Me.regAvailableField
            End Get
            Set(ByVal value As String)
                Me.regAvailableField = value
            End Set
        End Property

        Public Property XFERAvailable() As String
            Get
                Return Me.xFERAvailableField
            End Get
            Set(ByVal value As String)
                Me.xFERAvailableField = value
            End Set
        End Property

        Public Property ELTAvailable() As String
            Get
                Return Me.eLTAvailableField
            End Get
            Set(ByVal value As String)
                Me.eLTAvailableField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Same pattern as ServiceInfo: one private field per public property, each property a direct
    ''' pass-through, and the implicit constructor leaves every String Nothing.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.81.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class EntryInfo

        ''' <summary>
        ''' DateTime is a value type, so an unset DateIssued holds DateTime.MinValue, unlike the
        ''' String fields which stay Nothing.
        ''' </summary>
        Private dateIssuedField As DateTime
        Private licensePlateIssuedField As String
        Private licensePlateCodeField As String
        Private transactionIDField As String
        ''' <summary>
        ''' The fee is kept as text, so its number format, currency symbol or decimals survive
        ''' exactly as received and any arithmetic needs an explicit parse.
        ''' </summary>
        Private feeChargedField As String
        Private statusField As String
        Private outputDataField As String
        ''' <summary>
        ''' Unlike DateIssued this date is a String, so its format is whatever the other side sends
        ''' and it is never converted on the way in.
        ''' </summary>
        Private expireDateField As String
        ''' <summary>
        ''' A non-nullable enum with no matching Specified member, so XmlSerializer always writes
        ''' it, emitting PrintOnDemand when it was never set.
        ''' </summary>
        Private regTypeField As RegTypes
        Private insuranceCompanyField As String
        Private insuranceTypeField As String
        Private policyNumberField As String
        Private vINField As String
        Private yearField As String
        Private makeField As String
        Private bodyField As String
        Private typeField As String
        Private colorField As String
        ''' <summary>
        ''' Weights, length, horsepower and displacement are all Strings, so units and number
        ''' formats are not checked or normalized here.
        ''' </summary>
        Private netWeightField As String
        Private gVWField As String
        Private lengthField As String
        Private horsePowerField As String
        Private cubicCentimetersField As String
        Private customerNumberField As String
        Private driverLicenseNoField As String
        Private customerNameField As String
        Private addressField As String
        Private cityField As String
        Private stateField As String
        Private zipField As String
        ''' <summary>
        ''' DataSent and DataReceived are ordinary serialized Strings like the rest, with no size
        ''' limit or encoding applied by this class.
        ''' </summary>
        Private dataSentField As String
        Private dataReceivedField As String

        ''' <summary>
        ''' The Kind of the assigned DateTime affects how XmlSerializer writes the time-zone part,
        ''' so the same instant can serialize differently if assigned as Local or Utc.
        ''' </summary>
        Public Property DateIssued() As DateTime
            Get
                Return Me.dateIssuedField
            End Get
            Set(ByVal value As DateTime)
                Me.dateIssuedField = value
            End Set
        End Property

        Public Property LicensePlateIssued() As String
            Get
                Return Me.licensePlateIssuedField
            End Get
            Set(ByVal value As String)
                Me.licensePlateIssuedField = value
            End Set
        End Property

        Public Property LicensePlateCode() As String
            Get
                Return Me.licensePlateCodeField
            End Get
            Set(ByVal value As String)
                Me.licensePlateCodeField = value
            End Set
        End Property

        Public Property TransactionID() As String
            Get
                Return Me.transactionIDField
            End Get
            Set(ByVal value As String)
                Me.transactionIDField = value
            End Set
        End Property

        Public Property FeeCharged() As String
            Get
                Return Me.feeChargedField
            End Get
            Set(ByVal value As String)
                Me.feeChargedField = value
            End Set
        End Property

        Public Property Status() As String
            Get
                Return Me.statusField
            End Get
            Set(ByVal value As String)
                Me.statusField = value
            End Set
        End Property

        Public Property OutputData() As String
            Get
                Return Me.outputDataField
            End Get
            Set(ByVal value As String)
                Me.outputDataField = value
            End Set
        End Property

        Public Property ExpireDate() As String
            Get
                Return Me.expireDateField
            End Get
            Set(ByVal value As String)
                Me.expireDateField = value
            End Set
        End Property

        ''' <summary>
        ''' Setting any Integer cast to RegTypes is accepted here, but a value outside 0 to 3 has no
        ''' member name and cannot be serialized.
        ''' </summary>
        Public Property RegType() As RegTypes
            Get
                Return Me.regTypeField
            End Get
            Set(ByVal value As RegTypes)
                Me.regTypeField = value
            End Set
        End Property

        Public Property InsuranceCompany() As String
            Get
                Return Me.insuranceCompanyField
            End Get
            Set(ByVal value As String)
                Me.insuranceCompanyField = value
            End Set
        End Property

        Public Property InsuranceType() As String
            Get
                Return Me.insuranceTypeField
            End Get
            Set(ByVal value As String)
                Me.insuranceTypeField = value
            End Set
        End Property

        Public Property PolicyNumber() As String
            Get
                Return Me.policyNumberField
            End Get
            Set(ByVal value As String)
                Me.policyNumberField = value
            End Set
        End Property

        Public Property VIN() As String
            Get
                Return Me.vINField
            End Get
            Set(ByVal value As String)
                Me.vINField = value
            End Set
        End Property

        ''' <summary>
        ''' Year is text, so values like 2019 and 19 are both stored unchanged and compare as
        ''' strings, not numbers.
        ''' </summary>
        Public Property Year() As String
            Get
                Return Me.yearField
            End Get
            Set(ByVal value As String)
                Me.yearField = value
            End Set
        End Property

        Public Property Make() As String
            Get
                Return Me.makeField
            End Get
            Set(ByVal value As String)
                Me.makeField = value
            End Set
        End Property

        Public Property Body() As String
            Get
                Return Me.bodyField
            End Get
            Set(ByVal value As String)
                Me.bodyField = value
            End Set
        End Property

        ''' <summary>
        ''' Type is a reserved word in Visual Basic, so the brackets are required to use it as a
        ''' property name; the XML element name is still Type.
        ''' </summary>
        Public Property [Type]() As String
            Get
                Return Me.typeField
            End Get
            Set(ByVal value As String)
                Me.typeField = value
            End Set
        End Property

        Public Property Color() As String
            Get
                Return Me.colorField
            End Get
            Set(ByVal value As String)
                Me.colorField = value
            End Set
        End Property

        Public Property NetWeight() As String
            Get
                Return Me.netWeightField
            End Get
            Set(ByVal value As String)
                Me.netWeightField = value
            End Set
        End Property

        Public Property GVW() As String
            Get
                Return Me.gVWField
            End Get
            Set(ByVal value As String)
                Me.gVWField = value
            End Set
        End Property

        ''' <summary>
        ''' This Length is the record's own data field, not the length of a string, and it shadows
        ''' nothing because the class has no base besides Object.
        ''' </summary>
        Public Property Length() As String
            Get
                Return Me.lengthField
            End Get
            Set(ByVal value As String)
                Me.lengthField = value
            End Set
        End Property

        Public Property HorsePower() As String
            Get
                Return Me.horsePowerField
            End Get
            Set(ByVal value As String)
                Me.horsePowerField = value
            End Set
        End Property

        Public Property CubicCentimeters() As String
            Get
                Return Me.cubicCentimetersField
            End Get
            Set(ByVal value As String)
                Me.cubicCentimetersField = value
            End Set
        End Property

        Public Property CustomerNumber() As String
            Get
                Return Me.customerNumberField
            End Get
            Set(ByVal value As String)
                Me.customerNumberField = value
            End Set
        End Property

        Public Property DriverLicenseNo() As String
            Get
                Return Me.driverLicenseNoField
            End Get
            Set(ByVal value As String)
                Me.driverLicenseNoField = value
            End Set
        End Property

        Public Property CustomerName() As String
            Get
                Return Me.customerNameField
            End Get
            Set(ByVal value As String)
                Me.customerNameField = value
            End Set
        End Property

        Public Property Address() As String
            Get
                Return Me.addressField
            End Get
            Set(ByVal value As String)
                Me.addressField = value
            End Set
        End Property

        Public Property City() As String
            Get
                Return Me.cityField
            End Get
            Set(ByVal value As String)
                Me.cityField = value
            End Set
        End Property

        ''' <summary>
        ''' State holds whatever text arrives; no list of allowed codes is enforced.
        ''' </summary>
        Public Property State() As String
            Get
                Return Me.stateField
            End Get
            Set(ByVal value As String)
                Me.stateField = value
            End Set
        End Property

        Public Property Zip() As String
            Get
                Return Me.zipField
            End Get
            Set(ByVal value As String)
                Me.zipField = value
            End Set
        End Property

        Public Property DataSent() As String
            Get
                Return Me.dataSentField
            End Get
            Set(ByVal value As String)
                Me.dataSentField = value
            End Set
        End Property

        Public Property DataReceived() As String
            Get
                Return Me.dataReceivedField
            End Get
            Set(ByVal value As String)
                Me.dataReceivedField = value
            End Set
        End Property
    End Class

End Namespace
