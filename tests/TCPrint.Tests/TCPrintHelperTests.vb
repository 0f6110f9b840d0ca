<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>One test for each public job of TCPrintHelper.</summary>
Public Class TCPrintHelperTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of this class for each test and calls Dispose afterwards, so
    ''' every test gets its own ReportFiles and cannot see files left by another test.
    ''' </summary>
    Private ReadOnly files As New ReportFiles()

    ''' <summary>
    ''' Several tests depend on these exact values: the Void selection formula, one String parameter
    ''' named Dealer, and logon details for the Results table.
    ''' </summary>
    Private Function SalesReport() As String
        Return files.Report("Sales.rpt",
                            "Selection: {Results.Void} = False",
                            "Parameter: Dealer | Dealer name | String | Main St",
                            "Table: Results | TransactionNo, DateIssued")
    End Function

    <Fact>
    Public Sub PrintReport_PrintsWithTheSettingsGiven()
        Dim h As TCPrintHelper = files.Helper(SalesReport())
        h.Copies = 2
        h.SelectionFormula = "{Results.TransactionNo} = ""T100"""
        h.ReportLoginInfo = New TCPrintHelper.LoginInfo With {.ServerName = "tags.mdb", .UserName = "admin"}

        ' Names and values are parallel arrays matched by position. The trailing 1 and 3 are the
        ' page range, which the job is expected to record as "Pages: 1-3".
        h.PrintReport(False, {"Dealer"}, {"Bay Motors"}, 1, 3)

        ' Single fails the test unless exactly one print job was recorded.
        Dim job As String = files.Jobs().Single()
        Assert.Contains("Report: " & h.ReportPath, job)
        Assert.Contains("Printer: Office Laser", job)
        Assert.Contains("Copies: 2 collated", job)
        Assert.Contains("Pages: 1-3", job)
        Assert.Contains("Parameter Dealer: Bay Motors", job)
        Assert.Contains("Logon Results: server tags.mdb, database , user admin", job)
    End Sub

    <Fact>
    Public Sub PrintReport_WithPreview_ShowsTheReportInTheViewerAndPrintsNothing()
        Dim h As TCPrintHelper = files.Helper(SalesReport())
        h.Preview = True
        h.WindowProperties = New WindowProperties With {.Text = "Sales preview", .Width = 640, .Height = 480}

        h.PrintReport(False, {"Dealer"}, {"Bay Motors"})

        ' The preview is found through Application.OpenForms, so it must still be open here.
        ' Closing it in Finally keeps a failed assertion from leaving the form open for later
        ' tests.
        Dim viewer As frmPrint = Application.OpenForms.OfType(Of frmPrint)().Single()
        Try
            Assert.Equal("Sales preview", viewer.Text)
            Assert.Equal(640, viewer.Width)
            Assert.True(viewer.cr.IsLoaded)
            Assert.Contains("Parameter Dealer: Bay Motors", viewer.CRViewer.Controls(0).Text)
            Assert.Empty(files.Jobs())
        Finally
            viewer.Close()
        End Try
        ' Closing the viewer is expected to release its loaded report, leaving cr set to Nothing.
        Assert.Null(viewer.cr)
    End Sub

    <Fact>
    Public Sub ExportReport_WritesTheFileNamedInTheFormatGiven()
        Dim h As TCPrintHelper = files.Helper(SalesReport())
        h.ExportType = TCPrintHelper.ExportFormats.PortableDocFormat
        h.ExportPath = files.Folder
        h.ExportFileName = "Sales.pdf"
        h.SelectionFormula = "{Results.DateIssued} > #2026-01-01#"

        ' The export is expected to keep the report's own formula and join the given one with AND
        ' in parentheses. The result should be the "{Results.Void} = False AND (...)" text checked
        ' below.
        h.ExportReport(False, {"Dealer"}, {"Bay Motors"})

        Dim text As String = File.ReadAllText(Path.Combine(files.Folder, "Sales.pdf"))
        Assert.Contains("Exported as PortableDocFormat", text)
        Assert.Contains("Selection: {Results.Void} = False AND ({Results.DateIssued} > #2026-01-01#)", text)
        Assert.Contains("Parameter Dealer: Bay Motors", text)
        Assert.Empty(files.Jobs())

        ' Through a DSN, the DSN's name is no server name.
        h.ReportLoginInfo = New TCPrintHelper.LoginInfo With {.ServerName = "TagsDSN", .UseDSN = True}
        h.ExportReport(False, {"Dealer"}, {"Bay Motors"})
        ' With UseDSN set, the logon line must show empty server, database and user, ending at the
        ' newline. So the DSN name never reaches the server field.
        Assert.Contains("Logon Results: server , database , user " & vbLf, File.ReadAllText(Path.Combine(files.Folder, "Sales.pdf")))
    End Sub

    <Fact>
    Public Sub EnumerateReports_ListsTheReportFilesOfTheFolderOnly()
        SalesReport()
        files.Report("Tags.rpt")
        files.Report("notes.txt")
        Directory.CreateDirectory(Path.Combine(files.Folder, "old"))
        files.Report(Path.Combine("old", "Old.rpt"))

        ' The expected result holds only the two .rpt files at the top level. It leaves out
        ' notes.txt and the Old.rpt inside the subfolder, and each path is a full path under the
        ' folder.
        Dim found() As String = New TCPrintHelper().EnumerateReports(files.Folder)

        ' Sorting the names makes the check independent of the order in which the folder is
        ' enumerated.
        Assert.Equal({"Sales.rpt", "Tags.rpt"}, found.Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f).ToArray())
        Assert.All(found, Sub(f) Assert.StartsWith(files.Folder, f))
    End Sub

    <Fact>
    Public Sub IsVisible_HidesOnlyAReportWhoseKeywordsAreExactlyDoNotPrint()
        Dim h As New TCPrintHelper()
        Assert.False(h.IsVisible(files.Report("Hidden.rpt", "Keywords: DoNotPrint")))
        ' Hiding needs the keywords to equal DoNotPrint exactly. A keyword list that merely
        ' contains it leaves the report visible.
        Assert.True(h.IsVisible(files.Report("Both.rpt", "Keywords: DoNotPrint, Preview")))
        Assert.True(h.IsVisible(SalesReport()))
        h.IgnoreDoNotPrint = True
        Assert.True(h.IsVisible(files.Report("Hidden.rpt", "Keywords: DoNotPrint")))
    End Sub

    <Fact>
    Public Sub GetSelectionFormula_ReturnsTheReportsOwnFormula()
        Dim h As TCPrintHelper = files.Helper(SalesReport())
        h.SelectionFormula = "{Results.TransactionNo} = ""T100"""
        ' The result is the formula stored in the report, not the SelectionFormula set just
        ' before. A report with no formula yields "".
        Assert.Equal("{Results.Void} = False", h.GetSelectionFormula())
        Assert.Equal("", h.GetSelectionFormula(files.Report("Blank.rpt")))
    End Sub

    <Fact>
    Public Sub GetParameterFields_ReturnsTheNamesInOrder_OrNothing()
        Dim h As TCPrintHelper = files.Helper(files.Report("Two.rpt", "Parameter: StartDate | From | Date", "Parameter: EndDate | To | Date"))
        Assert.Equal({"StartDate", "EndDate"}, h.GetParameterFields())
        ' A report without parameters yields Nothing rather than an empty array.
        Assert.Null(h.GetParameterFields(files.Report("Blank.rpt")))
    End Sub

    <Fact>
    Public Sub Initialize_LoadsTheReport_AndFailsOnAMissingFile()
        Dim h As New TCPrintHelper()
        h.Initialize(SalesReport())
        Assert.Throws(Of FileNotFoundException)(Sub() h.Initialize(Path.Combine(files.Folder, "Missing.rpt")))
    End Sub

    <Fact>
    Public Sub DebugMode_IsKeptForTheNextHelper_AndLogsEachCall()
        Dim h As New TCPrintHelper()
        ' Debug mode switched on through one helper is seen by a new one, so the setting outlives
        ' the instance. That shared state is why the assembly turns off parallel test runs.
        h.ToggleDebugMode(True)
        Try
            Dim logged As New TCPrintHelper()
            Assert.True(logged.GetDebugMode())
            ' Deleting logs first lets Single below see only the log written by this call.
            logged.DeleteLogFiles()
            logged.EnumerateReports(files.Folder)

            Dim log As String = logged.GetLogFiles().Single()
            Assert.Equal(Path.Combine(logged.GetLogLocation(), "debug.txt"), log)
            Assert.Contains("EnumerateReports()", File.ReadAllText(log))

            logged.DeleteLogFiles()
            Assert.Empty(logged.GetLogFiles())
        Finally
            ' Switching debug mode off in Finally keeps later tests from logging. The check after
            ' the block confirms a new helper starts with it off.
            h.ToggleDebugMode(False)
        End Try
        Assert.False(New TCPrintHelper().GetDebugMode())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        files.Dispose()
    End Sub
End Class
