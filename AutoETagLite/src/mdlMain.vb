''' <summary>
''' Shared state and helpers for the tag-issuing application, with most members working against the
''' local Access database through the shared data object. The lookup helpers translate display
''' values to stored codes and back, one query each. VerifyDatabase applies a one-time schema update
''' from an INI file. The Print methods send a status code and then drive TCPrint reports. LogError,
''' WriteLogEntry and the WriteServerLogEntry overloads record errors and issued tags in local text
''' files and through the aetws web service. Nearly every method reads the first Setup row for
''' AccountID and Password, so data must be assigned first; without it each call just falls into its
''' own catch.
''' </summary>
Module mdlMain


    Private Declare Function SetForegroundWindow Lib "user32.dll" (ByVal hWnd As IntPtr) As Boolean

    ''' <summary>
    ''' Shared database helper behind every query here; its GetConnectionString feeds each lookup,
    ''' and the Print methods copy its LoginInfo into the report login.
    ''' </summary>
    Public data As datahelper

    Public li As datahelper.eLoginInfo

    Public preVIN As String
    Public preDL As String
    Public preST As String
    Public preType As Integer
    Public preInsComp As String
    Public preInsPolNo As String

    Public CurrentVersion As Version = New Version(Application.ProductVersion)
    Public Const DebugMode As Boolean = True

    Public UserName As String = "USER_NAME"
    Public Password As String = "PASSWORD_PLACEHOLDER"


    ''' <summary>
    ''' Set to True by SendStatusCode after its first failed web call; while True no further status
    ''' codes are sent, and nothing in this module sets it back to False.
    ''' </summary>
    Public WorkingOffline As Boolean = False
    Public aet As New AutoETagHSMV.WebServiceActionRouterService
    ''' <summary>
    ''' Service proxy used for tag counts, status codes, error reports and tag entries.
    ''' SendStatusCode sets Timeout to 8000 ms on this shared instance, so later calls through it,
    ''' such as LogTagEntry, use that timeout too.
    ''' </summary>
    Public aetws As New localhost.Service
    Public strAccountNumber As String = "ACCOUNT_NUMBER"

    'Login Info
    Public LoginName As String = "Unknown"
    Public MachineName As String = "Unknown"

    ''' <summary>
    ''' Shared API result; the form-based WriteServerLogEntry reads EXPIRATION_DATE and
    ''' STATUS_MESSAGE from this object rather than only from the dataset passed to it.
    ''' </summary>
    Public APIDataSet As New AutoETagAPI.DataSet
    Public aeturl As String = "https://www5.hsmv.state.fl.us/TempTag/services/WebServiceInitialize"

    Public strDealerAccountID As String = ""
    Public strLicenseNumber As String = ""
    Public strLicenseTypeCode As String = ""
    Public strLicenseSuffix As String = ""
    Public strPIN As String = ""
    Public url As String = ""
    Public AcctNo As String = ""
    Public Pwd As String = ""
    Public PIN As String = ""
    Public License As String = ""

    ''' <summary>
    ''' Folder from which the tag, registration and receipt templates are loaded; PrintReport uses
    ''' its Reports subfolder instead.
    ''' </summary>
    Public ApplicationPath As String = Application.StartupPath
    ''' <summary>
    ''' Machine-wide application data folder, nested under a vendor folder and the product name;
    ''' errlog.txt, taglog.txt and testwrite.txt are written here, so it must exist for that logging
    ''' to work.
    ''' </summary>
    Public CommonDataPath As String = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "Contoso Tagworks", Application.ProductName)

    ''' <summary>
    ''' Only the path is built here; nothing in this module creates the folder.
    ''' </summary>
    Public TempPath As String = System.IO.Path.Combine(CommonDataPath, "Temp")
    ''' <summary>
    ''' Members take implicit values 0 to 5 in declaration order, and the member is handed to
    ''' GetTagCountNEW2, so inserting or reordering members changes what the service is asked for.
    ''' </summary>
    Public Enum TagTypes
        PrintOnDemand
        RegisterOnly
        Transfer
        ELT
        Inquiry
        CertifiedLetter
    End Enum

    ''' <summary>
    ''' Implicit values run from Login = 0 to SkippedUpdate = 28, followed by the explicit codes 90,
    ''' 98 and 99. Each value is sent to the service by SendStatusCode, so adding a member anywhere
    ''' before SkippedUpdate renumbers every member after it.
    ''' </summary>
    Public Enum StatusCodes
        Login
        IssueTag
        Logout
        ValidateQuery
        IssueQuery
        ValidateIssue
        FindCompany
        PrintMotorcycleTag
        PrintRegularTag
        PrintPaperwork
        PreviewRegularTag
        PreviewMotorcycleTag
        PreviewPaperwork
        VoidTag
        ReprintRegularTag
        ReprintMotorcycleTag
        ReprintPaperwork
        SearchByCompanyName
        SearchByCustomerName
        PrintBlankRegistration
        NewUpdateAvailable
        RetrievedUpdate
        ValidationPassed
        ValidationFailed
        QuerySucceeded
        QueryFailed
        IssueSucceeded
        IssueFailed
        SkippedUpdate

        Debugging = 90
        FRVISError = 98
        SystemError = 99
    End Enum

    Public Enum FieldTypes
        ftText = 10
        ftInteger = 3
        ftLongInteger = 4
        ftBoolean = 1
        ftDouble = 7
        ftDate = 8
        ftMemo = 12
    End Enum


    ''' <summary>
    ''' One parsed column spec from dbschema.ini, filled field by field in CreateFields; IsIndexed
    ''' is true when the name carried a "$" marker.
    ''' </summary>
    Public Structure FieldParts
        Public Name As String
        Public IsIndexed As Boolean
        Public Type As String
        Public Size As Integer
        Public DefaultValue As String
    End Structure
    ''' <summary>
    ''' Builds the login for the local database beside the executable. The .mdb file wins when it
    ''' exists (MSACCESS type); otherwise the .accdb path is used, with the ACCESS2K7 type, and its
    ''' existence is not checked. On an exception it logs and returns Nothing.
    ''' </summary>
    Public Function GetDataLogin() As datahelper.eLoginInfo
        Try
            Dim dl As New datahelper.eLoginInfo
            ' Only the .mdb file is tested for existence; the .accdb branch is the fallback
            ' whether or not that file is there.
            If IO.File.Exists(IO.Path.GetDirectoryName(Application.ExecutablePath) + "\AutoETag.mdb") Then
                dl.Database = IO.Path.GetDirectoryName(Application.ExecutablePath) + "\AutoETag.mdb"
                dl.DatabaseType = datahelper.eDataBaseType.MSACCESS
            Else
                dl.Database = IO.Path.GetDirectoryName(Application.ExecutablePath) + "\AutoETag.accdb"
                dl.DatabaseType = datahelper.eDataBaseType.ACCESS2K7
            End If
            dl.UserName = "admin"
            dl.Password = ""
            Return dl
        Catch ex As Exception
            LogError(Nothing, ex, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same .mdb/.accdb choice as GetDataLogin, but shaped for TCPrint: the file path goes into
    ''' both ServerName and DatabaseName. PrintDSReceipt uses this, while the other Print methods
    ''' copy data.LoginInfo instead.
    ''' </summary>
    Public Function GetReportDataLogin() As TCPrint.TCPrintHelper.LoginInfo
        Try
            Dim tcpreportinfo As New TCPrint.TCPrintHelper.LoginInfo
            If IO.File.Exists(IO.Path.GetDirectoryName(Application.ExecutablePath) & "\AutoETag.mdb") Then
                tcpreportinfo.DatabaseName = IO.Path.GetDirectoryName(Application.ExecutablePath) & "\AutoETag.mdb"
                tcpreportinfo.ServerName = IO.Path.GetDirectoryName(Application.ExecutablePath) & "\AutoETag.mdb"
                tcpreportinfo.DatabaseType = TCPrint.TCPrintHelper.eDataBaseType.MSACCESS
            Else
                tcpreportinfo.DatabaseName = IO.Path.GetDirectoryName(Application.ExecutablePath) & "\AutoETag.accdb"
                tcpreportinfo.ServerName = IO.Path.GetDirectoryName(Application.ExecutablePath) & "\AutoETag.accdb"
                tcpreportinfo.DatabaseType = TCPrint.TCPrintHelper.eDataBaseType.ACCESS2K7
            End If
            tcpreportinfo.UserName = "admin"
            tcpreportinfo.Password = ""

            Return tcpreportinfo
        Catch ex As Exception
            LogError(Nothing, ex, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Asks the tag service how many tags of TagType remain, using AccountID and Password from the
    ''' first Setup row. Results: the service's string, "Tag Server Unavailable" when the call
    ''' throws, "Run Setup First" when Setup is empty, and "" (after logging) for any other failure,
    ''' such as a DBNull column that cannot be assigned to a String.
    ''' </summary>
    Public Function GetRemainingPlates(ByVal TagType As TagTypes) As String
        Try
            Dim dsSettings As New DataSet
            Dim strServerURL As String
            Dim strUserName As String
            Dim strPassword As String

            ' SELECT * reads every Setup row, but only row 0 is used here and in every other Setup
            ' reader in this module.
            dsSettings = data.ExecuteDataset(data.GetConnectionString, "SELECT * FROM Setup")
            If dsSettings.Tables(0).Rows.Count > 0 Then
                strServerURL = dsSettings.Tables(0).Rows(0)("URL")
                strUserName = dsSettings.Tables(0).Rows(0)("AccountID") 'UserName
                strPassword = dsSettings.Tables(0).Rows(0)("Password") 'Password
                Try
                    ' Failures of the web call are caught here, so they never reach LogError and
                    ' are reported only through the returned text.
                    Return aetws.GetTagCountNEW2(strUserName, strPassword, TagType)
                Catch ex As Exception
                    Return "Tag Server Unavailable"
                End Try
            Else
                Return "Run Setup First"
            End If
        Catch ex As Exception
            LogError(Nothing, ex, True)
            Return ""
        End Try
    End Function


    ''' <summary>
    ''' Single-tag form: forwards to the overload below with NumberToIssue = 1.
    ''' </summary>
    Public Function IssueWebTag(ByVal TagType As TagTypes) As String
        Try
            Return IssueWebTag(TagType, 1)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Reads the same Setup row as GetRemainingPlates. With no row it returns "Run Setup First"; a
    ''' read error is logged and returns "".
    ''' </summary>
    Public Function IssueWebTag(ByVal TagType As TagTypes, ByVal NumberToIssue As Integer) As String
        Try
            Dim dsSettings As New DataSet
            Dim strServerURL As String
            Dim strUserName As String
            Dim strPassword As String

            dsSettings = data.ExecuteDataset(data.GetConnectionString, "SELECT * FROM Setup")
            If dsSettings.Tables(0).Rows.Count > 0 Then
                strServerURL = dsSettings.Tables(0).Rows(0)("URL")
                strUserName = dsSettings.Tables(0).Rows(0)("AccountID") 'UserName
                strPassword = dsSettings.Tables(0).Rows(0)("Password") 'Password
                Try
                    Return ""
                Catch ex As Exception
                    Return "Tag Server Unavailable"
                End Try
            Else
                Return "Run Setup First"
            End If
        Catch ex As Exception
            LogError(Nothing, ex, True)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Looks up the stored code for a body display value in the Body table. The first matching row
    ''' wins; no match, or any error (which is logged), gives "". A DBNull code also fails in CStr
    ''' and ends as "".
    ''' </summary>
    Public Function GetBodyCode(ByVal value As String) As String
        Try
            Dim ds As DataSet

            ' rq doubles single quotes, so a value such as O'Neil reaches the SQL as 'O''Neil' and
            ' stays one literal.
            ds = data.ExecuteDataset(data.GetConnectionString, "SELECT BodyCode FROM Body WHERE BodyValue = '" + rq(value) + "'")

            If ds.Tables(0).Rows.Count > 0 Then
                Return CStr(ds.Tables(0).Rows(0).Item(0))
            Else
                Return ""
            End If
        Catch ex As Exception
            LogError(Nothing, ex, True)

            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Colors-table counterpart of GetBodyCode: value to code, first match, "" when there is no
    ''' match or on error.
    ''' </summary>
    Public Function GetColorCode(ByVal value As String) As String
        Try
            Dim ds As DataSet

            ds = data.ExecuteDataset(data.GetConnectionString, "SELECT ColorCode FROM Colors WHERE ColorValue = '" + rq(value) + "'")

            If ds.Tables(0).Rows.Count > 0 Then
                Return CStr(ds.Tables(0).Rows(0).Item(0))
            Else
                Return ""
            End If
        Catch ex As Exception
            LogError(Nothing, ex, True)

            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Counties table: county display value to county code, "" when there is no match or on error.
    ''' </summary>
    Public Function GetCountyCode(ByVal value As String) As String
        Try
            Dim ds As DataSet

            ds = data.ExecuteDataset(data.GetConnectionString, "SELECT CountyCode FROM Counties WHERE CountyValue = '" + rq(value) + "'")
            If ds.Tables(0).Rows.Count > 0 Then
                Return CStr(ds.Tables(0).Rows(0).Item(0))
            Else
                Return ""
            End If
        Catch ex As Exception
            LogError(Nothing, ex, True)

            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Makes table: make display value to make code, "" when there is no match or on error.
    ''' </summary>
    Public Function GetMakeCode(ByVal value As String) As String
        Try
            Dim ds As DataSet

            ds = data.ExecuteDataset(data.GetConnectionString, "SELECT MakeCode FROM Makes WHERE MakeValue = '" + rq(value) + "'")
            If ds.Tables(0).Rows.Count > 0 Then
                Return CStr(ds.Tables(0).Rows(0).Item(0))
            Else
                Return ""
            End If
        Catch ex As Exception
            LogError(Nothing, ex, True)

            Return ""
        End Try
    End Function

    ''' <summary>
    ''' No table lookup: only an exact, case-sensitive "M" maps to "M". Anything else, including
    ''' "m", "" or Nothing (which VB compares equal to ""), maps to "F".
    ''' </summary>
    Public Function GetSexCode(ByVal value As String) As String
        Try
            If value = "M" Then
                Return "M"
            Else
                Return "F"
            End If
        Catch ex As Exception
            LogError(Nothing, ex, True)

            Return ""
        End Try
    End Function

    ''' <summary>
    ''' States table: state display value to state code, "" when there is no match or on error.
    ''' </summary>
    Public Function GetStateCode(ByVal value As String) As String
        Try
            Dim ds As DataSet

            ds = data.ExecuteDataset(data.GetConnectionString, "SELECT StateCode FROM States WHERE StateValue = '" + rq(value) + "'")
            If ds.Tables(0).Rows.Count > 0 Then
                Return CStr(ds.Tables(0).Rows(0).Item(0))
            Else
                Return ""
            End If
        Catch ex As Exception
            LogError(Nothing, ex, True)

            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Pass-through; the suffix code is the display value itself.
    ''' </summary>
    Public Function GetSuffixCode(ByVal value As String) As String
        Try
            Return value
        Catch ex As Exception
            LogError(Nothing, ex, True)

            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Types table: type display value to type code, "" when there is no match or on error.
    ''' </summary>
    Public Function GetTypeCode(ByVal value As String) As String
        Try
            Dim ds As DataSet

            ds = data.ExecuteDataset(data.GetConnectionString, "SELECT TypeCode FROM Types WHERE TypeValue = '" + rq(value) + "'")
            If ds.Tables(0).Rows.Count > 0 Then
                Return CStr(ds.Tables(0).Rows(0).Item(0))
            Else
                Return ""
            End If
        Catch ex As Exception
            LogError(Nothing, ex, True)

            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Insurance table: company display value to its code, "" when there is no match or on error.
    ''' </summary>
    Public Function GetInsuranceCompanyCode(ByVal value As String) As String
        Try
            Dim ds As DataSet

            ds = data.ExecuteDataset(data.GetConnectionString, "SELECT InsuranceCode FROM Insurance WHERE InsuranceValue = '" + rq(value) + "'")
            If ds.Tables(0).Rows.Count > 0 Then
                Return CStr(ds.Tables(0).Rows(0).Item(0))
            Else
                Return ""
            End If
        Catch ex As Exception
            LogError(Nothing, ex, True)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' InsuranceTypes table, using the same column names as Types (TypeCode/TypeValue) but a
    ''' different table.
    ''' </summary>
    Public Function GetInsuranceTypeCode(ByVal value As String) As String
        Try
            Dim ds As DataSet

            ds = data.ExecuteDataset(data.GetConnectionString, "SELECT TypeCode FROM InsuranceTypes WHERE TypeValue = '" + rq(value) + "'")
            If ds.Tables(0).Rows.Count > 0 Then
                Return CStr(ds.Tables(0).Rows(0).Item(0))
            Else
                Return ""
            End If
        Catch ex As Exception
            LogError(Nothing, ex, True)

            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Reverse of GetBodyCode: code to display value from the Body table, "" when there is no match
    ''' or on error.
    ''' </summary>
    Public Function GetBodyValue(ByVal code As String) As String
        Try
            Dim ds As DataSet

            ds = data.ExecuteDataset(data.GetConnectionString, "SELECT BodyValue FROM Body WHERE BodyCode = '" + rq(code) + "'")
            If ds.Tables(0).Rows.Count > 0 Then
                Return CStr(ds.Tables(0).Rows(0).Item(0))
            Else
                Return ""
            End If
        Catch ex As Exception
            LogError(Nothing, ex, True)

            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Reverse of GetColorCode over the Colors table.
    ''' </summary>
    Public Function GetColorValue(ByVal code As String) As String
        Try
            Dim ds As DataSet

            ds = data.ExecuteDataset(data.GetConnectionString, "SELECT ColorValue FROM Colors WHERE ColorCode = '" + rq(code) + "'")

            If ds.Tables(0).Rows.Count > 0 Then
                Return CStr(ds.Tables(0).Rows(0).Item(0))
            Else
                Return ""
            End If
        Catch ex As Exception
            LogError(Nothing, ex, True)

            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Reverse of GetCountyCode over the Counties table.
    ''' </summary>
    Public Function GetCountyValue(ByVal code As String) As String
        Try
            Dim ds As DataSet

            ds = data.ExecuteDataset(data.GetConnectionString, "SELECT CountyValue FROM Counties WHERE CountyCode = '" + rq(code) + "'")
            If ds.Tables(0).Rows.Count > 0 Then
                Return CStr(ds.Tables(0).Rows(0).Item(0))
            Else
                Return ""
            End If
        Catch ex As Exception
            LogError(Nothing, ex, True)

            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Reverse of GetMakeCode over the Makes table.
    ''' </summary>
    Public Function GetMakeValue(ByVal code As String) As String
        Try
            Dim ds As DataSet

            ds = data.ExecuteDataset(data.GetConnectionString, "SELECT MakeValue FROM Makes WHERE MakeCode = '" + rq(code) + "'")
            If ds.Tables(0).Rows.Count > 0 Then
                Return CStr(ds.Tables(0).Rows(0).Item(0))
            Else
                Return ""
            End If
        Catch ex As Exception
            LogError(Nothing, ex, True)

            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Mirror of GetSexCode with the opposite default: only an exact "F" gives "F", and everything
    ''' else, "" included, gives "M". A round trip is therefore not neutral for blank input:
    ''' GetSexCode("") is "F", and GetSexValue("F") is "F".
    ''' </summary>
    Public Function GetSexValue(ByVal code As String) As String
        Try
            If code = "F" Then
                Return "F"
            Else
                Return "M"
            End If
        Catch ex As Exception
            LogError(Nothing, ex, True)

            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Reverse of GetStateCode over the States table.
    ''' </summary>
    Public Function GetStateValue(ByVal code As String) As String
        Try
            Dim ds As DataSet

            ds = data.ExecuteDataset(data.GetConnectionString, "SELECT StateValue FROM States WHERE StateCode = '" + rq(code) + "'")
            If ds.Tables(0).Rows.Count > 0 Then
                Return CStr(ds.Tables(0).Rows(0).Item(0))
            Else
                Return ""
            End If
        Catch ex As Exception
            LogError(Nothing, ex, True)

            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Pass-through, matching GetSuffixCode.
    ''' </summary>
    Public Function GetSuffixValue(ByVal code As String) As String
        Try
            Return code
        Catch ex As Exception
            LogError(Nothing, ex, True)

            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Reverse of GetTypeCode over the Types table.
    ''' </summary>
    Public Function GetTypeValue(ByVal code As String) As String
        Try
            Dim ds As DataSet

            ds = data.ExecuteDataset(data.GetConnectionString, "SELECT TypeValue FROM Types WHERE TypeCode = '" + rq(code) + "'")
            If ds.Tables(0).Rows.Count > 0 Then
                Return CStr(ds.Tables(0).Rows(0).Item(0))
            Else
                Return ""
            End If
        Catch ex As Exception
            LogError(Nothing, ex, True)

            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Expects yyyyMMdd text. It cuts out year, month and day, rebuilds them as mo/dy/yr, and
    ''' parses that with CDate. The Date is then turned back into a String in the current culture's
    ''' short format, so "19850312" becomes "03/12/1985" before parsing. Empty input is returned
    ''' unchanged.
    ''' </summary>
    Public Function ConvertDOB(ByVal value As String) As String
        Try
            Dim yr As String
            Dim mo As String
            Dim dy As String

            If value <> "" Then
                yr = value.Substring(0, 4)
                mo = value.Substring(4, 2)
                dy = value.Substring(6, 2)

                ' CDate reads "mo/dy/yr" by the current culture's date order, so a day-first
                ' culture reads the same text as a different date, or fails on it.
                Return CDate(mo + "/" + dy + "/" + yr)
            Else
                Return value
            End If
        Catch ex As Exception
            LogError(Nothing, ex, True)

            ' Input shorter than eight characters, or an invalid date, ends here: the error is
            ' logged and today's date is returned as text.
            Return CStr(Today)
        End Try
    End Function

    ''' <summary>
    ''' Inverse of ConvertDOB's input format: a Date becomes an eight-digit yyyyMMdd string, with
    ''' month and day zero-padded to two digits.
    ''' </summary>
    Public Function ConvertDateREV(ByVal value As Date) As String
        Try
            Return Format(Year(value), "0000") + Format(Month(value), "00") + Format(DateAndTime.Day(value), "00")
        Catch ex As Exception
            LogError(Nothing, ex, True)

            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Hands out the next control number and stores it back in Setup.ETRCurrentPlate. The value is
    ''' one prefix letter followed by digits, and the stored number is advanced before it is
    ''' returned. A missing row, DBNull or blank value restarts from the seed "U000100". A
    ''' non-numeric tail makes CDbl throw, which logs the error and returns "".
    ''' </summary>
    Public Function GetControlNumber() As String
        Try
            Dim plate As String = ""
            Dim numbers As String = ""
            Dim str As String = ""

            Dim ds As DataSet

            ds = data.ExecuteDataset(data.GetConnectionString, "SELECT ETRCurrentPlate FROM Setup")
            If ds.Tables(0).Rows.Count > 0 Then
                If Not IsDBNull(ds.Tables(0).Rows(0).Item(0)) Then
                    If ds.Tables(0).Rows(0).Item(0).ToString.Trim <> "" Then
                        str = ds.Tables(0).Rows(0).Item(0)
                    Else
                        ' Seed used when Setup has no current value; the first number handed out
                        ' from it is "U101" (see the increment below).
                        str = "U000100"
                    End If
                Else
                    str = "U000100"
                End If
            Else
                str = "U000100"
            End If

            ' Only the first character is treated as the prefix; every character after it must
            ' parse as a number.
            plate = str.Substring(0, 1)
            numbers = str.Substring(1)

            ' The Double result is converted back to a String without padding, so leading zeros
            ' drop: "000100" parses as 100, becomes 101, and the stored value is "U101", then
            ' "U102".
            numbers = CDbl(numbers) + 1

            ' The UPDATE has no WHERE clause, so every Setup row receives the new value.
            data.ExecuteNonQuery(data.GetConnectionString, "UPDATE Setup SET ETRCurrentPlate = '" + plate + numbers + "'")

            Return plate + numbers
        Catch ex As Exception
            LogError(Nothing, ex, True)

            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Runs the schema update described in dbschema.ini beside the executable. It creates each
    ''' listed table with an autoincrement UID, then adds that table's columns, then runs the
    ''' numbered extra commands, and finally deletes the INI so the next start skips this work.
    ''' Every step runs under On Error Resume Next, so a table or column that already exists fails
    ''' quietly and the rest continue.
    ''' </summary>
    Public Sub VerifyDatabase()
        Dim ini As New TCINIAccess.TCINIAccess
        Dim dh As datahelper

        dh = New datahelper

        ' Uses its own datahelper built from GetDataLogin, but CreateTable, CreateFields and
        ' CreateIndex execute with the shared data object's connection string, so data must
        ' already be set for those statements to run.
        dh.LoginInfo = GetDataLogin()
        ' This rewrite runs on every call, before the INI file is checked, so it runs even when
        ' there is no schema file. At the first start there is no NewRequests table yet, and its
        ' failure is passed over.
        On Error Resume Next
        dh.ExecuteNonQuery(dh.GetConnectionString, "UPDATE NewRequests SET TransactionType = 2 WHERE TransactionType = 3")
        On Error GoTo 0

        Dim parts() As String
        Dim tables() As String
        Dim inipath As String
        Dim results As String = ""
        Dim count As Integer

        tables = New String() {}
        parts = New String() {}

        ' The schema file sits next to the executable, not in CommonDataPath.
        inipath = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(Application.ExecutablePath), "dbschema.ini")
        count = 0

        ' Without the INI nothing below runs; only the NewRequests rewrite above has been
        ' attempted.
        If Not IO.File.Exists(inipath) Then Exit Sub

        ' From here on, any failing statement is skipped and the next one runs; a failure in
        ' ReadINI leaves results at its previous value.
        On Error Resume Next

        results = ini.ReadINI(inipath, "General", "Tables")
        ' General/Tables holds a comma-separated list; an empty value splits into a single empty
        ' name, whose CREATE TABLE then fails silently.
        tables = results.Split(CChar(","))

        For count = 0 To tables.GetUpperBound(0)
            ' Each table starts with only the UID key column; all other columns come from its
            ' Fields entry through ALTER TABLE.
            CreateTable(dh, tables(count), "[UID] AUTOINCREMENT")

            ' A table's Fields key holds semicolon-separated column specs in the form
            ' Name[$],type,size,default.
            results = ini.ReadINI(inipath, tables(count), "Fields")
            parts = results.Split(CChar(";"))

            CreateFields(dh, tables(count), parts)
        Next

        ' Commands/Count defaults to "0"; Val turns non-numeric text into 0, so the loop below
        ' then runs zero times.
        results = ini.ReadINI(inipath, "Commands", "Count", "0")

        ' Commands are numbered from 1 (Command1 to CommandN) and run in that order; a missing or
        ' blank entry is skipped without stopping the loop.
        For count = 1 To CInt(Val(results))
            results = ini.ReadINI(inipath, "Commands", "Command" & CStr(count))

            If results <> "" Then
                dh.ExecuteNonQuery(dh.GetConnectionString, results)
            End If
        Next

        ' Deleting the INI makes the update one-time; if the delete fails it is ignored, and the
        ' whole file is replayed at the next start.
        IO.File.Delete(inipath)
    End Sub

    ''' <summary>
    ''' Issues CREATE TABLE Name(PrimaryField); errors, including "table already exists", are
    ''' ignored.
    ''' </summary>
    Private Sub CreateTable(ByVal dh As datahelper, ByVal TableName As String, ByVal PrimaryField As String)
        Dim query As String = ""

        On Error Resume Next

        query = "CREATE TABLE " & TableName & "(" & PrimaryField & ")"

        dh.ExecuteNonQuery(data.GetConnectionString, query)
    End Sub

    ''' <summary>
    ''' Turns each spec string into an ALTER TABLE ADD COLUMN. For example, "VIN$,text,17" becomes
    ''' "ALTER TABLE T ADD COLUMN [VIN] TEXT(17)", followed by CREATE INDEX VIN ON T(VIN). Missing
    ''' trailing parts leave Type empty, Size 0 and DefaultValue empty, and a failure on one field
    ''' does not stop the next.
    ''' </summary>
    Private Sub CreateFields(ByVal dh As datahelper, ByVal TableName As String, ByVal Fields() As String)
        Dim i As Integer
        Dim parts() As String
        Dim query As String = ""
        On Error Resume Next

        parts = New String() {}

        For i = 0 To Fields.GetUpperBound(0)
            ' Declared with New inside the loop, so Type, Size and DefaultValue from the previous
            ' spec never carry over to this one.
            Dim field As New FieldParts

            parts = Fields(i).Split(CChar(","))
            ' A "$" marks an indexed column; the name is the text before the first "$", and any
            ' text after it is dropped.
            If parts(0).Contains("$") Then
                field.Name = parts(0).Substring(0, parts(0).IndexOf("$"))
                field.IsIndexed = True
            Else
                field.Name = parts(0)
                field.IsIndexed = False
            End If
            ' The INI type word is mapped to an Access SQL type by ConvertToTypeValue; an unknown
            ' word gives "".
            If parts.GetUpperBound(0) >= 1 Then
                field.Type = ConvertToTypeValue(parts(1))
            End If
            If parts.GetUpperBound(0) >= 2 Then
                field.Size = CInt(Val(parts(2)))
            End If
            If parts.GetUpperBound(0) >= 3 Then
                field.DefaultValue = parts(3)
            End If
            ' Only TEXT columns get the size suffix; for every other type the size part of the
            ' spec is ignored.
            Select Case field.Type
                Case "TEXT"
                    query = "ALTER TABLE " + TableName + " ADD COLUMN [" + field.Name + "] " + field.Type + "(" + CStr(field.Size) + ")"
                Case Else
                    query = "ALTER TABLE " + TableName + " ADD COLUMN [" + field.Name + "] " + field.Type
            End Select

            dh.ExecuteNonQuery(data.GetConnectionString, query)

            ' The default text goes into the SQL exactly as written, so a text default must carry
            ' its own quotes in the INI.
            If field.DefaultValue <> "" Then
                query = "ALTER TABLE " + TableName + " ALTER COLUMN [" + field.Name + "] SET DEFAULT " + field.DefaultValue
                dh.ExecuteNonQuery(data.GetConnectionString, query)
            End If

            ' The index is created only after the column has been attempted, and it is named after
            ' the column.
            If field.IsIndexed Then
                Call CreateIndex(dh, TableName, field.Name)
            End If

            ' Resets Err so an error from this spec does not remain set while the next spec runs.
            Err.Clear()
        Next
    End Sub

    ''' <summary>
    ''' Creates an index with the same name as the column it covers; errors, such as an index that
    ''' already exists, are ignored.
    ''' </summary>
    Private Sub CreateIndex(ByVal dh As datahelper, ByVal TableName As String, ByVal Field As String)
        Dim query As String = ""
        On Error Resume Next

        query = "CREATE INDEX " & Field & " ON " & TableName & "(" & Field & ")"

        dh.ExecuteNonQuery(data.GetConnectionString, query)
    End Sub

    ''' <summary>
    ''' Matching is case-insensitive. Both "lint" and "autonumber" give LONG, "double" gives
    ''' DECIMAL, and any other word gives "".
    ''' </summary>
    Private Function ConvertToTypeValue(ByVal value As String) As String
        Select Case value.ToLower
            Case "text"
                Return "TEXT"
            Case "bool"
                Return "YESNO"
            Case "date"
                Return "DATETIME"
            Case "int"
                Return "INTEGER"
            Case "lint", "autonumber"
                Return "LONG"
            Case "memo"
                Return "MEMO"
            Case "double"
                Return "DECIMAL"
            Case Else
                Return ""
        End Select
    End Function

#Region " LogEntries "
#Region " PrintTag "
    ''' <summary>
    ''' Sends the Preview or Print status code first, then prints the temp tag report for one
    ''' transaction. The report is printed only when Preview is False and the user confirms the
    ''' print dialog; when Preview is True, only the status code goes out.
    ''' </summary>
    Public Sub PrintTag(ByVal TransactionID As String, ByVal Copies As Integer, ByVal Preview As Boolean)
        Try
            ' The status code is sent before the dialog opens, so it is reported even if the user
            ' then cancels.
            If Preview Then
                SendStatusCode(StatusCodes.PreviewRegularTag)
            Else
                SendStatusCode(StatusCodes.PrintRegularTag)
            End If

            Dim tcpreportinfo As New TCPrint.TCPrintHelper.LoginInfo

            ' The report connects with the shared data object's login, so data.LoginInfo must be
            ' set before any Print method runs.
            tcpreportinfo.ServerName = data.LoginInfo.Database
            tcpreportinfo.DatabaseName = data.LoginInfo.Database
            tcpreportinfo.UserName = data.LoginInfo.UserName
            tcpreportinfo.Password = data.LoginInfo.Password
            tcpreportinfo.DatabaseType = data.LoginInfo.DatabaseType

            Dim tcpreport As New TCPrint.TCPrintHelper
            Dim tcpprinter As New TCPrint.TCPrintHelper.PrinterInfo

            Dim pd As New PrintDialog
            Dim reportlocation As String
            Dim report As TCPrint.TCPrintHelper

            ' Both conditions must hold, so inside this branch Preview is always False and
            ' PrintDialog is shown only when printing for real.
            If Preview = False AndAlso pd.ShowDialog = DialogResult.OK Then
                tcpprinter.PrinterName = pd.PrinterSettings.PrinterName
                reportlocation = IO.Path.Combine(ApplicationPath, "Reports\")
                reportlocation = ApplicationPath

                report = New TCPrint.TCPrintHelper
                report.IgnoreDoNotPrint = True
                report.Preview = Preview
                report.Copies = Copies
                report.Layout = TCPrint.TCPrintHelper.PaperLayout.Portrait
                report.PrintDetails = True
                report.OverrideExistingSelectionFormula = True
                ' Record selection limits the report to the Results rows whose TransactionID
                ' equals the given id, replacing any formula stored in the template.
                report.SelectionFormula = "{Results.TransactionID} = '" + TransactionID + "'"
                report.ReportLoginInfo = tcpreportinfo
                ' The template is loaded from reportlocation, which holds ApplicationPath at this
                ' point.
                report.ReportPath = IO.Path.Combine(reportlocation, "Temp tag template.rpt")

                report.Printer = tcpprinter

                report.PrintReport()
            End If
        Catch ex As Exception
            LogError(Nothing, ex, True)
        End Try
    End Sub
#End Region

#Region " PrintMotorCycleTag "
    ''' <summary>
    ''' Same flow as PrintTag, with the motorcycle template and the PrintMotorcycleTag or
    ''' PreviewMotorcycleTag status.
    ''' </summary>
    Public Sub PrintMotorCycleTag(ByVal TransactionID As String, ByVal Copies As Integer, ByVal Preview As Boolean)
        Try
            If Preview Then
                SendStatusCode(StatusCodes.PreviewMotorcycleTag)
            Else
                SendStatusCode(StatusCodes.PrintMotorcycleTag)
            End If

            Dim tcpreportinfo As New TCPrint.TCPrintHelper.LoginInfo

            tcpreportinfo.ServerName = data.LoginInfo.Database
            tcpreportinfo.DatabaseName = data.LoginInfo.Database
            tcpreportinfo.UserName = data.LoginInfo.UserName
            tcpreportinfo.Password = data.LoginInfo.Password
            tcpreportinfo.DatabaseType = data.LoginInfo.DatabaseType

            Dim tcpreport As New TCPrint.TCPrintHelper
            Dim tcpprinter As New TCPrint.TCPrintHelper.PrinterInfo

            Dim report As TCPrint.TCPrintHelper

            Dim pd As New PrintDialog
            Dim reportlocation As String

            If Preview = False AndAlso pd.ShowDialog = DialogResult.OK Then
                tcpprinter.PrinterName = pd.PrinterSettings.PrinterName
                reportlocation = IO.Path.Combine(ApplicationPath, "Reports\")
                reportlocation = ApplicationPath

                report = New TCPrint.TCPrintHelper
                report.IgnoreDoNotPrint = True
                report.Preview = Preview
                report.Copies = Copies
                report.Layout = TCPrint.TCPrintHelper.PaperLayout.Portrait
                report.PrintDetails = True
                ' Unlike PrintTag and PrintRegistration, OverrideExistingSelectionFormula is left
                ' at TCPrint's default here.
                report.SelectionFormula = "{Results.TransactionID} = '" + TransactionID + "'"

                report.ReportLoginInfo = tcpreportinfo
                report.ReportPath = IO.Path.Combine(reportlocation, "Motorcycle tag template.rpt")

                report.Printer = tcpprinter

                report.PrintReport()
            End If
        Catch ex As Exception
            LogError(Nothing, ex, True)
        End Try
    End Sub
#End Region

#Region " PrintRegistration "
    ''' <summary>
    ''' Same flow as PrintTag, with the VehicleReg template and the paperwork status codes.
    ''' </summary>
    Public Sub PrintRegistration(ByVal TransactionID As String, ByVal Copies As Integer, ByVal Preview As Boolean)
        Try
            If Preview Then
                SendStatusCode(StatusCodes.PreviewPaperwork)
            Else
                SendStatusCode(StatusCodes.PrintPaperwork)
            End If

            Dim tcpreportinfo As New TCPrint.TCPrintHelper.LoginInfo

            tcpreportinfo.ServerName = data.LoginInfo.Database
            tcpreportinfo.DatabaseName = data.LoginInfo.Database
            tcpreportinfo.UserName = data.LoginInfo.UserName
            tcpreportinfo.Password = data.LoginInfo.Password
            tcpreportinfo.DatabaseType = data.LoginInfo.DatabaseType

            Dim tcpreport As New TCPrint.TCPrintHelper
            Dim tcpprinter As New TCPrint.TCPrintHelper.PrinterInfo

            Dim report As TCPrint.TCPrintHelper

            Dim pd As New PrintDialog
            Dim reportlocation As String

            If Preview = False AndAlso pd.ShowDialog = DialogResult.OK Then
                tcpprinter.PrinterName = pd.PrinterSettings.PrinterName
                reportlocation = IO.Path.Combine(ApplicationPath, "Reports\")
                reportlocation = ApplicationPath

                report = New TCPrint.TCPrintHelper
                report.IgnoreDoNotPrint = True
                report.Preview = Preview
                report.Copies = Copies
                report.Layout = TCPrint.TCPrintHelper.PaperLayout.Portrait
                report.PrintDetails = True
                report.OverrideExistingSelectionFormula = True
                report.SelectionFormula = "{Results.TransactionID} = '" + TransactionID + "'"

                report.ReportLoginInfo = tcpreportinfo
                report.Printer = tcpprinter

                report.ReportPath = IO.Path.Combine(reportlocation, "VehicleReg.rpt")

                report.PrintReport()
            End If

        Catch ex As Exception
            LogError(Nothing, ex, True)
        End Try
    End Sub
#End Region

#Region " PrintBlankRegistration "
    ''' <summary>
    ''' Prints the blank registration form with no selection formula and one copy, always straight
    ''' to the chosen printer; the status code is sent before the dialog opens.
    ''' </summary>
    Public Sub PrintBlankRegistration()
        Try
            SendStatusCode(StatusCodes.PrintBlankRegistration)

            Dim tcpreportinfo As New TCPrint.TCPrintHelper.LoginInfo

            tcpreportinfo.ServerName = data.LoginInfo.Database
            tcpreportinfo.DatabaseName = data.LoginInfo.Database
            tcpreportinfo.UserName = data.LoginInfo.UserName
            tcpreportinfo.Password = data.LoginInfo.Password
            tcpreportinfo.DatabaseType = data.LoginInfo.DatabaseType

            Dim tcpreport As New TCPrint.TCPrintHelper
            Dim tcpprinter As New TCPrint.TCPrintHelper.PrinterInfo

            Dim report As TCPrint.TCPrintHelper

            Dim pd As New PrintDialog
            Dim reportlocation As String

            ' Unlike the per-transaction methods there is no Preview parameter, so only the dialog
            ' result decides whether anything prints.
            If pd.ShowDialog = DialogResult.OK Then
                tcpprinter.PrinterName = pd.PrinterSettings.PrinterName
                reportlocation = IO.Path.Combine(ApplicationPath, "Reports\")
                reportlocation = ApplicationPath

                report = New TCPrint.TCPrintHelper
                report.IgnoreDoNotPrint = True
                report.Preview = False
                report.Copies = 1
                report.Layout = TCPrint.TCPrintHelper.PaperLayout.Portrait
                report.PrintDetails = True
                report.SelectionFormula = ""
                report.ReportLoginInfo = tcpreportinfo
                report.Printer = tcpprinter

                report.ReportPath = IO.Path.Combine(reportlocation, "Blank reg.rpt")

                report.PrintReport()

            End If

        Catch ex As Exception
            LogError(Nothing, ex, True)
        End Try
    End Sub
#End Region

#Region " PrintReport "
    ''' <summary>
    ''' Prints a named report for a date range with the two values passed as report parameters.
    ''' Unlike the tag methods, it loads ReportName from the Reports subfolder of ApplicationPath,
    ''' and it passes Preview straight through, because only the dialog result gates printing.
    ''' </summary>
    Public Sub PrintReport(ByVal ReportName As String, ByVal StartDate As Date, ByVal EndDate As Date, ByVal Copies As Integer, ByVal Preview As Boolean)
        Try
            ' New String(3) makes four slots (indexes 0 to 3); only the first two are filled, and
            ' the other two stay Nothing in the arrays passed to PrintReport.
            Dim tcpparameterfields As String() = New String(3) {}
            Dim tcpparameterfieldvalues As String() = New String(3) {}

            tcpparameterfields(0) = "StartDate"
            tcpparameterfieldvalues(0) = StartDate.ToShortDateString()
            tcpparameterfields(1) = "EndDate"
            ' Appending " 11:59:59 PM" to the short date lets rows timestamped later on EndDate
            ' fall inside the range.
            tcpparameterfieldvalues(1) = EndDate.ToShortDateString() + " 11:59:59 PM"

            Dim tcpreportinfo As New TCPrint.TCPrintHelper.LoginInfo

            tcpreportinfo.ServerName = data.LoginInfo.Database
            tcpreportinfo.DatabaseName = data.LoginInfo.Database
            tcpreportinfo.UserName = data.LoginInfo.UserName
            tcpreportinfo.Password = data.LoginInfo.Password
            tcpreportinfo.DatabaseType = data.LoginInfo.DatabaseType

            Dim tcpreport As New TCPrint.TCPrintHelper
            Dim tcpprinter As New TCPrint.TCPrintHelper.PrinterInfo

            Dim report As TCPrint.TCPrintHelper

            Dim pd As New PrintDialog
            Dim reportlocation As String

            If pd.ShowDialog = DialogResult.OK Then
                tcpprinter.PrinterName = pd.PrinterSettings.PrinterName
                ' The path ends with a separator, and Combine then adds ReportName beneath it.
                reportlocation = IO.Path.Combine(ApplicationPath, "Reports\")

                report = New TCPrint.TCPrintHelper
                report.IgnoreDoNotPrint = True
                report.Preview = Preview
                report.Copies = Copies
                report.Layout = TCPrint.TCPrintHelper.PaperLayout.Portrait
                report.PrintDetails = True
                report.SelectionFormula = ""
                report.ReportLoginInfo = tcpreportinfo
                report.Printer = tcpprinter
                report.ReportPath = IO.Path.Combine(reportlocation, ReportName)

                ' The parameter names and values are paired by index, as are p1 and v1 in
                ' PrintDSReceipt.
                report.PrintReport(False, tcpparameterfields, tcpparameterfieldvalues)
            End If

        Catch ex As Exception
            LogError(Nothing, ex, True)
        End Try
    End Sub
#End Region

#Region " LogError "
    ''' <summary>
    ''' Formats an error for display. With outputdata present, message is taken as the function name
    ''' and outputdata as the text. Otherwise a message containing "--" is split around it:
    ''' "ISSUE--Bad VIN" has its first "-" at index 5, giving function "ISSUE" and message "Bad
    ''' VIN". A message without "--" is returned unchanged.
    ''' </summary>
    Public Function ParseError(ByVal message As String, ByVal outputdata As String) As String
        If outputdata <> "" Then
            Return "Function: " & message & vbNewLine & "Message: " & outputdata
        Else
            If message.Contains("--") Then
                ' The split uses the first "-", not the "--". In "A-B--x" the first hyphen is at
                ' index 1, so the function part is "A" and the message part starts at index 3,
                ' giving "--x".
                Return "Function: " & message.Substring(0, message.IndexOf("-")) & vbNewLine & "Message: " & message.Substring(message.IndexOf("-") + 2)
            Else
                Return message
            End If
        End If
    End Function

    ''' <summary>
    ''' Same result as ParseError.
    ''' </summary>
    Public Function ParseFRVISError(ByVal message As String, ByVal outputdata As String) As String
        Return ParseError(message, outputdata)
    End Function

    ''' <summary>
    ''' Shortest overload: no query text and no results.
    ''' </summary>
    Public Sub LogError(ByVal parentForm As Form, ByVal ex As Exception, ByVal DisplayMessage As Boolean)
        LogError(parentForm, ex, "", DisplayMessage)
    End Sub

    ''' <summary>
    ''' Adds the query text sent; results default to "".
    ''' </summary>
    Public Sub LogError(ByVal parentForm As Form, ByVal ex As Exception, ByVal querystring As String, ByVal DisplayMessage As Boolean)
        LogError(parentForm, ex, querystring, "", DisplayMessage)
    End Sub

    ''' <summary>
    ''' Records an exception in three places, each guarded so a failure in one does not stop the
    ''' others. The steps are the SystemError status code (when DisplayMessage is set), an entry
    ''' appended to errlog.txt in CommonDataPath, and an error report to the service. The error form
    ''' appears only when DisplayMessage is True and parentForm is not Nothing; every call in this
    ''' module passes Nothing, so no dialog is shown from here.
    ''' </summary>
    Public Sub LogError(ByVal parentForm As Form, ByVal ex As Exception, ByVal querystring As String, ByVal results As String, ByVal DisplayMessage As Boolean)
        Try
            ' SendStatusCode makes its own web call, unless WorkingOffline is already set, before
            ' the local file is written.
            If DisplayMessage Then
                SendStatusCode(StatusCodes.SystemError)
            End If

            'create log file
            Try
                ' AppendText creates errlog.txt when it is missing, but not the folder; if
                ' CommonDataPath does not exist the entry is skipped silently.
                Dim w As IO.StreamWriter = IO.File.AppendText(IO.Path.Combine(CommonDataPath, "errlog.txt"))

                w.WriteLine("[Error Details]")
                w.WriteLine("Date: [" & CStr(Today) & " " & CStr(TimeOfDay) & "]")
                w.WriteLine("Version: " & Application.ProductVersion.ToString)
                w.WriteLine("Exception: " & ex.ToString)
                w.WriteLine("Data Sent: " & querystring)
                w.WriteLine("Results: " & results)
                w.WriteLine()
                w.Close()

            Catch
            End Try

            Dim serverURL As String
            ' These locals hide the module-level UserName and Password fields of the same names
            ' for the rest of this method.
            Dim UserName As String
            Dim Password As String = ""

            serverURL = ""
            UserName = "Unknown"
            Password = ""

            Try
                Dim dsSettings As New DataSet

                dsSettings = data.ExecuteDataset(data.GetConnectionString, "SELECT * FROM Setup")
                If dsSettings.Tables(0).Rows.Count > 0 Then
                    ' A DBNull column stops the assignments part-way, but the report below is
                    ' still sent, with whatever values were set before the failure.
                    Try
                        serverURL = dsSettings.Tables(0).Rows(0)("URL")
                        UserName = dsSettings.Tables(0).Rows(0)("AccountID") 'UserName
                        Password = dsSettings.Tables(0).Rows(0)("Password") 'Password
                    Catch
                    End Try
                    ' Both branches send the same report; with no Setup row, UserName stays
                    ' "Unknown".
                    aetws.LogError(UserName, Application.ProductVersion.ToString(), ex.ToString, MachineName, LoginName, querystring, results)
                Else
                    aetws.LogError(UserName, Application.ProductVersion.ToString(), ex.ToString, MachineName, LoginName, querystring, results)
                End If
            Catch
            End Try
        Catch
        End Try

        ' Runs outside the guarded block, so it still runs after every logging step above has
        ' failed.
        If DisplayMessage Then
            Dim frm As New frmError

            frm.Text = "AutoETag Error"
            frm.lblError.Text = ex.Message
            frm.txtError.Text = ex.ToString

            ' Without an owner form the dialog is built and filled but never shown.
            If Not IsNothing(parentForm) Then
                frm.ShowDialog(parentForm)
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Appends one "[date time] text" line to taglog.txt in CommonDataPath. Unlike LogError, a
    ''' failure is passed back to the caller, after the stream has been closed.
    ''' </summary>
    Public Sub WriteLogEntry(ByVal strString As String)
        Dim stream As IO.StreamWriter = Nothing
        Try
            stream = IO.File.AppendText(IO.Path.Combine(CommonDataPath, "taglog.txt"))

            stream.WriteLine("[" + CStr(Today) + " " + CStr(TimeOfDay) + "] " + strString)
            stream.Close()
        Catch ex As Exception
            If Not IsNothing(stream) Then
                stream.Close()
            End If

            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Sends a tag entry built from the main form's fields and the API result to the service with
    ''' LogTagEntry. It returns True only after the send. When Setup has no row, or the passed
    ''' dataset's DataSet value is empty, nothing is sent and the function falls through to its
    ''' default, False. Exceptions are rethrown to the caller.
    ''' </summary>
    Public Function WriteServerLogEntry(ByVal frmMain As frmAutoETag, ByVal dataset As AutoETagAPI.DataSet, ByVal RegType As Integer, ByVal strSent As String, ByVal strReceived As String) As Boolean
        Try
            Dim ds As New System.Data.DataSet
            Dim serverURL As String
            Dim AccountID As String
            Dim CustomerName As String = ""
            Dim address As String = ""
            Dim result As New localhost.EntryInfo

            Dim relationalexpirationdate As String = ""
            Dim dt As Date
            Dim newdt As String = ""

            ds = data.ExecuteDataset(data.GetConnectionString, "SELECT * FROM Setup")
            If ds.Tables(0).Rows.Count > 0 Then
                serverURL = ds.Tables(0).Rows(0)("URL")
                AccountID = ds.Tables(0).Rows(0)("AccountID") 'UserName

                ' Only a non-empty API result is logged; an empty one skips the whole entry.
                If dataset.DataSet.Length > 0 Then
                    With dataset
                        ' Parts are joined with single spaces before trimming, so an empty middle
                        ' name leaves two spaces: "Ann", "", "Lee" gives "Ann  Lee". Quotes are
                        ' then doubled, so O'Neil is sent as O''Neil.
                        CustomerName = frmMain.txtFirst.Text.Trim + " " + frmMain.txtMiddle.Text.Trim + " " + frmMain.txtLast.Text.Trim
                        CustomerName = CustomerName.Replace("'", "''")
                        CustomerName = CustomerName.Trim
                        address = frmMain.txtAddress.Text
                        address = address.Replace("'", "''")
                        address = address.Trim

                        relationalexpirationdate = ""

                        'Note this changed the format of the Status Message in error messages, so we should come up with another way of validating this.

                        Try
                            ' EXPIRATION_DATE is read as yyyyMMdd and re-emitted as MM/dd/yyyy;
                            ' when it is empty, the expiry comes from the status message instead.
                            If Not APIDataSet.Fields("EXPIRATION_DATE").Value = "" Then
                                relationalexpirationdate = APIDataSet.Fields("EXPIRATION_DATE").Value
                                dt = Date.ParseExact(relationalexpirationdate, "yyyyMMdd", Nothing) ' 20100521 is format in RDW Status Message.
                                relationalexpirationdate = dt.ToString("MM/dd/yyyy")
                            Else
                                ' Takes the text after the last space: InStrRev gives a 1-based
                                ' position, which used as a 0-based start lands just past the
                                ' space. For "ISSUED EXP X" the last space is at 11, and
                                ' Substring(11) is "X". A message with no space yields the whole
                                ' message.
                                relationalexpirationdate = .Fields("STATUS_MESSAGE").Value.Substring(InStrRev(APIDataSet.Fields("STATUS_MESSAGE").Value, " "))

                            End If
                        Catch
                            ' Any failure in the expiry logic, such as a missing field or text
                            ' that is not yyyyMMdd, leaves today's date (with a midnight time
                            ' part) as the expiry.
                            dt = Now
                            newdt = dt.Date.ToString

                            'A trap in case we cant parse the date because it isnt in the STATUS_MESSAGE format
                            newdt = dt.Date.ToString

                            relationalexpirationdate = newdt
                        End Try
                        ' DateIssued is the moment of logging, not a time from the API result.
                        result.DateIssued = Now
                        result.RegType = RegType
                        result.CustomerNumber = .Fields("CUST_NUM").Value
                        result.LicensePlateIssued = .Fields("LIC_PLT_NUM").Value
                        result.LicensePlateCode = .Fields("LIC_PLT_CD").Value
                        result.TransactionID = .Fields("TRANS_ID").Value
                        result.FeeCharged = .Fields("CHARGED_FEE_AMT").Value
                        result.Status = .Fields("STATUS_CD").Value
                        result.OutputData = .Fields("OUTPUT_DATA").Value

                        result.ExpireDate = relationalexpirationdate

                        result.InsuranceCompany = frmMain.cboInsuranceCompany.Text
                        result.InsuranceType = frmMain.cboInsuranceType.Text
                        result.PolicyNumber = frmMain.txtPolicyNo.Text
                        result.VIN = frmMain.txtVINNumber.Text
                        result.Make = frmMain.cboMake.Text
                        result.Type = frmMain.cboType.Text
                        result.Color = frmMain.cboColor.Text
                        result.Year = frmMain.txtYear.Text
                        result.Body = frmMain.cboBody.Text
                        result.NetWeight = frmMain.txtNetWeight.Text
                        result.GVW = frmMain.txtGVW.Text

                        result.DriverLicenseNo = frmMain.txtDLNumber.Text

                        result.CustomerName = CustomerName
                        result.Address = address
                        result.City = frmMain.txtCity.Text

                        result.State = frmMain.cboState.Text

                        result.Zip = frmMain.txtZip.Text
                        result.Length = frmMain.txtLength.Text
                        result.HorsePower = frmMain.txtHP.Text
                        result.CubicCentimeters = frmMain.txtCM.Text

                        result.DataSent = strSent
                        result.DataReceived = strReceived

                        ' The entry is filed under the Setup AccountID together with LoginName and
                        ' MachineName.
                        aetws.LogTagEntry(AccountID, LoginName, MachineName, result)
                        Return True
                    End With
                End If
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds a tag entry from the stored Results, Customer and Vehicle rows of one transaction
    ''' and sends it with LogTagEntry. It returns True whenever nothing throws, including when Setup
    ''' is empty or no row matches and nothing is sent. Any exception is logged and gives False.
    ''' </summary>
    Public Function WriteServerLogEntry(ByVal TransactionNo As String, ByVal RegType As Integer, ByVal strSent As String, ByVal strReceived As String) As Boolean
        Try
            Dim ds As New DataSet
            Dim serverURL As String
            Dim AccountID As String
            Dim Query As String = ""
            Dim result As New localhost.EntryInfo

            ds = data.ExecuteDataset(data.GetConnectionString, "SELECT * FROM Setup")
            If ds.Tables(0).Rows.Count > 0 Then
                serverURL = ds.Tables(0).Rows(0)("URL")
                AccountID = ds.Tables(0).Rows(0)("AccountID") 'UserName

                ' Results is inner-joined to Customer and Vehicle, so a transaction whose customer
                ' or vehicle row is missing yields no row and nothing is sent.
                Query = "SELECT * FROM (Results INNER JOIN Customer ON Results.CustomerNumber = Customer.CustomerNumber) INNER JOIN Vehicle ON Results.VIN = Vehicle.VIN WHERE TransactionID = '" + rq(TransactionNo) + "'"

                ds = data.ExecuteDataset(data.GetConnectionString, Query)
                If ds.Tables(0).Rows.Count > 0 Then
                    With ds.Tables(0)
                        result.DateIssued = CDate(.Rows(0)("DateTime"))
                        result.RegType = RegType
                        ' CustomerNumber and VIN exist in two joined tables, so they are read by
                        ' their table-qualified column names.
                        result.CustomerNumber = .Rows(0)("Results.CustomerNumber")
                        result.LicensePlateIssued = .Rows(0)("LicensePlateNumber")
                        result.LicensePlateCode = .Rows(0)("LicensePlateCode")
                        result.TransactionID = .Rows(0)("TransactionID")
                        result.FeeCharged = .Rows(0)("ChargedFeeAmount")
                        result.Status = .Rows(0)("StatusString")
                        result.OutputData = .Rows(0)("OutputData")
                        result.ExpireDate = .Rows(0)("ExpireDate")
                        result.InsuranceCompany = .Rows(0)("InsCompany")
                        result.InsuranceType = .Rows(0)("InsType")
                        result.PolicyNumber = .Rows(0)("PolicyNumber")
                        result.VIN = .Rows(0)("Results.VIN")
                        result.Make = .Rows(0)("Make")
                        result.Type = .Rows(0)("Type")
                        result.Color = .Rows(0)("Color")
                        result.Year = .Rows(0)("vYear")
                        result.Body = .Rows(0)("Body")
                        result.NetWeight = .Rows(0)("NetWeight")
                        result.GVW = .Rows(0)("GVW")
                        result.DriverLicenseNo = .Rows(0)("DLNumber")
                        result.CustomerName = .Rows(0)("CustomerName")
                        result.Address = .Rows(0)("Address1")
                        result.City = .Rows(0)("City")
                        result.State = .Rows(0)("State")
                        result.Zip = .Rows(0)("Zip")
                        ' Length, BHP and CC may be DBNull and are then left unset; a DBNull in
                        ' any other column throws, and the method logs and returns False.
                        If Not IsDBNull(.Rows(0)("Length")) Then
                            result.Length = .Rows(0)("Length")
                        End If
                        If Not IsDBNull(.Rows(0)("BHP")) Then
                            result.HorsePower = .Rows(0)("BHP")
                        End If
                        If Not IsDBNull(.Rows(0)("CC")) Then
                            result.CubicCentimeters = .Rows(0)("CC")
                        End If
                        result.DataSent = strSent
                        result.DataReceived = strReceived

                        aetws.LogTagEntry(AccountID, LoginName, MachineName, result)
                    End With
                End If

            End If

            ' Reached after the send and also when nothing was sent.
            Return True
        Catch ex As Exception
            LogError(Nothing, ex, "", "", True)

            Return False
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Status code without sent or received text.
    ''' </summary>
    Public Sub SendStatusCode(ByVal StatusCode As StatusCodes)
        SendStatusCode(StatusCode, "", "")
    End Sub

    ''' <summary>
    ''' Reports one status code to the service with the Setup AccountID and Password, the product
    ''' version, machine and login names. Nothing is sent while WorkingOffline is True or when Setup
    ''' has no row. Every failure is swallowed, so callers never see an error from here.
    ''' </summary>
    Public Sub SendStatusCode(ByVal StatusCode As StatusCodes, ByVal strSending As String, ByVal strReceiving As String)
        Try
            ' Each call re-reads Setup, so a status burst costs one local query per code.
            If Not WorkingOffline Then
                Dim ds As New DataSet
                Dim serverURL As String
                Dim UserName As String
                Dim strPassword As String

                ds = data.ExecuteDataset(data.GetConnectionString, "SELECT * FROM Setup")
                ' With no Setup row nothing is sent and WorkingOffline stays False, so the next
                ' call tries again.
                If ds.Tables(0).Rows.Count > 0 Then
                    serverURL = ds.Tables(0).Rows(0)("URL")
                    UserName = ds.Tables(0).Rows(0)("AccountID") 'UserName
                    strPassword = ds.Tables(0).Rows(0)("Password") 'Password

                    ' An 8-second limit keeps an unreachable server from holding up the caller
                    ' longer than that.
                    aetws.Timeout = 8000

                    Try
                        aetws.SendStatusCode(UserName, strPassword, StatusCode, Application.ProductVersion.ToString(), MachineName, LoginName, strSending, strReceiving)
                    Catch ex As Exception
                        ' One failed send switches the session offline; later status codes are
                        ' dropped without any attempt.
                        WorkingOffline = True
                    End Try
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Friendly text for a service error: the function name split from the message, and the error
    ''' and help text looked up in knownerrors.ini.
    ''' </summary>
    Public Structure FRVISError
        Public FRVISFunction As String
        Public FriendlyError As String
        Public FriendlyHelp As String
    End Structure

    ''' <summary>
    ''' Looks up friendly text for a service error message in knownerrors.ini beside the executable.
    ''' The remaining message text is the section name, and FriendlyError and FriendlyHelp are its
    ''' keys, each "" when missing. Without the file only FRVISFunction is filled. On an exception,
    ''' Nothing returns a default structure whose fields are all Nothing.
    ''' </summary>
    Public Function GetKnownFRVISError(ByVal message As String) As FRVISError
        Try
            Dim ini As New TCINIAccess.TCINIAccess
            Dim path As String
            Dim knownerror As New FRVISError
            Dim funcname As String = ""

            ' Removes the exception-text prefix, so text taken from ex.ToString leaves only the
            ' function and message part.
            message = message.Replace("System.Exception: FRVIS ERROR: ", "")
            ' Same split as ParseError: "ISSUE--Bad VIN" gives function "ISSUE" and the section
            ' name "Bad VIN".
            If message.Contains("--") Then
                funcname = message.Substring(0, message.IndexOf("-"))
                message = message.Substring(message.IndexOf("-") + 2)
            End If

            path = IO.Path.Combine(IO.Path.GetDirectoryName(Application.ExecutablePath), "knownerrors.ini")

            ' The function name is returned either way; only the friendly texts depend on the
            ' file.
            If Not IO.File.Exists(path) Then
                knownerror.FRVISFunction = funcname
                knownerror.FriendlyError = ""
                knownerror.FriendlyHelp = ""
                Return knownerror
            Else
                knownerror.FRVISFunction = funcname
                ' The message must match the INI section name exactly after the prefix is removed,
                ' or both texts come back empty.
                knownerror.FriendlyError = ini.ReadINI(path, message, "FriendlyError", "")
                knownerror.FriendlyHelp = ini.ReadINI(path, message, "FriendlyHelp", "")
                Return knownerror
            End If

        Catch ex As Exception
            LogError(Nothing, ex, True)

            Return Nothing
        End Try
    End Function

    Public Function ReturnFieldValue(ByVal DataSet As AutoETagAPI.DataSet, ByVal FieldName As String) As String
        Return ""
    End Function

    ''' <summary>
    ''' Parses a fixed sample response in the |NAME=value| layout and shows its STATUS_MESSAGE and
    ''' field count in message boxes; any exception is shown in a message box as well.
    ''' </summary>
    Public Sub Test()
        Try
            Dim ds As New AutoETagAPI.DataSet

            Dim str As String = "|LAYOUT_VERSION=1.0|STATUS_CD=ERR|STATUS_MESSAGE=ORA-06502: PL/SQL: numeric or value error: character string buffer too small|DLR_LOG_NUM=|CUST_NUM=|LAST_NAME=|LAST_NAME=|FIRST_NAME=|DOB=|MIDDLE_NAME=|SEX=|NAME_SFX=|COMPANY_NAME=|STATE=|COUNTRY_CD=|STREET=|ZIP4=|CITY=|ZIP=|FOREIGN_POSTAL_CD=|COUNTY_CD=|ADDR_TIMESTAMP=|ADDR_NUM=|ADDR_TYPE_CD=|VEH_TYPE=|VEH_NUM=|YEAR_MAKE=|MJR_COLOR_CD=|MNR_COLOR_CD=|BODY_CD=|MAKE_CD=|NET_WEIGHT=|GROSS_VEH_WEIGHT=|LENGTH_FEET=|BRAKE_HORSE_POWER=|CUBIC_CENTIMETERS=|"

            ' "|" separates the fields and "=" separates each name from its value.
            ds.Create(str, "|", "=")

            MsgBox(ds.Fields("STATUS_MESSAGE").Value)
            MsgBox(ds.FieldCount)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#Region " File Utilities "
    ''' <summary>
    ''' Returns True only when testwrite.txt can be deleted and then created and written in
    ''' CommonDataPath, and leaves the new file behind. Any failure, including a missing folder,
    ''' gives False.
    ''' </summary>
    Public Function TestWriteAccess() As Boolean
        Try
            ' Deleting a missing file does not throw, so only a missing folder or a lack of rights
            ' fails this step.
            IO.File.Delete(IO.Path.Combine(CommonDataPath, "testwrite.txt"))

            Dim sw As IO.StreamWriter

            sw = IO.File.CreateText(IO.Path.Combine(CommonDataPath, "testwrite.txt"))
            sw.WriteLine("TestWrite")
            sw.Close()

            Return True
        Catch
            Return False
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Opens url with the system's default handler; any failure is shown to the user in a message
    ''' box instead of being thrown.
    ''' </summary>
    Public Sub LaunchBrowser(ByVal url As String)
        Try
            Dim p As Process = New Process

            ' Mono opens no URL through Process.Start(url): off Windows xdg-open hands it to the browser.
            p = If(Environment.OSVersion.Platform = PlatformID.Win32NT, Process.Start(url), Process.Start("xdg-open", url))
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Doubles single quotes for use inside SQL string literals: O'Brien becomes O''Brien, which
    ''' Access reads back as O'Brien.
    ''' </summary>
    Public Function rq(ByVal strString As String) As String
        Return Replace(strString, "'", "''")
    End Function

    ''' <summary>
    ''' Grants the Everyone group full control on the directory and on each file directly inside it;
    ''' subfolders and their files are not visited. Any exception is rethrown.
    ''' </summary>
    Public Sub SetFilePermissionToAll(ByVal Directory As String)
        Try
            Dim oDirectoryInfo As IO.DirectoryInfo = New IO.DirectoryInfo(Directory)
            Dim oDirectorySecurity As New Security.AccessControl.DirectorySecurity
            Dim oFileSecurity As New Security.AccessControl.FileSecurity
            Dim oFileSystemAccessRule As Security.AccessControl.FileSystemAccessRule

            ' WorldSid is the well-known Everyone identity; it needs no domain SID, so Nothing is
            ' passed for it.
            Dim oIdentityReference As System.Security.Principal.IdentityReference = New System.Security.Principal.SecurityIdentifier( _
                System.Security.Principal.WellKnownSidType.WorldSid, _
                Nothing _
                )

            ' No inheritance flags are given, so the rule covers the directory object itself; the
            ' loop below applies it to each file separately.
            oFileSystemAccessRule = New System.Security.AccessControl.FileSystemAccessRule( _
                oIdentityReference, _
                Security.AccessControl.FileSystemRights.FullControl, _
                Security.AccessControl.AccessControlType.Allow _
                )

            oDirectorySecurity.AddAccessRule(oFileSystemAccessRule)
            oDirectoryInfo.SetAccessControl(oDirectorySecurity)

            Dim oFileInfo As IO.FileInfo

            ' GetFiles lists only the top level of the directory, so files in subfolders keep
            ' their existing permissions.
            For Each oFileInfo In oDirectoryInfo.GetFiles()
                oFileSecurity.AddAccessRule(oFileSystemAccessRule)
                oFileInfo.SetAccessControl(oFileSecurity)
            Next

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Turns currency text into a number: "$" is removed and the rest is parsed as Decimal by the
    ''' current culture. "$1,234.50" gives 1234.5 in a culture that uses comma grouping. Nothing,
    ''' blank or unparsable text gives 0.
    ''' </summary>
    Public Function Unformat(ByVal strString As Object) As Double
        Try
            If IsNothing(strString) Then
                Return 0
            End If
            ' Only "$" is removed; other currency symbols stay and make the parse fail, which
            ' returns 0.
            strString = Replace(strString.ToString, "$", "")
            ' Convert.ToDecimal("") throws, so a DBNull or empty value passed in also ends as 0.
            Return CDbl(Convert.ToDecimal(strString))
        Catch ex As Exception
            Return 0
        End Try
    End Function

#Region " Security Functions "
    ''' <summary>
    ''' Checks the current process's token; with UAC active, an administrator account running
    ''' without elevation is not in the Administrator role and gets False.
    ''' </summary>
    Public Function IsUACAdmin() As Boolean
        If Not My.User.IsInRole(ApplicationServices.BuiltInRole.Administrator) Then
            Return False
        End If

        Return True
    End Function
#End Region

#Region " Receipt Printing "
    ''' <summary>
    ''' Shows the receipt report in a sizable preview window on Letter layout, passing p1 as the
    ''' parameter names and v1 as the values, paired by index. It returns True once PrintReport
    ''' returns; on an error it shows the exception in a message box and returns the default False.
    ''' </summary>
    Public Function PrintDSReceipt(ByVal p1 As String(), ByVal v1 As String()) As Boolean
        Try
            Dim tcploginfo As New TCPrint.TCPrintHelper.LoginInfo 'the one to login to the database

            ' The login comes from GetReportDataLogin and replaces the one created on the line
            ' above; if that helper fails it returns Nothing.
            tcploginfo = GetReportDataLogin()

            Dim wp As New TCPrint.WindowProperties

            wp.Text = "MelvaLor Receipt"
            wp.BorderStyle = Windows.Forms.FormBorderStyle.Sizable


            ' The receipt template is read from ApplicationPath itself, not the Reports subfolder.
            Dim path As String = IO.Path.Combine(ApplicationPath, "TCReceipt.rpt")

            Dim tcpprinterinformation As New TCPrint.TCPrintHelper.PrinterInfo
            tcpprinterinformation.PrinterName = "" 'Set the name to printer to send the print preview
            Dim TCp1 As New TCPrint.TCPrintHelper
            TCp1.Preview = True
            TCp1.Copies = 1
            TCp1.Layout = TCPrint.TCPrintHelper.PaperLayout.Letter
            TCp1.PrintDetails = True
            TCp1.ReportLoginInfo = tcploginfo
            TCp1.ReportPath = path
            TCp1.WindowProperties = wp

            TCp1.Printer = tcpprinterinformation
            TCp1.IgnoreDoNotPrint = True
            ' The False argument is passed exactly as PrintReport does for its date-range reports.
            TCp1.PrintReport(False, p1, v1)
            Return True

        Catch ex As System.Exception
            ' HelpLink names the report on the exception object; the message box below shows
            ' ex.ToString.
            ex.HelpLink = "Report Name -- Receipt.rpt"
            MessageBox.Show(ex.ToString, "Internal Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

#End Region

End Module
