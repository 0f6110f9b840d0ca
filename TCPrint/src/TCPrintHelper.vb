' Wraps the Crystal Reports engine so a caller can set the report path, database login,
' parameters, selection formula, sort fields and printer once on an instance, then print, preview
' or export a report file. Each public action creates its own ReportDocument and loads the file.
' It then applies the instance settings in a fixed order: keyword checks, table logons, passed
' parameters, unsuppressed sections, sort, selection formula, printer choice and prompts for
' missing parameters. Smaller helpers read a report's selection formula, parameter names or
' keywords without printing. While debug mode is on, timing entries go to a size-rotated text log
' under the common application data folder, and the constructor reads that flag back from the
' current user's registry.
Imports System.Windows.Forms
Imports System.Reflection
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.IO

''' <summary>
''' Settings are plain fields behind the properties below and persist between calls, so one instance
''' can run several reports after changing only ReportPath or SelectionFormula. Inheriting
''' WindowProperties is separate from the WindowProperties property, which is what the preview form
''' copies its size and style from.
''' </summary>
Public Class TCPrintHelper
    Inherits WindowProperties

#Region "Variables"
    Private Const ProductName As String = "TCPrint"
    ''' <summary>
    ''' Folder for debug.txt and its rotated backups; the constructor creates it, and
    ''' GetLogLocation, GetLogFiles and DeleteLogFiles all work in it.
    ''' </summary>
    Private ReadOnly _commonDataPath As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData),
                                                                 "CyviNia\Common\TCPrint")
    ''' <summary>
    ''' Shared by the public methods: each overwrites it on entry and passes it to DebugPrint, so it
    ''' only reflects the most recent call.
    ''' </summary>
    Private _startTime As Date = Nothing
    ''' <summary>
    ''' Loaded from the registry by the constructor and changed by ToggleDebugMode; DebugPrint
    ''' writes nothing while it is False.
    ''' </summary>
    Private _debugMode As Boolean = False

    Private strReportPath As String
    Private strSelectionFormula As String
    ''' <summary>
    ''' Passed as the copy count to PrintToPrinter; defaults to a single copy.
    ''' </summary>
    Private intCopies As Integer = 1
    Private enumLayout As PaperLayout
    Private wProperties As WindowProperties
    ''' <summary>
    ''' Despite the prefix this holds a LoginInfo structure, so an unset instance carries Nothing
    ''' strings and False flags, which sends both print paths to the direct-logon branch.
    ''' </summary>
    Private enumLoginInfo As LoginInfo
    Private bPrintDetails As Boolean
    Private bPreview As Boolean
    ''' <summary>
    ''' A structure, so it is never Nothing; PrintReport and ExportReport choose between its printer
    ''' and a PrintDialog by PrinterName alone.
    ''' </summary>
    Private oPrinterInfo As PrinterInfo
    ''' <summary>
    ''' When True, the DoNotPrint keyword checks in IsVisible, PrintReport and ExportReport are
    ''' skipped.
    ''' </summary>
    Private bIgnoreDoNotPrint As Boolean = False
    Private bOverrideExistingSelectionFormula As Boolean = False
    ''' <summary>
    ''' Jagged array of pairs: element (0) is a field name looked up by GetReportFieldFromStringName
    ''' and element (1) is a sort direction parsed with CInt. Left as Nothing, no sorting is
    ''' applied.
    ''' </summary>
    Private oSortFields()() As String = Nothing

#End Region
#Region "Enums & Structures"

    ''' <summary>
    ''' Database logon applied to every table of a loaded report. UseDSN selects the ODBC branch,
    ''' where ServerName is taken as the DSN name; otherwise ServerName, DatabaseName, UserName and
    ''' Password go into each table's ConnectionInfo. ConnectionString and ServerPort are not read
    ''' by this class.
    ''' </summary>
    Public Structure LoginInfo
        Dim ServerName As String
        Dim DatabaseName As String
        Dim UserName As String
        Dim Password As String
        Dim DatabaseType As eDataBaseType
        Dim UseTrusted As Boolean
        Public Property ConnectionString As String
        Public Property UseDSN As Boolean
        Dim ServerPort As Integer
    End Structure

    ''' <summary>
    ''' ExportReport hands the chosen member to ExportToDisk by its number, so each value has to
    ''' line up with the engine's own export format numbering.
    ''' </summary>
    Public Enum ExportFormats
        CharacterSeparatedValues = 10
        CrystalReport = 1
        EditableRTF = 12
        Excel = 4
        ExcelRecord = 8
        HTML32 = 6
        HTML40 = 7
        NoFormat = 0
        PortableDocFormat = 5
        RichText = 2
        TabSeperatedText = 11
        Text = 9
        WordForWindows = 3
        Xml = 13
    End Enum

    ''' <summary>
    ''' Portrait and Landscape reach Crystal's PaperOrientation by number; Unknown (0) means the
    ''' report keeps its own orientation. Letter shares the value 1 with Portrait, so the two cannot
    ''' be told apart once assigned.
    ''' </summary>
    Public Enum PaperLayout
        Unknown = 0
        Portrait = 1
        Landscape = 2
        ''' <summary>
        ''' Letter paper, printed portrait.
        ''' </summary>
        Letter = 1
    End Enum

    ''' <summary>
    ''' A PrinterName of "Select" makes the print and export paths show a PrintDialog;
    ''' PaperOrientation is applied in both cases unless it is Unknown.
    ''' </summary>
    Public Structure PrinterInfo
        Dim PrinterName As String
        Dim PrinterPort As String
        Dim PaperOrientation As PaperLayout
    End Structure

    ''' <summary>
    ''' Only MSACCESS and ACCESS2K7 change behaviour in this class: without trusted logon they blank
    ''' the database name in the direct-logon branch.
    ''' </summary>
    Public Enum eDataBaseType
        SQL2K = 1
        SQL2005 = 2
        MSACCESS = 3
        ORACLE = 4
        MYSQL = 5
        ACCESS2K7 = 6
        SQL2008 = 7
        SQLITE = 8
        SQLLOCALDB = 9
    End Enum
#End Region
#Region "Properties"

    ''' <summary>
    ''' Defaults to Excel and is passed to ExportToDisk unchanged.
    ''' </summary>
    Public Property ExportType As ExportFormats = ExportFormats.Excel
    ''' <summary>
    ''' An empty ExportPath makes ExportReport ask for a file with a SaveFileDialog; otherwise the
    ''' file goes to ExportPath combined with ExportFileName.
    ''' </summary>
    Public Property ExportPath As String = ""
    Public Property ExportFileName As String = ""
    ''' <summary>
    ''' When True, PrintReport opens the viewer form instead of printing, and reports whose keywords
    ''' contain "preview" are allowed to run.
    ''' </summary>
    Public Property Preview As Boolean
        Get
            Return bPreview
        End Get
        Set(ByVal value As Boolean)
            bPreview = value
        End Set
    End Property
    ''' <summary>
    ''' When True, every section of every area except the last is unsuppressed before output, unless
    ''' the report's keywords mark it NoDetails.
    ''' </summary>
    Public Property PrintDetails As Boolean
        Get
            Return bPrintDetails
        End Get
        Set(ByVal value As Boolean)
            bPrintDetails = value
        End Set
    End Property
    Public Property ReportLoginInfo As LoginInfo
        Get
            Return enumLoginInfo
        End Get
        Set(ByVal value As LoginInfo)
            enumLoginInfo = value
        End Set
    End Property
    Public Property ReportPath As String
        Get
            Return strReportPath
        End Get
        Set(ByVal value As String)
            strReportPath = value
        End Set
    End Property
    ''' <summary>
    ''' Merged into the report's own record selection formula at print or export time; see
    ''' OverrideExistingSelectionFormula for how.
    ''' </summary>
    Public Property SelectionFormula As String
        Get
            Return strSelectionFormula
        End Get
        Set(ByVal value As String)
            strSelectionFormula = value
        End Set
    End Property
    ''' <summary>
    ''' False appends SelectionFormula to an existing report formula with AND; True replaces the
    ''' report's formula outright.
    ''' </summary>
    Public Property OverrideExistingSelectionFormula As Boolean
        Get
            Return bOverrideExistingSelectionFormula
        End Get
        Set(ByVal value As Boolean)
            bOverrideExistingSelectionFormula = value
        End Set
    End Property
    Public Property Copies As Integer
        Get
            Return intCopies
        End Get
        Set(ByVal value As Integer)
            intCopies = value
        End Set
    End Property
    ''' <summary>
    ''' Stored only; the orientation actually applied comes from Printer.PaperOrientation.
    ''' </summary>
    Public Property Layout As PaperLayout
        Get
            Return enumLayout
        End Get
        Set(ByVal value As PaperLayout)
            enumLayout = value
        End Set
    End Property
    Public Property Printer As PrinterInfo
        Get
            Return oPrinterInfo
        End Get
        Set(ByVal value As PrinterInfo)
            oPrinterInfo = value
        End Set
    End Property
    Public Property WindowProperties As WindowProperties
        Get
            Return wProperties
        End Get
        Set(ByVal value As WindowProperties)
            wProperties = value
        End Set
    End Property
    Public Property IgnoreDoNotPrint As Boolean
        Get
            Return bIgnoreDoNotPrint
        End Get
        Set(ByVal value As Boolean)
            bIgnoreDoNotPrint = value
        End Set
    End Property
    ''' <summary>
    ''' See oSortFields for the expected shape of each entry.
    ''' </summary>
    Public Property SortFields As String()()
        Get
            Return oSortFields
        End Get
        Set(ByVal value As String()())
            oSortFields = value
        End Set
    End Property
#End Region
#Region "Public Functions"

    ''' <summary>
    ''' Loads and closes a report without keeping it, so a bad path or unreadable file surfaces as
    ''' an exception to the caller; no instance setting is read or changed.
    ''' </summary>
    Public Sub Initialize(AnyReportPath As String)
        Try
            Dim rd As ReportDocument = New ReportDocument()
            rd.Load(AnyReportPath)
            rd.Close()
            rd.Dispose()
        Catch exp As Exception
            Throw exp
        End Try
    End Sub

    ''' <summary>
    ''' Returns False only when DoNotPrint checks are active and the keyword text is exactly
    ''' "DoNotPrint"; any other text, including a longer keyword list, gives True. PrintReport looks
    ''' for the word anywhere, case-insensitively, so a report can pass here and still be refused
    ''' there.
    ''' </summary>
    Public Function IsVisible(ReportName As String) As Boolean

        _startTime = Now()
        Dim rd As ReportDocument = New ReportDocument()

        Try

            Dim returnValue As Boolean = False

            rd.Load(ReportName)
            If Not bIgnoreDoNotPrint Then
                If rd.SummaryInfo.KeywordsInReport = "DoNotPrint" Then
                    rd.Close()
                    rd.Dispose()
                    returnValue = False
                Else
                    rd.Close()
                    rd.Dispose()
                    returnValue = True
                End If
            Else
                rd.Close()
                rd.Dispose()
                returnValue = True
            End If
            DebugPrint("IsVisible()", _startTime, Now())

            Return returnValue

        Catch exp As Exception

            ' Close only if Load got far enough to set a file name; the exception is then logged
            ' with its text and rethrown. The other public methods end the same way.
            If Not IsNothing(rd) Then
                If rd.FileName <> "" Then
                    rd.Close()
                End If
            End If
            DebugPrint("IsVisible()", _startTime, Now(), exp.ToString())
            Throw exp

        End Try

        ' Note: dont need to call rd.Dispose() - will call it when destructor is finished
    End Function

    ''' <summary>
    ''' Gets the SelectionFormula from a report
    ''' </summary>
    ''' <returns>SelectionFormual</returns>
    ''' <remarks></remarks>
    Public Function GetSelectionFormula() As String
        ' Uses the instance's ReportPath; the overload below accepts any report file.
        Return GetSelectionFormula(ReportPath)
    End Function
    Public Function GetSelectionFormula(ReportName As String) As String

        _startTime = Now()
        Dim rd As ReportDocument = New ReportDocument()

        Try
            rd.Load(ReportName)
            DebugPrint("GetSelectionFormula()", _startTime, Now())

            ' Returns the formula as stored in the report file, without SelectionFormula merged
            ' in; the document is closed right after reading it.
            Dim returnValue As String = rd.RecordSelectionFormula
            rd.Close()
            Return returnValue

        Catch exp As Exception
            If Not IsNothing(rd) Then
                If rd.FileName <> "" Then
                    rd.Close()
                End If
            End If

            DebugPrint("GetSelectionFormula()", _startTime, Now(), exp.ToString())
            Throw exp

        End Try
        ' Note: don't need to call rd.Dispose() - will call it when destructor is finished
    End Function


    ''' <summary>
    ''' Gets the parameter fields from a report
    ''' </summary>
    ''' <returns>Array of ParameterFields</returns>
    ''' <remarks></remarks>
    Public Function GetParameterFields() As String()
        Return GetParameterFields(ReportPath)
    End Function
    ''' <summary>
    ''' Builds the list one element at a time with ReDim Preserve, so a report with three parameters
    ''' yields an array of three names in the report's order. A report with no parameters returns
    ''' Nothing rather than an empty array.
    ''' </summary>
    Public Function GetParameterFields(ReportName As String) As String()
        _startTime = Now()

        Dim rd As ReportDocument = New ReportDocument()

        Dim returnValue() As String = Nothing
        Dim i As Integer = 0

        Try

            rd.Load(ReportName)

            i = 0

            For i = 0 To rd.ParameterFields.Count - 1
                'Reserve Array Space
                ReDim Preserve returnValue(i)
                returnValue(i) = rd.ParameterFields.Item(i).Name
            Next

            rd.Close()
            DebugPrint("GetParameterFields()", _startTime, Now())
            Return returnValue

        Catch exp As Exception

            If Not IsNothing(rd) Then
                If rd.FileName <> "" Then
                    rd.Close()
                End If
            End If

            DebugPrint("GetParameterFields()", _startTime, Now(), exp.ToString())
            Throw exp

        End Try
        'Note: don't need to call rd.Dispose() - will call it when destructor is finished
    End Function

    ''' <summary>
    ''' Prints a report
    ''' Does not wait for close when viewing on Crystal Viewer
    ''' Does not pass any parameters
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub PrintReport()
        ' The shorter overloads fill in no wait, empty parameter arrays and pages 0 to 0, which
        ' PrintToPrinter takes as the whole report.
        PrintReport(False, {}, {})
    End Sub
    ''' <summary>
    ''' Prints a report
    ''' Does not pass any parameters
    ''' </summary>
    ''' <param name="WaitForClose"></param>
    ''' <remarks></remarks>
    Public Sub PrintReport(WaitForClose As Boolean)
        PrintReport(WaitForClose, {}, {})
    End Sub

    ''' <summary>
    ''' Prints a report
    ''' </summary>
    ''' <param name="WaitForClose"></param>
    ''' <param name="Params"></param>
    ''' <param name="ParamValues"></param>
    ''' <remarks></remarks>
    Public Sub PrintReport(WaitForClose As Boolean, Params() As String, ParamValues() As String)
        PrintReport(WaitForClose, Params, ParamValues, 0)
    End Sub
    Public Sub PrintReport(WaitForClose As Boolean, Params() As String, ParamValues() As String, StartPage As Integer)
        PrintReport(WaitForClose, Params, ParamValues, StartPage, 0)
    End Sub
    ''' <summary>
    ''' Cancelling the printer dialog or a parameter prompt returns quietly after closing the
    ''' report. Other failures close the report, are logged and are rethrown.
    ''' </summary>
    Public Sub PrintReport(WaitForClose As Boolean, Params() As String, ParamValues() As String, StartPage As Integer, EndPage As Integer)

        _startTime = Now()
        Dim rd As ReportDocument = New ReportDocument()

        Try

            Dim errorMessage As String = Nothing
            Dim blnNoDetails As Boolean = False
            Dim i As Integer = 0
            Dim id As Integer = 0
            Dim FoundSortField As Boolean = True
            Dim maxSortFields As Int32 = 0

            ' Checked before Load so a missing file gives this message instead of the engine's own
            ' load error.
            If Not IO.File.Exists(strReportPath) Then
                Throw New Exception("Report file does not exist at: " & strReportPath)
            End If

            rd.Load(strReportPath)
            ' Keyword tests here are substring matches on the lower-cased keyword text, so
            ' "DoNotPrint, Preview" triggers both checks. ExportReport instead compares the whole
            ' keyword text exactly.
            If Not bIgnoreDoNotPrint Then
                If rd.SummaryInfo.KeywordsInReport <> "" Then
                    If rd.SummaryInfo.KeywordsInReport.ToLower.Contains("donotprint") Then
                        Throw New PrintException("This report is not designed to be run from this screen" & vbCrLf & "Please run this report from the menu item on the main screen")
                    End If
                End If
            End If
            If rd.SummaryInfo.KeywordsInReport <> "" Then
                ' A report flagged "preview" refuses to print directly; with Preview set it
                ' carries on.
                If rd.SummaryInfo.KeywordsInReport.ToLower.Contains("preview") And (Not bPreview) Then
                    Throw New PrintException("This report must be previewed" & vbCrLf & "Please run this report with the preview option selected")
                End If
                ' NoDetails stops the PrintDetails unsuppression below from touching this report.
                If rd.SummaryInfo.KeywordsInReport.ToLower.Contains("nodetails") Then
                    blnNoDetails = True
                End If
            End If

            Dim blnIsLoaded As Boolean = rd.IsLoaded

            'The following line sets the login info (User name and passowrd) 
            'for the crystal report 
            If enumLoginInfo.UseDSN Then
                'This is the code block we use if we are connecting to the
                'database using a DSN instead of individual connection parameters
                'The DSN already has the connection string in it with 
                'user name and password information, this code is similar to 
                'looping thru all tables and setting the longOnInfo of each
                'one to the one we created below.  
                'For our purposes we should just set the ConnectionInfo of
                'the first table so that the system knows that we are not
                'passing in a user name and password on purpose.

                Dim ci As ConnectionInfo = New ConnectionInfo()
                ' One ConnectionInfo is built here and shared by every table. The ODBC DLL and RDO
                ' type make the engine connect through the DSN named in ServerName, with
                ' DatabaseName as both the database and the server description.
                Dim da As DbConnectionAttributes = New DbConnectionAttributes()

                da.Collection.Set("DSN", enumLoginInfo.ServerName)
                da.Collection.Set("UseDSNProperties", "True")

                ci.LogonProperties.Clear()
                ci.Attributes.Collection.Clear()
                ci.DatabaseName = ""
                ci.ServerName = ""
                ci.UserID = ""
                ci.Password = ""

                ci.Attributes.Collection.Set("Database DLL", "Crdb_odbc.Dll")
                ci.Attributes.Collection.Set("QE_DatabaseName", enumLoginInfo.DatabaseName)
                ci.Attributes.Collection.Set("QE_DatabaseType", "ODBC(RDO)")
                ci.Attributes.Collection.Set("QE_LogonProperties", da)
                ci.Attributes.Collection.Set("QE_ServerDescription", enumLoginInfo.DatabaseName)
                ci.Attributes.Collection.Set("QE_SQLDB", True)
                ci.Attributes.Collection.Set("SSO Enabled", False)

                ' Set again from the DSN attributes after the Clear above, so the logon carries
                ' only the DSN values and the blank name and password.
                ci.LogonProperties = da.Collection

                'Loop through all the tables and set the connectionInfo
                'First we get the loginfo object of the table
                For i = 0 To rd.Database.Tables.Count - 1
                    Dim tli As TableLogOnInfo = rd.Database.Tables(i).LogOnInfo
                    'We set the connectioninfo object of the logoninfo object = to our
                    'new connectioninfo object
                    tli.ConnectionInfo = ci
                    'Finally we apply this logoninfo to the current table
                    rd.Database.Tables(i).ApplyLogOnInfo(tli)
                Next
            Else
                'this is the code block we use if we are sending the
                'connection parameters direct
                'Loop thru each table in the report
                'Create for each table a new loginfo object
                For i = 0 To rd.Database.Tables.Count - 1

                    Dim tli As TableLogOnInfo = rd.Database.Tables(i).LogOnInfo
                    'the report name is stored in the object during design
                    'what ever report design software was used
                    tli.ReportName = rd.Database.Tables(i).LogOnInfo.ReportName
                    'populate all values into the loginfo object
                    'that were passed in on the class module
                    tli.ConnectionInfo.ServerName = enumLoginInfo.ServerName
                    tli.ConnectionInfo.DatabaseName = enumLoginInfo.DatabaseName
                    tli.ConnectionInfo.UserID = enumLoginInfo.UserName
                    tli.ConnectionInfo.Password = enumLoginInfo.Password
                    ' Integrated security takes over from the user name and password copied above.
                    ' For Access types without trusted logon, ServerName is left as the only
                    ' pointer to the data.
                    If enumLoginInfo.UseTrusted Then
                        tli.ConnectionInfo.IntegratedSecurity = enumLoginInfo.UseTrusted
                    Else
                        If enumLoginInfo.DatabaseType = eDataBaseType.ACCESS2K7 Or enumLoginInfo.DatabaseType = eDataBaseType.MSACCESS Then
                            tli.ConnectionInfo.DatabaseName = "" 'Server name and filename the same
                        Else
                        End If

                    End If
                    'apply the loginfo object to the report table
                    rd.Database.Tables(i).ApplyLogOnInfo(tli)

                Next

            End If

            ' Params and ParamValues are paired by index, so ParamValues needs at least as many
            ' entries as Params. An empty name skips its pair. A failing pair, including one with
            ' no value, shows the exception in a message box and the loop carries on.
            If Not IsNothing(Params) Then
                For i = 0 To Params.Length - 1
                    Try
                        If Params(i) <> "" Then
                            rd.SetParameterValue(Params(i), ParamValues(i))
                        End If
                    Catch ex As Exception
                        MsgBox(ex.ToString)
                    End Try
                Next
            End If

            If bPrintDetails And (Not blnNoDetails) Then
                ' Count - 2 leaves the last area alone: with five areas, indices 0 to 3 are
                ' unsuppressed and area 4 keeps its report setting.
                For i = 0 To rd.ReportDefinition.Areas.Count - 2
                    For id = 0 To rd.ReportDefinition.Areas.Item(i).Sections.Count - 1
                        rd.ReportDefinition.Areas.Item(i).Sections.Item(id).SectionFormat.EnableSuppress = False
                    Next
                Next
            End If

            ' GetUpperBound throws when SortFields was never set, which is how that case is
            ' detected; an empty array gives -1 and the loop below runs zero times.
            Try
                maxSortFields = oSortFields.GetUpperBound(0)
                FoundSortField = True
            Catch e As Exception
                FoundSortField = False
            End Try

            If FoundSortField Then
                For i = 0 To oSortFields.GetUpperBound(0)
                    Dim rptField As FieldDefinition
                    ' Each matching name overwrites the report's first sort field, so with several
                    ' pairs the last one found decides the sort; names that match no field are
                    ' skipped. The report needs at least one sort field for Item(0) to exist.
                    rptField = GetReportFieldFromStringName(rd, oSortFields(i)(0))

                    If Not IsNothing(rptField) Then
                        rd.DataDefinition.SortFields.Item(0).Field = rptField
                        rd.DataDefinition.SortFields.Item(0).SortDirection = CInt(oSortFields(i)(1))

                    End If

                Next
            End If

            ' Example: report formula {T.a} = 1 with SelectionFormula {T.b} > 5 becomes {T.a} = 1
            ' AND ({T.b} > 5), the parentheses keeping the added formula grouped. An empty
            ' SelectionFormula leaves the report's formula alone.
            If strSelectionFormula <> "" Then
                If rd.RecordSelectionFormula <> "" Then

                    If bOverrideExistingSelectionFormula Then
                        rd.RecordSelectionFormula = strSelectionFormula
                    Else
                        rd.RecordSelectionFormula = rd.RecordSelectionFormula & " AND (" & strSelectionFormula & ")"
                    End If
                Else
                    rd.RecordSelectionFormula = strSelectionFormula
                End If
            End If

            ' IsNothing on the structure is always False, so only the name decides. Any name other
            ' than "Select", including an unset one, is assigned directly, and "Select" opens a
            ' PrintDialog. This happens even when Preview is set.
            If Not IsNothing(oPrinterInfo) And oPrinterInfo.PrinterName <> "Select" Then
                rd.PrintOptions.PrinterName = oPrinterInfo.PrinterName
                If oPrinterInfo.PaperOrientation <> PaperLayout.Unknown Then
                    rd.PrintOptions.PaperOrientation = oPrinterInfo.PaperOrientation
                End If
            Else
                Dim printDialog As PrintDialog = New PrintDialog
                If printDialog.ShowDialog() = DialogResult.OK Then
                    rd.PrintOptions.PrinterName = printDialog.PrinterSettings.PrinterName
                    If oPrinterInfo.PaperOrientation <> PaperLayout.Unknown Then
                        rd.PrintOptions.PaperOrientation = oPrinterInfo.PaperOrientation
                    End If
                Else
                    If Not IsNothing(rd) Then
                        If rd.FileName <> "" Then
                            rd.Close()
                        End If
                    End If

                    DebugPrint("PrintReport()", _startTime, Now())
                    ' Cancelling the dialog is not treated as an error: the report is closed, the
                    ' call is logged and nothing is printed or previewed.
                    Exit Sub
                End If

            End If

            'Finds any parameters for report and display a box
            'so that the user can enter a value and then this
            'prompt value is passed to the report
            For i = 0 To rd.ParameterFields.Count - 1
                Dim ParaName As String = ""
                Dim ParaPrompt As String = ""
                Dim ParaPromptDefault As Object = ""
                Dim ParaDisplayProperty As String = ""
                Dim ParaDataType As ParameterValueKind = Nothing
                Dim discreteVal As ParameterDiscreteValue = Nothing
                Dim paraFieldVal As CrystalDecisions.Shared.ParameterDiscreteValue = Nothing
                ParaName = rd.ParameterFields.Item(i).Name
                ParaPrompt = rd.ParameterFields.Item(i).PromptText
                ParaDataType = rd.ParameterFields.Item(i).ParameterValueType
                ' PromptingBox's value type follows the parameter's kind; kinds not listed keep
                ' vtString.
                Dim returnType As PromptingBox.ValueTypes = PromptingBox.ValueTypes.vtString
                Select Case ParaDataType
                    Case ParameterValueKind.BooleanParameter
                        returnType = PromptingBox.ValueTypes.vtBoolean
                    Case ParameterValueKind.CurrencyParameter
                        returnType = PromptingBox.ValueTypes.vtCurrency
                    Case ParameterValueKind.DateParameter
                        returnType = PromptingBox.ValueTypes.vtDate
                    Case ParameterValueKind.DateTimeParameter
                        returnType = PromptingBox.ValueTypes.vtDateTime
                    Case ParameterValueKind.NumberParameter
                        returnType = PromptingBox.ValueTypes.vtNumber
                    Case ParameterValueKind.StringParameter
                        returnType = PromptingBox.ValueTypes.vtString
                    Case ParameterValueKind.TimeParameter
                        returnType = PromptingBox.ValueTypes.vtTime
                End Select

                ' The same index i reads the engine's ParameterFields and the client document's
                ' data definition, so both must list parameters in the same order. The first
                ' initial value of the definition becomes the prompt default.
                Dim paramFieldDef As CrystalDecisions.ReportAppServer.DataDefModel.ParameterField = rd.ReportClientDocument.DataDefController.DataDefinition.ParameterFields(i)
                ParaPromptDefault = getDiscreteValues(paramFieldDef)

                ' A parameter that already has a current value, such as one set from Params, is
                ' not prompted for; one hidden from the panel is left unset.
                If rd.ParameterFields.Item(i).CurrentValues.Count > 0 Then
                    discreteVal = rd.ParameterFields.Item(i).CurrentValues(0)
                    ParaDisplayProperty = discreteVal.Value
                Else
                    If paramFieldDef.IsShownOnPanel Then
                        Dim myPrompt As New PromptingBox
                        Dim myResult As Object = myPrompt.ShowPrompt(ParaPrompt, "Enter Value", returnType, ParaPromptDefault)
                        ' A Nothing result means the prompt gave no value. The call then
                        ' closes the report and returns without preview, printing or a debug
                        ' entry.
                        If Not IsNothing(myResult) Then
                            rd.SetParameterValue(ParaName, myResult)
                        Else
                            rd.Close()
                            Exit Sub
                        End If
                    End If
                End If
            Next

            ' The viewer keeps rd through CRViewer.ReportSource and cr, so this branch neither
            ' closes the document nor logs the call. With WaitForClose the call blocks until the
            ' form is closed; otherwise it returns at once.
            If bPreview Then
                Dim formViewer As New frmPrint

                ' Window title, geometry and style are copied only when the WindowProperties
                ' property has been set.
                If Not IsNothing(WindowProperties) Then
                    formViewer.Text = wProperties.Text
                    formViewer.Left = wProperties.Left
                    formViewer.Top = wProperties.Top
                    formViewer.Width = wProperties.Width
                    formViewer.Height = wProperties.Height
                    formViewer.MaximizeBox = wProperties.MaximizeBox
                    formViewer.MinimizeBox = wProperties.MinimizeBox
                    formViewer.ControlBox = wProperties.ControlBox
                    formViewer.FormBorderStyle = wProperties.BorderStyle
                End If

                formViewer.CRViewer.ReportSource = rd
                formViewer.cr = rd
                If WaitForClose Then
                    formViewer.ShowDialog()

                Else
                    formViewer.Show()
                End If

            Else

                ' Copies come from Copies, collation is on, and StartPage and EndPage of 0 print
                ' the whole report; after printing the document is closed and disposed.
                rd.PrintToPrinter(intCopies, True, StartPage, EndPage)

                rd.Close()
                rd.Dispose()

                DebugPrint("PrintReport()", _startTime, Now())
            End If
        Catch exp As Exception
            If Not IsNothing(rd) Then
                If rd.FileName <> "" Then
                    rd.Close()
                End If
            End If

            DebugPrint("PrintReport()", _startTime, Now(), exp.ToString())
            Throw exp

        End Try
        ' Note: don't need to call rd.Dispose() - will call it when destructor is finished
    End Sub

    ''' <summary>
    ''' Returns the Value of the first initial value of a parameter definition, or Nothing when
    ''' there is none. No return type is declared, so the result is Object, which ExportReport
    ''' converts to String.
    ''' </summary>
    Private Function getDiscreteValues(paramField As CrystalDecisions.ReportAppServer.DataDefModel.ISCRParameterField)
        'return nothing if ther eis no discrete value
        If paramField.InitialValues.Count > 0 Then
            Return paramField.InitialValues.Cast(Of Object) _
                            .Select(Function(discreteDefaultVal) DirectCast(discreteDefaultVal, CrystalDecisions.ReportAppServer.DataDefModel.ParameterFieldDiscreteValue)) _
                            .Select(Function(discreteDefaultVal) discreteDefaultVal.Value) _
                            .FirstOrDefault

        Else
            Return Nothing
        End If
    End Function


    ''' <summary>
    ''' Exports a report
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ExportReport()
        ' Overloads mirror those of PrintReport and end in the full ExportReport below.
        ExportReport(False, {}, {})
    End Sub

    ''' <summary>
    ''' Exports a report
    ''' </summary>
    ''' <param name="WaitForClose"></param>
    ''' <remarks></remarks>
    Public Sub ExportReport(WaitForClose As Boolean)
        ExportReport(WaitForClose, {}, {})
    End Sub

    ''' <summary>
    ''' Exports a report
    ''' </summary>
    ''' <param name="WaitForClose"></param>
    ''' <param name="Params"></param>
    ''' <param name="ParamValues"></param>
    ''' <remarks></remarks>
    Public Sub ExportReport(WaitForClose As Boolean, Params() As String, ParamValues() As String)
        ExportReport(WaitForClose, Params, ParamValues, 0)
    End Sub
    Public Sub ExportReport(WaitForClose As Boolean, Params() As String, ParamValues() As String, StartPage As Integer)
        ExportReport(WaitForClose, Params, ParamValues, StartPage, 0)
    End Sub
    ''' <summary>
    ''' Follows PrintReport step for step up to the parameter prompts, then writes a file instead of
    ''' printing. It differs in its keyword checks, which compare the whole keyword text exactly
    ''' with no preview check. A printer is still chosen, or asked for, before the export.
    ''' </summary>
    Public Sub ExportReport(WaitForClose As Boolean, Params() As String, ParamValues() As String, StartPage As Integer, EndPage As Integer)

        _startTime = Now()
        Dim rd As ReportDocument = New ReportDocument()

        Try


            Dim errorMessage As String = Nothing
            Dim blnNoDetails As Boolean = False
            Dim i As Integer = 0
            Dim id As Integer = 0
            Dim FoundSortField As Boolean = True
            Dim MaxSortFields As Int32 = 0

            If Not IO.File.Exists(strReportPath) Then
                Throw New Exception("Report file does not exist at: " & strReportPath)
            End If

            rd.Load(strReportPath)
            If Not bIgnoreDoNotPrint Then
                ' Raises a plain Exception here, where PrintReport raises PrintException.
                If rd.SummaryInfo.KeywordsInReport = "DoNotPrint" Then
                    Throw New Exception("This report is not designed to be run from this screen" & vbCrLf & "Please run this report from the menu item on the main screen")
                End If
            End If

            ' Exact match: "NoDetails" only counts when it is the entire keyword text.
            If rd.SummaryInfo.KeywordsInReport = "NoDetails" Then
                blnNoDetails = True
            End If

            Dim blnIsLoaded As Boolean = rd.IsLoaded

            'The following line sets the login info (User name and passowrd) 
            'for the crystal report 
            If enumLoginInfo.UseDSN Then
                ' As in PrintReport, the DSN named by ServerName carries the connection.
                Dim ci As ConnectionInfo = New ConnectionInfo()
                Dim da As DbConnectionAttributes = New DbConnectionAttributes()
                da.Collection.Set("DSN", enumLoginInfo.ServerName)
                da.Collection.Set("UseDSNProperties", "True")
                ci.Attributes.Collection.Set("Database DLL", "Crdb_odbc.Dll")
                ci.Attributes.Collection.Set("QE_DatabaseName", enumLoginInfo.DatabaseName)
                ci.Attributes.Collection.Set("QE_DatabaseType", "ODBC(RDO)")
                ci.Attributes.Collection.Set("QE_LogonProperties", da)
                ci.Attributes.Collection.Set("QE_ServerDescription", enumLoginInfo.DatabaseName)
                ci.Attributes.Collection.Set("QE_SQLDB", True)
                ci.Attributes.Collection.Set("SSO Enabled", False)
                ci.LogonProperties = da.Collection
                For i = 0 To rd.Database.Tables.Count - 1
                    Dim tli As TableLogOnInfo = rd.Database.Tables(i).LogOnInfo
                    tli.ConnectionInfo = ci
                    rd.Database.Tables(i).ApplyLogOnInfo(tli)
                Next
            Else
                For i = 0 To rd.Database.Tables.Count - 1
                    Dim tli As TableLogOnInfo = rd.Database.Tables(i).LogOnInfo

                    tli.ReportName = rd.Database.Tables(i).LogOnInfo.ReportName

                    tli.ConnectionInfo.ServerName = enumLoginInfo.ServerName
                    tli.ConnectionInfo.DatabaseName = enumLoginInfo.DatabaseName
                    tli.ConnectionInfo.UserID = enumLoginInfo.UserName
                    tli.ConnectionInfo.Password = enumLoginInfo.Password
                    If enumLoginInfo.UseTrusted Then
                        tli.ConnectionInfo.IntegratedSecurity = enumLoginInfo.UseTrusted
                    Else
                        If enumLoginInfo.DatabaseType = eDataBaseType.ACCESS2K7 Or enumLoginInfo.DatabaseType = eDataBaseType.MSACCESS Then
                            tli.ConnectionInfo.DatabaseName = "" 'Server name and filename the same
                        Else
                        End If

                    End If

                    rd.Database.Tables(i).ApplyLogOnInfo(tli)

                Next
            End If

            If Not IsNothing(Params) Then
                For i = 0 To Params.Length - 1
                    Try
                        If Params(i) <> "" Then
                            rd.SetParameterValue(Params(i), ParamValues(i))
                        End If
                    Catch ex As Exception
                        MsgBox(ex.ToString)
                    End Try
                Next
            End If

            If bPrintDetails And (Not blnNoDetails) Then
                For i = 0 To rd.ReportDefinition.Areas.Count - 2
                    For id = 0 To rd.ReportDefinition.Areas.Item(i).Sections.Count - 1
                        rd.ReportDefinition.Areas.Item(i).Sections.Item(id).SectionFormat.EnableSuppress = False
                    Next
                Next
            End If

            Try
                MaxSortFields = oSortFields.GetUpperBound(0)
                FoundSortField = True
            Catch e As Exception
                FoundSortField = False
            End Try

            If FoundSortField Then
                For i = 0 To oSortFields.GetUpperBound(0)
                    Dim rptField As FieldDefinition
                    rptField = GetReportFieldFromStringName(rd, oSortFields(i)(0))

                    If Not IsNothing(rptField) Then
                        rd.DataDefinition.SortFields.Item(0).Field = rptField
                        rd.DataDefinition.SortFields.Item(0).SortDirection = CInt(oSortFields(i)(1))

                    End If

                Next
            End If

            If strSelectionFormula <> "" Then
                If rd.RecordSelectionFormula <> "" Then

                    If bOverrideExistingSelectionFormula Then
                        rd.RecordSelectionFormula = strSelectionFormula
                    Else
                        rd.RecordSelectionFormula = rd.RecordSelectionFormula & " AND (" & strSelectionFormula & ")"
                    End If
                Else
                    rd.RecordSelectionFormula = strSelectionFormula
                End If
            End If

            If Not IsNothing(oPrinterInfo) And oPrinterInfo.PrinterName <> "Select" Then
                rd.PrintOptions.PrinterName = oPrinterInfo.PrinterName
                If oPrinterInfo.PaperOrientation <> PaperLayout.Unknown Then
                    rd.PrintOptions.PaperOrientation = oPrinterInfo.PaperOrientation
                End If
            Else
                Dim printDialog As PrintDialog = New PrintDialog
                If printDialog.ShowDialog() = DialogResult.OK Then
                    rd.PrintOptions.PrinterName = printDialog.PrinterSettings.PrinterName
                    If oPrinterInfo.PaperOrientation <> PaperLayout.Unknown Then
                        rd.PrintOptions.PaperOrientation = oPrinterInfo.PaperOrientation
                    End If
                Else
                    If Not IsNothing(rd) Then
                        If rd.FileName <> "" Then
                            rd.Close()
                        End If
                    End If

                    ' This entry is logged under the name PrintReport().
                    DebugPrint("PrintReport()", _startTime, Now())
                    Exit Sub
                End If

            End If

            'Finds any parameters for report and display a box
            'so that the user can enter a value and then this
            'prompt value is passed to the report
            For i = 0 To rd.ParameterFields.Count - 1
                Dim ParaName As String = ""
                Dim ParaPrompt As String = ""
                ' Declared String here, so the Object default from getDiscreteValues is turned
                ' into text before it reaches the prompt.
                Dim ParaPromptDefault As String = ""
                Dim ParaDisplayProperty As String = ""
                Dim ParaDataType As ParameterValueKind = Nothing
                Dim discreteVal As ParameterDiscreteValue = Nothing
                Dim paraFieldVal As CrystalDecisions.Shared.ParameterDiscreteValue = Nothing
                ParaName = rd.ParameterFields.Item(i).Name
                ParaPrompt = rd.ParameterFields.Item(i).PromptText
                ParaDataType = rd.ParameterFields.Item(i).ParameterValueType
                Dim returnType As PromptingBox.ValueTypes = PromptingBox.ValueTypes.vtString
                Select Case ParaDataType
                    Case ParameterValueKind.BooleanParameter
                        returnType = PromptingBox.ValueTypes.vtBoolean
                    Case ParameterValueKind.CurrencyParameter
                        returnType = PromptingBox.ValueTypes.vtCurrency
                    Case ParameterValueKind.DateParameter
                        returnType = PromptingBox.ValueTypes.vtDate
                    Case ParameterValueKind.DateTimeParameter
                        returnType = PromptingBox.ValueTypes.vtDateTime
                    Case ParameterValueKind.NumberParameter
                        returnType = PromptingBox.ValueTypes.vtNumber
                    Case ParameterValueKind.StringParameter
                        returnType = PromptingBox.ValueTypes.vtString
                    Case ParameterValueKind.TimeParameter
                        returnType = PromptingBox.ValueTypes.vtTime
                End Select

                Dim paramFieldDef As CrystalDecisions.ReportAppServer.DataDefModel.ParameterField = rd.ReportClientDocument.DataDefController.DataDefinition.ParameterFields(i)
                ParaPromptDefault = getDiscreteValues(paramFieldDef)

                If rd.ParameterFields.Item(i).CurrentValues.Count > 0 Then
                    discreteVal = rd.ParameterFields.Item(i).CurrentValues(0)
                    ParaDisplayProperty = discreteVal.Value
                Else
                    If paramFieldDef.IsShownOnPanel Then
                        Dim myPrompt As New PromptingBox
                        Dim myResult As Object = myPrompt.ShowPrompt(ParaPrompt, "Enter Value", returnType, ParaPromptDefault)
                        ' A Nothing result means the prompt gave no value. The call then
                        ' closes the report and returns without export or a debug entry.
                        If Not IsNothing(myResult) Then
                            rd.SetParameterValue(ParaName, myResult)
                        Else
                            rd.Close()
                            Exit Sub
                        End If
                    End If
                End If
            Next

            ' An empty ExportPath opens a SaveFileDialog in My Documents suggesting the report's
            ' name with .xls, e.g. Sales.rpt suggests Sales.xls. Picking the PDF filter changes
            ' only the file name, not ExportType. Cancelling writes nothing but still closes and
            ' logs.
            If ExportPath = "" Then

                Dim saveDialog As New SaveFileDialog
                saveDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
                saveDialog.Filter = "Excel Data File (*.xls)|*.xls|PDF Files (*.pdf)|*.pdf|All Files(*.*)|*.*"
                saveDialog.FileName = Path.GetFileNameWithoutExtension(strReportPath) & ".xls"

                If saveDialog.ShowDialog = DialogResult.OK Then
                    rd.ExportToDisk(ExportType, saveDialog.FileName)
                End If
            Else
                rd.ExportToDisk(ExportType, Path.Combine(ExportPath, ExportFileName))
            End If
            rd.Close()

            DebugPrint("ExportReport()", _startTime, Now())

        Catch exp As Exception

            If Not IsNothing(rd) Then
                If rd.FileName <> "" Then
                    rd.Close()
                End If
            End If

            DebugPrint("ExportReport()", _startTime, Now(), exp.ToString())
            Throw exp

        End Try
        ' Note: don't need to call rd.Dispose() - will call it when destructor is finished
    End Sub

    ''' <summary>
    ''' Enumerates reports in the directory specified.
    ''' </summary>
    ''' <param name="PathToReports">Path to reports</param>
    ''' <returns></returns>
    ''' <remarks>*.rpt is the file extension used</remarks>
    Public Function EnumerateReports(ByVal PathToReports As String) As String()
        Return EnumerateReports(PathToReports, "*.rpt")
    End Function
    ''' <summary>
    ''' FileExtension is a search pattern such as "*.rpt"; the returned paths are prefixed with
    ''' PathToReports as given. A missing folder throws, which is logged before the rethrow.
    ''' </summary>
    Public Function EnumerateReports(ByVal PathToReports As String, FileExtension As String) As String()
        _startTime = Now()
        Try
            Dim returnValue() As String = Directory.GetFiles(PathToReports, FileExtension)
            DebugPrint("EnumerateReports()", _startTime, Now())
            Return returnValue

        Catch exp As Exception
            DebugPrint("EnumerateReports()", _startTime, Now(), exp.ToString())
            Throw exp
        End Try
    End Function

    ''' <summary>
    ''' Searches tables in order and each table's fields in order, returning the first field whose
    ''' Name equals strFieldName. It returns Nothing when none matches or the search fails. It keeps
    ''' its own start time so the caller's _startTime is untouched.
    ''' </summary>
    Private Function GetReportFieldFromStringName(cr1 As ReportDocument, strFieldName As String) As CrystalDecisions.CrystalReports.Engine.FieldDefinition
        ' The lookup is timed on its own, so the shared _startTime of the calling method is
        ' left as it is.
        Dim startTime As Date = Now()
        Try
            Dim subF = 0
            Dim subT = 0

            For subT = 0 To cr1.Database.Tables.Count - 1
                For subF = 0 To cr1.Database.Tables(subT).Fields.Count - 1
                    If cr1.Database.Tables(subT).Fields(subF).Name = strFieldName Then
                        DebugPrint("GetReportFieldFromStringName()", startTime, Now())
                        Return cr1.Database.Tables(subT).Fields(subF)
                    End If
                Next
            Next
        Catch ex As Exception
            DebugPrint("GetReportFieldFromStringName()", startTime, Now(), ex.ToString())
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Writes "True" or "False" as a string under the current user's configuration key and sets the
    ''' in-memory flag. The flag changes even when WriteRegistryValue returns False, since that
    ''' result is not checked.
    ''' </summary>
    Public Sub ToggleDebugMode(debugModeOn As Boolean)
        Try
            If debugModeOn Then
                WriteRegistryValue(Microsoft.Win32.Registry.CurrentUser, "SOFTWARE\\CyviNia\\Common\\TCPrint\\Configuration", "DebugMode", "True")
                _debugMode = True
            Else
                WriteRegistryValue(Microsoft.Win32.Registry.CurrentUser, "SOFTWARE\\CyviNia\\Common\\TCPrint\\Configuration", "DebugMode", "False")
                _debugMode = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message,
                   vbOKOnly Or vbCritical Or vbSystemModal,
                   "Error")
        End Try
    End Sub

    Private Sub DebugPrint(ByVal str As String, ByVal st As Date, ByVal et As Date)
        DebugPrint(str, st, et, "")
    End Sub

    ''' <summary>
    ''' Appends one tab-separated line: current time, elapsed whole milliseconds between st and et,
    ''' the method name and, when given, the error text. Elapsed time is rounded, e.g. 1.4996
    ''' seconds logs 1500. Every failure is swallowed, so logging cannot interrupt a print or
    ''' export.
    ''' </summary>
    Private Sub DebugPrint(ByVal str As String, ByVal st As Date, ByVal et As Date, ByVal errorMessage As String)
        Try
            If _debugMode Then
                Dim strLogPath As String = IO.Path.Combine(_commonDataPath, "debug.txt")
                If IO.File.Exists(strLogPath) Then
                    Dim fInfo As FileInfo = New FileInfo(strLogPath)
                    ' Rotation at 1 MiB (1,048,576 bytes): the log is copied to a name built from
                    ' its last write time, with slashes, colons and spaces turned into
                    ' underscores, then deleted. If the copy fails, for example because that
                    ' backup name exists, the outer catch drops this entry.
                    If fInfo.Length >= (1024 * 1024) Then
                        Dim LastModified As Date = fInfo.LastWriteTime
                        Dim ExpectBackupName As String = IO.Path.GetFileNameWithoutExtension(fInfo.Name) & "_" & LastModified.ToString.Replace("/", "_").Replace(":", "_").Replace(" ", "_") & ".txt"
                        fInfo.CopyTo(IO.Path.Combine(_commonDataPath, ExpectBackupName))
                        fInfo.Delete()
                    End If
                End If
                ' Append mode creates the file when it is missing, including right after a
                ' rotation.
                Using swr As StreamWriter = New StreamWriter(strLogPath, True)
                    Dim elapsedtime As TimeSpan = et.Subtract(st)
                    Dim milli As Integer = Convert.ToInt32(elapsedtime.TotalMilliseconds)
                    If errorMessage = "" Then
                        swr.WriteLine("" & Now & "" & vbTab & milli & " " & vbTab & str)
                    Else
                        swr.WriteLine("" & Now & "" & vbTab & milli & " " & vbTab & str & vbTab & errorMessage)
                    End If

                    swr.Flush()
                    swr.Close()
                End Using
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Function GetDebugMode() As Boolean
        Return _debugMode
    End Function

    ''' <summary>
    ''' Folder holding debug.txt and its rotated backups.
    ''' </summary>
    Public Function GetLogLocation() As String
        Return _commonDataPath
    End Function

    ''' <summary>
    ''' Directory.GetFiles already returns paths that include _commonDataPath, and Path.Combine
    ''' returns its second argument when that is rooted, so each entry stays the same full path.
    ''' Backups are listed along with debug.txt; any error gives an empty array.
    ''' </summary>
    Public Function GetLogFiles() As String()
        Try
            Dim returnValue() As String = Directory.GetFiles(_commonDataPath, "*.txt")
            Dim i As Integer = 0
            For i = 0 To returnValue.GetUpperBound(0)
                returnValue(i) = IO.Path.Combine(_commonDataPath, returnValue(i))
            Next
            Return returnValue
        Catch ex As Exception
            Return New String() {}
        End Try
    End Function

    ''' <summary>
    ''' Deletes every .txt file in the log folder, backups included; unlike GetLogFiles, errors
    ''' reach the caller.
    ''' </summary>
    Public Sub DeleteLogFiles()
        Try
            Dim reports() As String = Directory.GetFiles(_commonDataPath, "*.txt")
            Dim i As Integer = 0
            For i = 0 To reports.GetUpperBound(0)
                IO.File.Delete(IO.Path.Combine(_commonDataPath, reports(i)))
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#Region "Registry Functions"
    ''' <summary>
    ''' Returns the raw value, or Nothing when the key exists without that value. On any failure it
    ''' returns "", which covers a missing key because OpenSubKey then returns Nothing and GetValue
    ''' throws.
    ''' </summary>
    Private Function GetRegistryValue(RootKey As Microsoft.Win32.RegistryKey, SubKey As String, KeyName As String)
        Try
            Dim myKey As Microsoft.Win32.RegistryKey
            myKey = RootKey.OpenSubKey(SubKey, False)
            Dim keyValue As Object
            keyValue = myKey.GetValue(KeyName)
            myKey.Close()

            Return keyValue
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' CreateSubKey opens the key or creates it, and the value is stored with the string kind. True
    ''' means the write went through; False means an exception was caught.
    ''' </summary>
    Public Function WriteRegistryValue(RootKey As Microsoft.Win32.RegistryKey, SubKey As String, KeyName As String, Value As Object) As Boolean

        Try
            Dim myKey As Microsoft.Win32.RegistryKey
            myKey = RootKey.CreateSubKey(SubKey)
            myKey.SetValue(KeyName, Value, Microsoft.Win32.RegistryValueKind.String)
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
#End Region
#End Region
#Region "Constructor"
    ''' <summary>
    ''' Creates the log folder, then reads DebugMode from the current user's configuration key,
    ''' falling back to the Wow6432Node path. A missing value leaves debug mode off. Any error,
    ''' including text CBool can't parse, is ignored and also leaves it off.
    ''' </summary>
    Public Sub New()
        Try

            If Not IO.Directory.Exists(_commonDataPath) Then
                IO.Directory.CreateDirectory(_commonDataPath)
            End If

            Dim value As String = ""

            value = GetRegistryValue(Microsoft.Win32.Registry.CurrentUser, "SOFTWARE\\CyviNia\\Common\\TCPrint\\Configuration", "DebugMode")
            ' Nothing compares equal to "" in Visual Basic, so both a missing value and a failed
            ' read move on to the fallback key.
            If value = "" Then
                value = GetRegistryValue(Microsoft.Win32.Registry.CurrentUser, "SOFTWARE\\Wow6432Node\\CyviNia\\Common\\TCPrint\\Configuration", "DebugMode")
            End If
            If value <> "" Then
                ' CBool turns "True" or "False" into a Boolean, which is stored back in the String
                ' and converted again when assigned to _debugMode.
                value = CBool(value)
                _debugMode = value
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
