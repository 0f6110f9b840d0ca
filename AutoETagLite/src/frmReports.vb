''' <summary>
''' Prints a report from the Reports folder beside the program for a range of dates.
''' </summary>
Public Class frmReports

    ''' <summary>
    ''' The list is filled once per opening; btnPrint_Click later passes the chosen file name on to
    ''' PrintReport.
    ''' </summary>
    Private Sub frmReports_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Dim tcp As New TCPrint.TCPrintHelper
            ' Only reports that IsVisible accepts are listed, and each is shown by its file name
            ' alone.
            For Each report As String In tcp.EnumerateReports(IO.Path.Combine(ApplicationPath, "Reports"))
                If tcp.IsVisible(report) Then lstReports.Items.Add(IO.Path.GetFileName(report))
            Next
            ' AddDays(1 - Day) steps back to the first of the month: on the 17th it adds -16 days,
            ' so the default range runs from the 1st to today.
            dtStart.Value = Today.AddDays(1 - Today.Day)
            dtEnd.Value = Today
        Catch ex As Exception
            LogError(Me, ex, True)
        End Try
    End Sub

    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If lstReports.SelectedItem Is Nothing Then
            MessageBox.Show("Please select a report to print.", "Print Reports", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        PrintReport(CStr(lstReports.SelectedItem), dtStart.Value.Date, dtEnd.Value.Date, CInt(numCopies.Value), chkPreview.Checked)
    End Sub

End Class
