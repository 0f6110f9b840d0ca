''' <summary>
''' Thrown by PrintReport when a report's keywords forbid the run: a DoNotPrint report, or a
''' report that must be previewed.
''' </summary>
Public Class PrintException
    Inherits Exception

    Public Sub New(message As String)
        MyBase.New(message)
    End Sub
End Class
