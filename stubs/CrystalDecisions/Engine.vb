' Stand-in for the Crystal Reports runtime (CrystalDecisions.CrystalReports.Engine), which can't be
' had here. It holds only the members that TCPrint calls. A report file is plain text, one entry a
' line (a blank file is a report with none of them):
'   Keywords: DoNotPrint
'   Selection: {Results.TransactionNo} = "1"
'   Parameter: Name | prompt text | String (or Number, Currency, Boolean, Date, DateTime, Time) | default | hidden
'   Table: Results | TransactionNo, CustomerNumber
'   Section: Details | Details a | suppressed
'   Sort: TransactionNo
' Printing writes a job file to the spool folder (CRYSTAL_SPOOL, else CrystalStandIn under the temp
' folder); exporting writes the same text to the file named. Both say what TCPrint set.
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument
        Implements IDisposable

        Public Property FileName As String = ""
        Public Property IsLoaded As Boolean
        Public Property RecordSelectionFormula As String = ""
        Public ReadOnly Property SummaryInfo As New SummaryInfo
        Public ReadOnly Property ParameterFields As New ParameterFields
        Public ReadOnly Property Database As New Database
        Public ReadOnly Property ReportDefinition As New ReportDefinition
        Public ReadOnly Property DataDefinition As New DataDefinition
        Public ReadOnly Property PrintOptions As New PrintOptions
        Public ReadOnly Property ReportClientDocument As ReportAppServer.ClientDoc.ISCDReportClientDocument

        Public Sub New()
            ReportClientDocument = New ReportAppServer.ClientDoc.ISCDReportClientDocument(ParameterFields)
        End Sub

        ''' <summary>
        ''' Unlike the real Load, which opens a binary .rpt report, this reads the plain-text lines
        ''' described at the top, and a missing file throws FileNotFoundException rather than
        ''' LoadSaveReportException.
        ''' </summary>
        Public Sub Load(filename As String)
            If Not File.Exists(filename) Then
                Throw New FileNotFoundException("Load report failed: the report file does not exist.", filename)
            End If
            For Each line As String In File.ReadAllLines(filename)
                Dim colon As Integer = line.IndexOf(":"c)
                If colon < 0 Then Continue For
                Dim value As String = line.Substring(colon + 1).Trim()
                Dim parts() As String = value.Split("|"c).Select(Function(p) p.Trim()).ToArray()
                Select Case line.Substring(0, colon).Trim().ToLowerInvariant()
                    Case "keywords"
                        SummaryInfo.KeywordsInReport = value
                    Case "selection"
                        RecordSelectionFormula = value
                    Case "parameter"
                        Dim p As New ParameterField With {.Name = parts(0)}
                        If parts.Length > 1 Then p.PromptText = parts(1)
                        If parts.Length > 2 AndAlso parts(2) <> "" Then p.ParameterValueType = [Enum].Parse(GetType(ParameterValueKind), parts(2) & "Parameter", True)
                        If parts.Length > 3 AndAlso parts(3) <> "" Then p.DefaultValues.Add(parts(3))
                        p.ShownOnPanel = Not (parts.Length > 4 AndAlso parts(4).ToLowerInvariant() = "hidden")
                        ParameterFields.Add(p)
                    Case "table"
                        Dim t As New Table With {.Name = parts(0)}
                        t.LogOnInfo.ReportName = IO.Path.GetFileName(filename)
                        If parts.Length > 1 Then
                            For Each f As String In parts(1).Split(","c)
                                t.Fields.Add(New FieldDefinition With {.Name = f.Trim()})
                            Next
                        End If
                        Database.Tables.Add(t)
                    Case "section"
                        Dim area As Area = ReportDefinition.Areas.FirstOrDefault(Function(a) a.Name = parts(0))
                        If area Is Nothing Then
                            area = New Area With {.Name = parts(0)}
                            ReportDefinition.Areas.Add(area)
                        End If
                        Dim s As New Section With {.Name = If(parts.Length > 1, parts(1), parts(0))}
                        s.SectionFormat.EnableSuppress = parts.Length > 2 AndAlso parts(2).ToLowerInvariant() = "suppressed"
                        area.Sections.Add(s)
                    Case "sort"
                        DataDefinition.SortFields.Add(New SortField With {.Field = New FieldDefinition With {.Name = value}})
                End Select
            Next
            Me.FileName = filename
            IsLoaded = True
        End Sub

        ''' <summary>
        ''' Unlike the real Close, which releases the loaded report, this clears only FileName and
        ''' IsLoaded; the parameters, tables, sections and sorts read by Load stay on the object.
        ''' </summary>
        Public Sub Close()
            FileName = ""
            IsLoaded = False
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        ''' <summary>Sets the value of the parameter of that name; an unknown name throws.</summary>
        Public Sub SetParameterValue(name As String, val As Object)
            Dim p As ParameterField = ParameterFields.Find(name)
            If p Is Nothing Then Throw New ArgumentException("Invalid parameter field name: " & name)
            p.CurrentValues.Clear()
            p.CurrentValues.Add(New ParameterDiscreteValue With {.Value = val})
        End Sub

        ''' <summary>
        ''' No printer is used, unlike the real PrintToPrinter: each call writes a new job file to
        ''' the spool folder, numbered one past the job files already there, so a folder holding
        ''' job0001.txt gets job0002.txt.
        ''' </summary>
        Public Sub PrintToPrinter(nCopies As Integer, collated As Boolean, startPageN As Integer, endPageN As Integer)
            Dim spool As String = Environment.GetEnvironmentVariable("CRYSTAL_SPOOL")
            If String.IsNullOrEmpty(spool) Then spool = Path.Combine(Path.GetTempPath(), "CrystalStandIn")
            Directory.CreateDirectory(spool)
            Dim job As String = Path.Combine(spool, "job" & (Directory.GetFiles(spool, "job*.txt").Length + 1).ToString("D4") & ".txt")
            File.WriteAllText(job, "Printed" & vbLf & Describe() &
                              "Copies: " & nCopies & If(collated, " collated", "") & vbLf &
                              "Pages: " & startPageN & "-" & endPageN & vbLf)
        End Sub

        ''' <summary>
        ''' formatType only names the format on the first line; the file always holds plain text,
        ''' where the real ExportToDisk writes a file of that format.
        ''' </summary>
        Public Sub ExportToDisk(formatType As ExportFormatType, fileName As String)
            File.WriteAllText(fileName, "Exported as " & formatType.ToString() & vbLf & Describe())
        End Sub

        ''' <summary>The text that a print, an export and the viewer show: what TCPrint set on the report.</summary>
        Public Function Describe() As String
            Dim text As New System.Text.StringBuilder()
            text.Append("Report: " & FileName & vbLf)
            text.Append("Printer: " & PrintOptions.PrinterName & vbLf)
            text.Append("Orientation: " & PrintOptions.PaperOrientation.ToString() & vbLf)
            text.Append("Selection: " & RecordSelectionFormula & vbLf)
            For Each p As ParameterField In ParameterFields
                text.Append("Parameter " & p.Name & ": " & String.Join(", ", p.CurrentValues.Select(Function(v) CStr(v.Value))) & vbLf)
            Next
            For Each t As Table In Database.Tables
                Dim ci As ConnectionInfo = t.LogOnInfo.ConnectionInfo
                text.Append("Logon " & t.Name & ": server " & ci.ServerName & ", database " & ci.DatabaseName & ", user " & ci.UserID & vbLf)
            Next
            For Each s As SortField In DataDefinition.SortFields
                text.Append("Sort: " & s.Field.Name & " " & s.SortDirection.ToString() & vbLf)
            Next
            For Each a As Area In ReportDefinition.Areas
                For Each s As Section In a.Sections
                    text.Append("Section " & s.Name & ": " & If(s.SectionFormat.EnableSuppress, "suppressed", "shown") & vbLf)
                Next
            Next
            Return text.ToString()
        End Function
    End Class

    Public Class SummaryInfo
        Public Property KeywordsInReport As String = ""
    End Class

    Public Class Database
        Public ReadOnly Property Tables As New Tables
    End Class

    Public Class Tables
        Inherits List(Of Table)
    End Class

    Public Class Table
        Public Property Name As String
        Public ReadOnly Property Fields As New List(Of FieldDefinition)
        Public Property LogOnInfo As New TableLogOnInfo

        Public Sub ApplyLogOnInfo(logonInfo As TableLogOnInfo)
            Me.LogOnInfo = logonInfo
        End Sub
    End Class

    Public Class FieldDefinition
        Public Property Name As String
    End Class

    Public Class ReportDefinition
        Public ReadOnly Property Areas As New Areas
    End Class

    Public Class Areas
        Inherits List(Of Area)
    End Class

    Public Class Area
        Public Property Name As String
        Public ReadOnly Property Sections As New Sections
    End Class

    Public Class Sections
        Inherits List(Of Section)
    End Class

    Public Class Section
        Public Property Name As String
        Public ReadOnly Property SectionFormat As New SectionFormat
    End Class

    Public Class SectionFormat
        Public Property EnableSuppress As Boolean
    End Class

    Public Class DataDefinition
        Public ReadOnly Property SortFields As New SortFields
    End Class

    Public Class SortFields
        Inherits List(Of SortField)
    End Class

    Public Class SortField
        Public Property Field As FieldDefinition
        Public Property SortDirection As SortDirection
    End Class

    Public Class PrintOptions
        Public Property PrinterName As String = ""
        Public Property PaperOrientation As PaperOrientation
    End Class

End Namespace
