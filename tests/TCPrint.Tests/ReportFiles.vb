''' <summary>Report files for the Crystal stand-in, its spool folder, and a hand for dialogs.</summary>
Public Class ReportFiles
    Implements IDisposable

    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "tcprint-tests-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Spool As String = Path.Combine(Folder, "spool")

    Public Sub New()
        Directory.CreateDirectory(Spool)
        Environment.SetEnvironmentVariable("CRYSTAL_SPOOL", Spool)
    End Sub

    Public Function Report(name As String, ParamArray lines() As String) As String
        Dim file As String = Path.Combine(Folder, name)
        IO.File.WriteAllLines(file, lines)
        Return file
    End Function

    ''' <summary>A helper that prints to a named printer, without any dialog.</summary>
    Public Function Helper(reportPath As String) As TCPrintHelper
        Dim h As New TCPrintHelper With {.ReportPath = reportPath}
        h.Printer = New TCPrintHelper.PrinterInfo With {.PrinterName = "Office Laser"}
        Return h
    End Function

    ''' <summary>The print jobs in the order they were spooled.</summary>
    Public Function Jobs() As String()
        Return Directory.GetFiles(Spool, "job*.txt").OrderBy(Function(f) f).Select(Function(f) File.ReadAllText(f)).ToArray()
    End Function

    ''' <summary>Runs answer on the first open form of type T once it shows, while work runs.</summary>
    Public Shared Sub WhenShown(Of T As Form)(answer As Action(Of T), work As Action)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim f As T = Application.OpenForms.OfType(Of T)().FirstOrDefault()
                                   If f IsNot Nothing AndAlso f.Visible Then
                                       timer.Stop()
                                       answer(f)
                                   End If
                               End Sub
        timer.Start()
        Try
            work()
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            Directory.Delete(Folder, True)
        Catch ex As IOException
        End Try
    End Sub
End Class
