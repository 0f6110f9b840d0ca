' Stand-in for the Crystal Reports runtime (CrystalDecisions.Windows.Forms), which can't be had
' here: the viewer control shows the text that a print of its report would hold. See Engine.vb.
Imports System.Windows.Forms

Namespace CrystalDecisions.Windows.Forms

    Public Class CrystalReportViewer
        Inherits UserControl

        Private ReadOnly _page As New TextBox With {.Multiline = True, .ReadOnly = True, .Dock = DockStyle.Fill, .ScrollBars = ScrollBars.Both}
        Private _source As Object

        Public Sub New()
            Controls.Add(_page)
        End Sub

        Public Property ReportSource As Object
            Get
                Return _source
            End Get
            Set(value As Object)
                _source = value
                Dim report = TryCast(value, CrystalReports.Engine.ReportDocument)
                _page.Text = If(report Is Nothing, "", report.Describe().Replace(vbLf, vbCrLf))
            End Set
        End Property
    End Class

End Namespace
