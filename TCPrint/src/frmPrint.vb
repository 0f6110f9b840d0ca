Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' The preview window. PrintReport hands it the loaded report in cr and shows it in CRViewer;
''' the report stays open until the window closes.
''' </summary>
Public Class frmPrint
    Inherits Form

    Friend WithEvents CRViewer As CrystalDecisions.Windows.Forms.CrystalReportViewer
    Public cr As ReportDocument

    Public Sub New()
        CRViewer = New CrystalDecisions.Windows.Forms.CrystalReportViewer()
        CRViewer.Dock = DockStyle.Fill
        Controls.Add(CRViewer)
        Text = "Print Preview"
        Width = 800
        Height = 600
    End Sub

    Private Sub frmPrint_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If Not IsNothing(cr) Then
            cr.Close()
            cr.Dispose()
            cr = Nothing
        End If
    End Sub
End Class
