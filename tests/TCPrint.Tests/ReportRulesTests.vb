''' <summary>The rules that printing and exporting rest on.</summary>
Public Class ReportRulesTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own folder and spool folder, and Dispose deletes them.
    ''' </summary>
    Private ReadOnly files As New ReportFiles()

    ''' <summary>
    ''' Writes out.xls into the test folder so that its existence can be checked.
    ''' </summary>
    Private Sub Export(h As TCPrintHelper)
        h.ExportPath = files.Folder
        h.ExportFileName = "out.xls"
        h.ExportReport()
    End Sub

    <Fact>
    Public Sub DoNotPrint_BlocksPrintingAnywhereInTheKeywords_ButExportOnlyWhenExact()
        ' "donotprint" as one item of a keyword list, in any case, blocks printing.
        Dim listed As String = files.Report("Listed.rpt", "Keywords: Monthly, donotprint")
        Assert.Throws(Of PrintException)(Sub() files.Helper(listed).PrintReport())
        ' The same list still lets the report export.
        Export(files.Helper(listed))
        Assert.True(File.Exists(Path.Combine(files.Folder, "out.xls")))

        Dim exact As String = files.Report("Exact.rpt", "Keywords: DoNotPrint")
        ' Only a keyword of exactly DoNotPrint blocks export, and it throws this message.
        Dim ex As Exception = Assert.Throws(Of Exception)(Sub() Export(files.Helper(exact)))
        Assert.StartsWith("This report is not designed to be run from this screen", ex.Message)
        ' Nothing was spooled by either report.
        Assert.Empty(files.Jobs())
    End Sub

    <Fact>
    Public Sub IgnoreDoNotPrint_PrintsAndExportsTheReportAnyway()
        Dim h As TCPrintHelper = files.Helper(files.Report("Exact.rpt", "Keywords: DoNotPrint"))
        ' IgnoreDoNotPrint lifts both the print and the export block.
        h.IgnoreDoNotPrint = True
        h.PrintReport()
        Export(h)
        Assert.Single(files.Jobs())
        Assert.True(File.Exists(Path.Combine(files.Folder, "out.xls")))
    End Sub

    <Fact>
    Public Sub PreviewKeyword_RefusesToPrintWithoutPreview()
        ' A keyword holding "PREVIEW" in any case makes printing without a preview throw.
        Dim h As TCPrintHelper = files.Helper(files.Report("Chart.rpt", "Keywords: Must PREVIEW"))
        Dim ex As PrintException = Assert.Throws(Of PrintException)(Sub() h.PrintReport())
        Assert.StartsWith("This report must be previewed", ex.Message)
        Assert.Empty(files.Jobs())
    End Sub

    <Fact>
    Public Sub PrintDetails_ShowsHiddenSectionsButTheLastArea_UnlessNoDetails()
        ' Details and Footer are both suppressed, and PrintDetails is expected to show the details
        ' but leave the last section hidden.
        Dim sections() As String = {"Section: Header | Header a", "Section: Details | Details a | suppressed", "Section: Footer | Footer a | suppressed"}
        Dim h As TCPrintHelper = files.Helper(files.Report("Details.rpt", sections))
        h.PrintDetails = True
        h.PrintReport()
        Dim printed As String = files.Jobs().Last()
        Assert.Contains("Section Details a: shown", printed)
        Assert.Contains("Section Footer a: suppressed", printed)

        ' A "nodetails" item in the keyword list keeps the details hidden when printing.
        h.ReportPath = files.Report("NoDetails.rpt", {"Keywords: Summary, nodetails"}.Concat(sections).ToArray())
        h.PrintReport()
        Assert.Contains("Section Details a: suppressed", files.Jobs().Last())

        ' Export takes only the exact keyword: "Summary, nodetails" still shows the details.
        Export(h)
        Assert.Contains("Section Details a: shown", File.ReadAllText(Path.Combine(files.Folder, "out.xls")))
    End Sub

    <Fact>
    Public Sub SelectionFormula_IsAddedToTheReportsOwn_OrReplacesIt()
        ' The given formula is joined to the report's own with AND and put in parentheses, so its
        ' OR stays inside.
        Dim h As TCPrintHelper = files.Helper(files.Report("Own.rpt", "Selection: {A} = 1"))
        h.SelectionFormula = "{B} > 2 OR {C}"
        h.PrintReport()
        Assert.Contains("Selection: {A} = 1 AND ({B} > 2 OR {C})" & vbLf, files.Jobs().Last())

        ' Override replaces the report's formula instead of joining it.
        h.OverrideExistingSelectionFormula = True
        h.PrintReport()
        Assert.Contains("Selection: {B} > 2 OR {C}" & vbLf, files.Jobs().Last())

        ' A report with no selection of its own takes the given formula as it is.
        h.ReportPath = files.Report("None.rpt")
        h.OverrideExistingSelectionFormula = False
        h.PrintReport()
        Assert.Contains("Selection: {B} > 2 OR {C}" & vbLf, files.Jobs().Last())
    End Sub

    <Fact>
    Public Sub AParameterWithAValueIsNotPrompted_OneWithoutIs()
        ' StartDate has a default value, while Branch is hidden and has none.
        Dim h As TCPrintHelper = files.Helper(files.Report("Range.rpt",
                                                            "Parameter: StartDate | Start date | Date | 2026-01-01",
                                                            "Parameter: Branch | Branch | String | | hidden"))
        Dim prompts As New List(Of String)
        ' The value passed for StartDate means no prompt opens, and the hidden Branch is not
        ' prompted either.
        ReportFiles.WhenShown(Of PromptingBox)(Sub(box)
                                                   prompts.Add(box.lblPrompt.Text)
                                                   box.btnCancel.PerformClick()
                                               End Sub,
                                               Sub() h.PrintReport(False, {"StartDate"}, {"2026-03-01"}))
        Assert.Empty(prompts)
        Assert.Contains("Parameter StartDate: 2026-03-01", files.Jobs().Last())

        ' Without a passed value, StartDate is prompted with its default filled in, and the typed
        ' date prints as CStr formats it.
        ReportFiles.WhenShown(Of PromptingBox)(Sub(box)
                                                   prompts.Add(box.txtValue.Text)
                                                   box.txtValue.Text = "2026-02-15"
                                                   box.btnOK.PerformClick()
                                               End Sub,
                                               Sub() h.PrintReport())
        Assert.Equal({"2026-01-01"}, prompts)
        Assert.Contains("Parameter StartDate: " & CStr(#2/15/2026#), files.Jobs().Last())
        Assert.Equal(2, files.Jobs().Length)

        ' Cancelling the prompt stops the print, so the job count stays at two.
        ReportFiles.WhenShown(Of PromptingBox)(Sub(box) box.btnCancel.PerformClick(), Sub() h.PrintReport())
        Assert.Equal(2, files.Jobs().Length)
    End Sub

    <Fact>
    Public Sub AMissingReportFileFailsBeforeAnythingIsPrinted()
        ' A missing report file throws this message for both print and export before anything is
        ' spooled.
        Dim h As TCPrintHelper = files.Helper(Path.Combine(files.Folder, "Gone.rpt"))
        Dim ex As Exception = Assert.Throws(Of Exception)(Sub() h.PrintReport())
        Assert.Equal("Report file does not exist at: " & h.ReportPath, ex.Message)
        Assert.Throws(Of Exception)(Sub() h.ExportReport())
        Assert.Empty(files.Jobs())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        files.Dispose()
    End Sub
End Class
