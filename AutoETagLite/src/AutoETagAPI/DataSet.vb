Namespace AutoETagAPI

    ''' <summary>
    ''' One message of the state service, "|KEY=VALUE|KEY=VALUE|...|", split into named fields.
    ''' Create keeps the text in DataSet; a key that appears twice keeps its first value, and a
    ''' field that is not in the message reads as an empty value.
    ''' </summary>
    Public Class DataSet
        Private ReadOnly _fields As New List(Of Field)
        Private _text As String = ""

        Public Function Create(ByVal text As String, ByVal fieldSeparator As String, ByVal valueSeparator As String) As DataSet
            _fields.Clear()
            _text = If(text, "")
            For Each part As String In _text.Split(New String() {fieldSeparator}, StringSplitOptions.RemoveEmptyEntries)
                Dim at As Integer = part.IndexOf(valueSeparator)
                Dim name As String = If(at < 0, part, part.Substring(0, at))
                If Not _fields.Exists(Function(f) f.Name = name) Then
                    _fields.Add(New Field(name, If(at < 0, "", part.Substring(at + valueSeparator.Length))))
                End If
            Next
            Return Me
        End Function

        Public ReadOnly Property DataSet() As String
            Get
                Return _text
            End Get
        End Property

        Public ReadOnly Property FieldCount() As Integer
            Get
                Return _fields.Count
            End Get
        End Property

        Public ReadOnly Property Fields(ByVal name As String) As Field
            Get
                Dim found As Field = _fields.Find(Function(f) f.Name = name)
                Return If(found, New Field(name, ""))
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal name As String) As Field
            Get
                Return Fields(name)
            End Get
        End Property
    End Class

    Public Class Field
        Public ReadOnly Name As String
        Public Value As String

        Public Sub New(ByVal name As String, ByVal value As String)
            Me.Name = name
            Me.Value = value
        End Sub
    End Class

End Namespace
