' Stand-in for the Crystal Reports runtime (CrystalDecisions.ReportAppServer), which can't be had
' here: the parameter definitions that TCPrint reads for the prompt. See Engine.vb.
Namespace CrystalDecisions.ReportAppServer.DataDefModel

    Public Interface ISCRParameterField
        ReadOnly Property InitialValues As Values
        ReadOnly Property IsShownOnPanel As Boolean
    End Interface

    ''' <summary>The definition side of one of the report's parameters, in the report's order.</summary>
    Public Class ParameterField
        Implements ISCRParameterField

        Public ReadOnly Property InitialValues As New Values Implements ISCRParameterField.InitialValues
        Public ReadOnly Property IsShownOnPanel As Boolean Implements ISCRParameterField.IsShownOnPanel

        Public Sub New(field As CrystalDecisions.Shared.ParameterField)
            IsShownOnPanel = field.ShownOnPanel
            ' Every entry of the field's DefaultValues list becomes an initial value here, whereas
            ' the runtime keeps a parameter's initial values apart from its list of default
            ' values.
            For Each v As Object In field.DefaultValues
                InitialValues.Add(New ParameterFieldDiscreteValue With {.Value = v})
            Next
        End Sub
    End Class

    Public Class Values
        Inherits List(Of Object)
    End Class

    Public Class ParameterFieldDiscreteValue
        Public Property Value As Object
    End Class

    Public Class DataDefinition
        Private ReadOnly _fields As CrystalDecisions.Shared.ParameterFields

        Public Sub New(fields As CrystalDecisions.Shared.ParameterFields)
            _fields = fields
        End Sub

        Public ReadOnly Property ParameterFields(index As Integer) As ParameterField
            Get
                Return New ParameterField(_fields(index))
            End Get
        End Property
    End Class

    Public Class DataDefController
        Public ReadOnly Property DataDefinition As DataDefinition

        Public Sub New(fields As CrystalDecisions.Shared.ParameterFields)
            DataDefinition = New DataDefinition(fields)
        End Sub
    End Class

End Namespace

Namespace CrystalDecisions.ReportAppServer.ClientDoc

    Public Class ISCDReportClientDocument
        Public ReadOnly Property DataDefController As DataDefModel.DataDefController

        Public Sub New(fields As CrystalDecisions.Shared.ParameterFields)
            DataDefController = New DataDefModel.DataDefController(fields)
        End Sub
    End Class

End Namespace
