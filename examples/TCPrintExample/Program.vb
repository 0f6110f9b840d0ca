' Example: lists the reports of a folder and the first one's parameters, then exports it with a
' parameter value and a selection formula. Usage: TCPrintExample.exe REPORT-FOLDER OUTPUT-FOLDER
Module Program
    Sub Main(args() As String)
        Dim tcp As New TCPrint.TCPrintHelper
        Dim reports() As String = tcp.EnumerateReports(args(0))
        Array.Sort(reports)
        For Each report As String In reports
            Console.WriteLine("Report: " & Path.GetFileName(report))
        Next

        tcp.ReportPath = reports(0)
        For Each name As String In tcp.GetParameterFields()
            Console.WriteLine("Parameter: " & name)
        Next

        tcp.SelectionFormula = "{Results.DateIssued} >= #2026-12-01#"
        tcp.Printer = New TCPrint.TCPrintHelper.PrinterInfo With {.PrinterName = "Default"}
        tcp.ExportType = TCPrint.TCPrintHelper.ExportFormats.PortableDocFormat
        tcp.ExportPath = args(1)
        tcp.ExportFileName = Path.GetFileNameWithoutExtension(reports(0)) & ".pdf"
        tcp.ExportReport(False, {"Dealer"}, {"Bay Motors"})
        Console.Write(File.ReadAllText(Path.Combine(tcp.ExportPath, tcp.ExportFileName)))
    End Sub
End Module
