' Stand-in for the state registration service (see Program.vb): a small working replacement that
' answers the customer search, the query and the issue of a tag from the dealers, customers and
' vehicles of its data file, hands out plate numbers and transaction IDs from counters, and voids
' and restores the transactions it issued. Requests and replies are "|KEY=VALUE|...|" messages.
Module StateService

    ''' <summary>
    ''' Program.Serve wraps the returned string in a wsActionRouterResult element. The log line
    ''' records the action code, the dealer action and the full reply, so every request shows its
    ''' outcome in standin.log.
    ''' </summary>
    Public Function Handle(ByVal op As XElement) As Object
        Dim action As String = Arg(op, "actionCode")
        Dim f As Dictionary(Of String, String) = Fields(Arg(op, "message"))
        Dim reply As String = Route(action, f)
        Log("wsActionRouter " & action & " " & Read(f, "DLR_ACTION_CD") & " -> " & reply)
        Return reply
    End Function

    ''' <summary>
    ''' Gives "" for a missing key and also for a Nothing dictionary, so Query can read fields from
    ''' a customer that FindCustomer did not find.
    ''' </summary>
    Private Function Read(ByVal f As Dictionary(Of String, String), ByVal key As String) As String
        Return If(f IsNot Nothing AndAlso f.ContainsKey(key), f(key), "")
    End Function

    ''' <summary>
    ''' For example, Failure("IS", "TAG NUMBER REQUIRED") gives
    ''' "|STATUS_CD=ERR|STATUS_MESSAGE=IS--TAG NUMBER REQUIRED|OUTPUT_DATA=|".
    ''' </summary>
    Private Function Failure(ByVal func As String, ByVal text As String) As String
        Return "|STATUS_CD=ERR|STATUS_MESSAGE=" & func & "--" & text & "|OUTPUT_DATA=|"
    End Function

    Private Function Route(ByVal action As String, ByVal f As Dictionary(Of String, String)) As String
        Dim dealerAction As String = Read(f, "DLR_ACTION_CD")
        ' Every action first needs a DEALER record that matches all four sign-in fields exactly
        ' and case-sensitively. DEALER records are indexed directly, so each one must carry all
        ' four keys.
        Dim dealer = Data.All("DEALER").FirstOrDefault(Function(d) d("LIC_TYPE_CD") = Read(f, "LIC_TYPE_CD") AndAlso d("LIC_NUM") = Read(f, "LIC_NUM") AndAlso
                                                                  d("LIC_SFX") = Read(f, "LIC_SFX") AndAlso d("PIN") = Read(f, "PIN"))
        If dealer Is Nothing Then Return Failure(dealerAction, "INVALID DEALER LICENSE OR PIN")
        Select Case action
            Case "CS"
                Return Search(f)
            Case "DI"
                ' A DI action issues a tag only when DLR_ACTION_CD is "IS". Any other dealer
                ' action answers with a query.
                Return If(dealerAction = "IS", Issue(f), Query(f))
            Case "VD"
                ' VD and RS are mirror transitions. A void needs the newest state to be OK, and a
                ' restore needs it to be VD.
                Return ChangeStatus(f, "OK", "VD", "TRANSACTION NOT FOUND OR ALREADY VOIDED")
            Case "RS"
                Return ChangeStatus(f, "VD", "OK", "TRANSACTION NOT FOUND OR NOT VOIDED")
        End Select
        Return Failure(action, "UNKNOWN ACTION")
    End Function

    ''' <summary>
    ''' Only one search is run, chosen in this order: FEID_NUM if it is sent, else COMPANY_NAME,
    ''' else the person's names with DOB.
    ''' </summary>
    Private Function Search(ByVal f As Dictionary(Of String, String)) As String
        Dim customers = Data.All("CUSTOMER")
        Dim matches As List(Of Dictionary(Of String, String))
        If Read(f, "FEID_NUM") <> "" Then
            matches = customers.Where(Function(c) Read(c, "FEID_NUM") = f("FEID_NUM")).ToList()
        ElseIf Read(f, "COMPANY_NAME") <> "" Then
            ' The request name is upper-cased and the stored name is not, so a company whose
            ' stored name is not upper case never matches.
            matches = customers.Where(Function(c) Read(c, "COMPANY_NAME").Contains(f("COMPANY_NAME").ToUpper())).ToList()
        Else
            matches = customers.Where(Function(c) Read(c, "FIRST_NAME") = Read(f, "FIRST_NAME").ToUpper() AndAlso Read(c, "LAST_NAME") = Read(f, "LAST_NAME").ToUpper() AndAlso
                                                  Read(c, "DOB") = Read(f, "DOB")).ToList()
        End If
        ' Each match adds seven fields that start with CUST_NUM, which is where frmSearchResults
        ' begins a new match. With no match the reply is "|STATUS_CD=OK|STATUS_MESSAGE=0
        ' MATCHES|NUM_OF_ROWS=0|".
        Dim reply As String = "|STATUS_CD=OK|STATUS_MESSAGE=" & matches.Count & " MATCHES|NUM_OF_ROWS=" & matches.Count
        For Each c In matches
            For Each key As String In {"CUST_NUM", "DRIVER_LIC_NUM", "FIRST_NAME", "LAST_NAME", "FEID_NUM", "COMPANY_NAME", "DOB"}
                reply &= "|" & key & "=" & Read(c, key)
            Next
        Next
        Return reply & "|"
    End Function

    Private Function FindCustomer(ByVal f As Dictionary(Of String, String)) As Dictionary(Of String, String)
        ' The first key that is not empty decides the lookup. The later keys are not tried, even
        ' when that lookup finds nothing.
        For Each key As String In {"CUST_NUM", "DRIVER_LIC_NUM", "FEID_NUM"}
            ' LastOrDefault makes the newest record win, so customers that Issue appends take
            ' precedence.
            If Read(f, key) <> "" Then Return Data.All("CUSTOMER").LastOrDefault(Function(c) Read(c, key) = f(key))
        Next
        Return Nothing
    End Function

    Private Function Query(ByVal f As Dictionary(Of String, String)) As String
        ' The request VIN is upper-cased but the stored VIN is not, so vehicles in the data file
        ' need upper-case VINs.
        Dim vehicle = Data.All("VEHICLE").LastOrDefault(Function(v) v("VIN") = Read(f, "VIN").ToUpper())
        If vehicle Is Nothing Then Return Failure("QU", "VIN NOT FOUND")
        Dim customer = FindCustomer(f)
        ' Each query uses up a TRANS number. Issue and approved payments draw on the same counter,
        ' so the numbers have gaps.
        Dim reply As String = "|LAYOUT_VERSION=1.0|STATUS_CD=OK|STATUS_MESSAGE=|DLR_LOG_NUM=" & Data.NextNumber("TRANS")
        For Each key As String In {"CUST_NUM", "DRIVER_LIC_NUM", "FEID_NUM", "LAST_NAME", "FIRST_NAME", "DOB", "MIDDLE_NAME", "SEX", "NAME_SFX", "COMPANY_NAME",
                                   "STATE", "COUNTRY_CD", "STREET", "ZIP4", "CITY", "ZIP", "FOREIGN_POSTAL_CD", "COUNTY_CD", "ADDR_TIMESTAMP", "ADDR_NUM", "ADDR_TYPE_CD"}
            reply &= "|" & key & "=" & Read(customer, key)
        Next
        For Each key As String In {"VEH_TYPE", "VEH_NUM", "YEAR_MAKE", "MJR_COLOR_CD", "MNR_COLOR_CD", "BODY_CD", "MAKE_CD", "NET_WEIGHT", "GROSS_VEH_WEIGHT",
                                   "LENGTH_FEET", "BRAKE_HORSE_POWER", "CUBIC_CENTIMETERS"}
            reply &= "|" & key & "=" & Read(vehicle, key)
        Next
        Return reply & "|"
    End Function

    Private Function Issue(ByVal f As Dictionary(Of String, String)) As String
        Dim tagType As String = Read(f, "TAG_TYPE")
        Dim plate As String = Read(f, "LIC_PLT_NUM").ToUpper()
        ' A PD tag gets a generated plate, "T" followed by the PLATE counter, and skips the
        ' duplicate check.
        If tagType = "PD" Then
            plate = "T" & Data.NextNumber("PLATE")
        ElseIf plate = "" Then
            Return Failure("IS", "TAG NUMBER REQUIRED")
        ElseIf Data.All("ISSUED").Any(Function(t) t("LIC_PLT_NUM") = plate AndAlso Current(t)("STATUS") = "OK") Then
            Return Failure("IS", "TAG ALREADY ISSUED")
        End If
        Dim customerNumber As String = Read(f, "CUST_NUM")
        If customerNumber = "" Then
            ' A new customer is copied from every field of the request, dealer fields included,
            ' and given the next CUST number.
            customerNumber = CStr(Data.NextNumber("CUST"))
            Dim customer As New Dictionary(Of String, String)(f)
            customer("CUST_NUM") = customerNumber
            Data.Add("CUSTOMER", customer)
        End If
        Dim transaction As String = "TX" & Data.NextNumber("TRANS")
        ' For example, TR with NET_WEIGHT=6200 gives 4.10 plus 10.00, which is 14.10, and
        ' VEH_CLASS_CD becomes VEH_TYPE followed by "2". A weight that is missing or not numeric
        ' reads as 0.
        Dim fee As Decimal = If(tagType = "TR", 4.1D, 5D)
        Dim weight As Integer = CInt(Val(Read(f, "NET_WEIGHT")))
        If weight > 5000 Then fee += 10D
        Dim expires As String = Today.AddDays(30).ToString("yyyyMMdd")
        ' Only these keys are stored, so ChangeStatus can check only the VIN and the customer.
        Data.Add("ISSUED", New Dictionary(Of String, String) From {{"TRANS_ID", transaction}, {"CUST_NUM", customerNumber}, {"VIN", Read(f, "VIN")},
                                                                    {"LIC_PLT_NUM", plate}, {"STATUS", "OK"}})
        ' VEH_AGE_USED_FLAG is Y when YEAR_MAKE is more than a year before the current year. An
        ' empty YEAR_MAKE reads as 0 and so gives Y.
        Return "|LAYOUT_VERSION=1.0|STATUS_CD=OK|STATUS_MESSAGE=TAG ISSUED EXPIRES " & expires & "|CUST_NUM=" & customerNumber & "|LIC_PLT_NUM=" & plate &
               "|LIC_PLT_CD=" & If(tagType = "TR", "MP", "TT") & "|TRANS_ID=" & transaction & "|CHARGED_FEE_AMT=" & fee.ToString("0.00") &
               "|EXPIRATION_DATE=" & expires & "|OUTPUT_DATA=|LIC_PLT_USED_FLAG=" & If(tagType = "TR", "Y", "N") &
               "|BODY_TYPE_USED_FLAG=" & If(Read(f, "BODY_CD") <> "", "Y", "N") & "|UNIT_TYPE=" & Read(f, "VEH_TYPE") & "|INITIAL_EXEMPT_FLAG=N" &
               "|VEH_AGE_USED_FLAG=" & If(Val(Read(f, "YEAR_MAKE")) < Today.Year - 1, "Y", "N") & "|VEH_CLASS_CD=" & Read(f, "VEH_TYPE") & If(weight > 5000, "2", "1") & "|"
    End Function

    ''' <summary>The newest state of an issued transaction.</summary>
    Private Function Current(ByVal t As Dictionary(Of String, String)) As Dictionary(Of String, String)
        ' Never fails for a t taken from the ISSUED records, since t itself matches.
        Return Data.All("ISSUED").Last(Function(x) x("TRANS_ID") = t("TRANS_ID"))
    End Function

    Private Function ChangeStatus(ByVal f As Dictionary(Of String, String), ByVal fromStatus As String, ByVal toStatus As String, ByVal problem As String) As String
        ' The newest record for the TRANS_ID is the current state. The change is appended as a
        ' copy instead of edited in place, so the earlier states stay in the file.
        Dim found = Data.All("ISSUED").LastOrDefault(Function(t) t("TRANS_ID") = Read(f, "TRANS_ID"))
        ' The VIN and CUST_NUM sent must equal the stored ones exactly. A mismatch gives the same
        ' error as an unknown transaction.
        If found Is Nothing OrElse found("STATUS") <> fromStatus OrElse found("VIN") <> Read(f, "VIN") OrElse found("CUST_NUM") <> Read(f, "CUST_NUM") Then
            Return Failure(Read(f, "DLR_ACTION_CD"), problem)
        End If
        Dim changed As New Dictionary(Of String, String)(found)
        changed("STATUS") = toStatus
        Data.Add("ISSUED", changed)
        Return "|LAYOUT_VERSION=1.0|STATUS_CD=OK|STATUS_MESSAGE=TRANSACTION " & found("TRANS_ID") & If(toStatus = "VD", " VOIDED", " RESTORED") & "|OUTPUT_DATA=|"
    End Function

End Module
