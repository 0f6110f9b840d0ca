' Stand-in for the Crystal Reports runtime (CrystalDecisions.Shared), which can't be had here: the
' logon, parameter and option types that TCPrint sets. See Engine.vb.
Namespace CrystalDecisions.Shared

    Public Class ConnectionInfo
        Public Property ServerName As String = ""
        Public Property DatabaseName As String = ""
        Public Property UserID As String = ""
        Public Property Password As String = ""
        Public Property IntegratedSecurity As Boolean
        Public Property LogonProperties As New NameValuePairs
        Public ReadOnly Property Attributes As New DbConnectionAttributes
    End Class

    Public Class DbConnectionAttributes
        Public ReadOnly Property Collection As New NameValuePairs
    End Class

    Public Class NameValuePairs
        Inherits Dictionary(Of String, Object)

        Public Sub [Set](name As String, val As Object)
            Me(name) = val
        End Sub
    End Class

    Public Class TableLogOnInfo
        Public Property ReportName As String = ""
        Public Property ConnectionInfo As New ConnectionInfo
    End Class

    Public Class ParameterFields
        Inherits List(Of ParameterField)

        Public Function Find(name As String) As ParameterField
            Return Me.FirstOrDefault(Function(p) String.Equals(p.Name, name, StringComparison.OrdinalIgnoreCase))
        End Function
    End Class

    Public Class ParameterField
        Public Property Name As String = ""
        Public Property PromptText As String = ""
        Public Property ParameterValueType As ParameterValueKind = ParameterValueKind.StringParameter
        Public ReadOnly Property CurrentValues As New ParameterValues
        Public ReadOnly Property DefaultValues As New List(Of Object)
        Public Property ShownOnPanel As Boolean = True
    End Class

    Public Class ParameterValues
        Inherits List(Of ParameterDiscreteValue)
    End Class

    Public Class ParameterDiscreteValue
        Public Property Value As Object
    End Class

    Public Enum ParameterValueKind
        NumberParameter = 0
        CurrencyParameter = 1
        BooleanParameter = 2
        DateParameter = 3
        StringParameter = 4
        DateTimeParameter = 5
        TimeParameter = 6
    End Enum

    Public Enum ExportFormatType
        NoFormat = 0
        CrystalReport = 1
        RichText = 2
        WordForWindows = 3
        Excel = 4
        PortableDocFormat = 5
        HTML32 = 6
        HTML40 = 7
        ExcelRecord = 8
        Text = 9
        CharacterSeparatedValues = 10
        TabSeperatedText = 11
        EditableRTF = 12
        Xml = 13
    End Enum

    Public Enum PaperOrientation
        DefaultPaperOrientation = 0
        Portrait = 1
        Landscape = 2
    End Enum

    Public Enum SortDirection
        AscendingOrder = 0
        DescendingOrder = 1
    End Enum

End Namespace
