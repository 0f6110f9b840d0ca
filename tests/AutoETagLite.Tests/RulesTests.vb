''' <summary>The rules that the program's jobs rest on.</summary>
Public Class RulesTests

    <Fact>
    Public Sub StateMessage_IsSplitIntoFields_FirstOfARepeatedKeyWins()
        ' The text opens and closes with the separator, has an "=" inside one value and repeats
        ' LAST_NAME, so one string covers every splitting rule checked below.
        Dim text As String = "|LAYOUT_VERSION=1.0|STATUS_CD=ERR|STATUS_MESSAGE=ORA-06502: a=b|LAST_NAME=|LAST_NAME=SMITH|"
        Dim ds As AutoETagAPI.DataSet = New AutoETagAPI.DataSet().Create(text, "|", "=")
        ' Five pairs with LAST_NAME twice give four fields, so the repeated key is counted once
        ' and the empty pieces at either end add no field.
        Assert.Equal(4, ds.FieldCount)
        Assert.Equal("ERR", ds("STATUS_CD").Value)
        ' The value keeps its own "=", so each pair is cut only at its first "=".
        Assert.Equal("ORA-06502: a=b", ds.Fields("STATUS_MESSAGE").Value)
        ' The first LAST_NAME, which is empty, wins over the later non-empty one.
        Assert.Equal("", ds("LAST_NAME").Value)
        ' A key that is absent from the text reads as an empty value instead of failing.
        Assert.Equal("", ds("CUST_NUM").Value)
        ' DataSet gives back the text exactly as passed in, with the repeated key and the outer
        ' separators still in it.
        Assert.Equal(text, ds.DataSet)
    End Sub

    <Fact>
    Public Sub ReadINI_FindsSectionAndKeyInAnyCase_ElseTheDefault()
        ' A fresh GUID in the file name keeps runs apart, and the Finally block deletes the file
        ' whatever the asserts do.
        Dim ini As String = Path.Combine(Path.GetTempPath(), "rules-" & Guid.NewGuid().ToString("N") & ".ini")
        ' The lines hold a key commented out with ";", spaces around "=", a quoted value and the
        ' same key under a later section, so each lookup below tests one of these.
        File.WriteAllLines(ini, {"[General]", "; Tables=Hidden", "Tables = Setup,Results", "[Value Error]", "FriendlyError=""Check the VIN""", "[Other]", "Tables=Other"})
        Try
            Dim reader As New TCINIAccess.TCINIAccess()
            ' Section and key match in any case, the ";" line is skipped, spaces around "=" are
            ' trimmed, and only the General section's Tables is read, not the one under Other.
            Assert.Equal("Setup,Results", reader.ReadINI(ini, "general", "TABLES"))
            ' The quotes around the value are stripped.
            Assert.Equal("Check the VIN", reader.ReadINI(ini, "Value Error", "FriendlyError", ""))
            ' A section that is not in the file gives back the default passed in.
            Assert.Equal("0", reader.ReadINI(ini, "Commands", "Count", "0"))
            ' With no default given, a missing key gives an empty string.
            Assert.Equal("", reader.ReadINI(ini, "General", "Missing"))
            ' A file that does not exist also gives the default instead of throwing.
            Assert.Equal("none", reader.ReadINI(ini & ".gone", "General", "Tables", "none"))
        Finally
            File.Delete(ini)
        End Try
    End Sub

    <Fact>
    Public Sub SavedCardDetails_AreEncryptedAndComeBack()
        Dim helper As New TCSecurity.TCSecurityHelper()
        Dim card As String = "VISA|Pat Lee|1 Main St|Tallahassee|FL|32301|4111111111111111|12/29||pat@example.com"
        Dim sealed As String = helper.Encrypt3DES(card)
        ' The sealed text must not show the card digits in clear.
        Assert.DoesNotContain("4111", sealed)
        ' A second, new helper decrypts it, so the test needs the result to be readable by any
        ' instance and not only by the one that encrypted.
        Assert.Equal(card, New TCSecurity.TCSecurityHelper().Decrypt3DES(sealed))
    End Sub

    <Fact>
    Public Sub Dates_TravelAsYearMonthDay()
        ' ConvertDOB reads yyyyMMdd text and returns the date as CStr formats it in the current
        ' culture, so the expected value is built with CStr too.
        Assert.Equal(CStr(#5/25/1954#), ConvertDOB("19540525"))
        ' Empty input gives empty output rather than an error.
        Assert.Equal("", ConvertDOB(""))
        ' ConvertDateREV goes the other way, and a one-digit month and day come out zero-padded to
        ' two digits each.
        Assert.Equal("20260307", ConvertDateREV(#3/7/2026#))
    End Sub

    <Fact>
    Public Sub ParseError_SplitsFunctionFromMessage_UnlessOutputDataIsGiven()
        ' A "--" splits the text into the function name and the message.
        Assert.Equal("Function: IssueTag" & vbNewLine & "Message: Invalid PIN", ParseError("IssueTag--Invalid PIN", ""))
        ' When output data is given, the whole error text becomes the function and the output data
        ' becomes the message.
        Assert.Equal("Function: ORA-1" & vbNewLine & "Message: bad value", ParseError("ORA-1", "bad value"))
        ' With no "--" and no output data, the text comes back unchanged.
        Assert.Equal("Plain text", ParseError("Plain text", ""))
    End Sub

    ''' <summary>
    ''' Runs the form's named private check through CallPrivate and returns its Boolean result,
    ''' paired with the captions of the dialogs it opened, joined by ";".
    ''' </summary>
    Private Function Validate(ByVal main As frmAutoETag, ByVal name As String) As KeyValuePair(Of Boolean, String)
        Dim result As Boolean
        ' The lambda sets result while ClosingDialogs runs it, so result is only read after the
        ' captions are collected.
        Dim captions As List(Of String) = ClosingDialogs(Sub() result = CBool(CallPrivate(main, name)))
        Return New KeyValuePair(Of Boolean, String)(result, String.Join(";", captions))
    End Function

    <Fact>
    Public Sub ValidateQuery_ChecksSetupLicenceAndVIN()
        ' On a fresh database the first check shows only the Setup dialog, before any search field
        ' is looked at.
        FreshDatabase()
        Using main As New frmAutoETag()
            main.Show()
            Assert.Equal("Setup", Validate(main, "ValidateQuery").Value)

            ' A print-on-demand count and the dealer licence globals are filled so the check gets
            ' past Setup to the search fields.
            main.lblPOD.Text = "Print-On-Demand Available: 10"
            strLicenseNumber = "1234567" : strLicenseTypeCode = "VI" : strLicenseSuffix = "1"
            main.txtVINSearch.Text = "1FTEX1CM9BFA00001"
            main.txtDLSearch.Text = "S123-456-78-901-23"
            ' A licence number of this shape is refused with one dialog and a False result.
            Assert.Equal(New KeyValuePair(Of Boolean, String)(False, "Invalid Drivers License"), Validate(main, "ValidateQuery"))
            main.txtDLSearch.Text = "1234"
            ' A short number is refused too.
            Assert.Equal("Invalid Drivers License", Validate(main, "ValidateQuery").Value)
            main.txtDLSearch.Text = "S-123"
            ' "S-123" passes, and the next assert shows its dash is taken out of the text box.
            Assert.Equal(New KeyValuePair(Of Boolean, String)(True, ""), Validate(main, "ValidateQuery"))
            Assert.Equal("S123", main.txtDLSearch.Text)

            main.txtVINSearch.Text = ""
            ' An empty VIN fails as an invalid query.
            Assert.Equal(New KeyValuePair(Of Boolean, String)(False, "Invalid Query"), Validate(main, "ValidateQuery"))
            main.txtVINSearch.Text = "1FTEX1CM9BFA00001"
            ' Without a licence suffix the dealer licence is invalid, and the Setup dialog follows
            ' it.
            strLicenseSuffix = ""
            Assert.Equal("Invalid Dealer License Number;Setup", Validate(main, "ValidateQuery").Value)
            main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ValidateIssue_ChecksWeightsTagNumbersInsuranceAndMake()
        FreshDatabase()
        ' Plate ABC123 already in Results counts as taken in the register-only check below.
        data.ExecuteNonQuery(data.GetConnectionString, "INSERT INTO Results (LicensePlateNumber, TransactionID) VALUES ('ABC123', 'TX9')", New Object() {})
        Using main As New frmAutoETag()
            main.Show()
            ' Every field is given a valid value first, so that each later change tests one rule
            ' alone.
            main.txtDLNumber.Text = "S123" : main.txtFirst.Text = "PAT" : main.txtLast.Text = "LEE" : main.txtDOB.Text = "05/25/1954"
            main.txtAddress.Text = "1 MAIN ST" : main.txtCity.Text = "TALLAHASSEE" : main.cboState.Text = "FLORIDA" : main.txtZip.Text = "32301"
            main.cboCounty.Text = "LEON" : main.txtVINNumber.Text = "1FTEX1CM9BFA00001" : main.txtYear.Text = "2011"
            main.cboMake.Text = "FORD" : main.cboType.Text = "AUTO" : main.cboBody.Text = "PICKUP" : main.cboColor.Text = "RED"
            main.cboSex.Text = "M" : main.cboInsuranceCompany.Text = "STATE FARM" : main.cboInsuranceType.Text = "POLICY" : main.txtPolicyNo.Text = "P1"
            main.txtNetWeight.Text = "4000"
            Assert.Equal(New KeyValuePair(Of Boolean, String)(True, ""), Validate(main, "ValidateIssue"))

            ' A net weight of 5001 is refused where 4000 passed.
            main.txtNetWeight.Text = "5001"
            Assert.Equal("Invalid Net Weight", Validate(main, "ValidateIssue").Value)
            ' A GVW below the net weight is refused, and clearing it again restores a pass.
            main.txtNetWeight.Text = "4000" : main.txtGVW.Text = "3999"
            Assert.Equal("Invalid GVW", Validate(main, "ValidateIssue").Value)
            main.txtGVW.Text = ""

            ' Register only needs a tag number, so a blank one fails.
            main.chkRegisterOnly.Checked = True
            Assert.Equal("Invalid Tag Number", Validate(main, "ValidateIssue").Value)
            ' The dash is stripped to ABC123, which still fails because that plate is already in
            ' Results.
            main.txtTagNo.Text = "ABC-123"
            Assert.Equal(New KeyValuePair(Of Boolean, String)(False, "Invalid Tag Number"), Validate(main, "ValidateIssue"))
            Assert.Equal("ABC123", main.txtTagNo.Text)
            ' A plate that is not in Results passes.
            main.txtTagNo.Text = "ABC124"
            Assert.True(Validate(main, "ValidateIssue").Key)
            main.chkRegisterOnly.Checked = False : main.txtTagNo.Text = ""

            ' With no insurance company, the POLICY type no longer fits.
            main.cboInsuranceCompany.Text = "NO INSURANCE COMPANY"
            Assert.Equal("Invalid Insurance Type", Validate(main, "ValidateIssue").Value)
            ' SELF INSURED is accepted with no company.
            main.cboInsuranceType.Text = "SELF INSURED"
            Assert.True(Validate(main, "ValidateIssue").Key)

            ' An unknown make fails for the AUTO type.
            main.cboMake.Text = "NO SUCH MAKE"
            Assert.Equal("Invalid Vehicle Make", Validate(main, "ValidateIssue").Value)
            ' The same unknown make passes once the type is TOOLS.
            main.cboType.Text = "TOOLS"
            Assert.True(Validate(main, "ValidateIssue").Key)
            main.Close()
        End Using
    End Sub

End Class
