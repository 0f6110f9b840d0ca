Namespace TCINIAccess

    ''' <summary>
    ''' Reads values from INI files: [Section] headers and Key=Value lines, both matched without
    ''' regard to case; lines starting with ';' are comments. A value wrapped in quotes loses them.
    ''' </summary>
    Public Class TCINIAccess

        Public Function ReadINI(ByVal path As String, ByVal section As String, ByVal key As String) As String
            Return ReadINI(path, section, key, "")
        End Function

        ''' <summary>Returns DefaultValue when the file, the section or the key is missing.</summary>
        Public Function ReadINI(ByVal path As String, ByVal section As String, ByVal key As String, ByVal DefaultValue As String) As String
            If Not IO.File.Exists(path) Then Return DefaultValue
            Dim inSection As Boolean = False
            For Each rawLine As String In IO.File.ReadAllLines(path)
                Dim line As String = rawLine.Trim()
                If line.StartsWith("[") AndAlso line.EndsWith("]") Then
                    inSection = String.Equals(line.Substring(1, line.Length - 2).Trim(), section, StringComparison.OrdinalIgnoreCase)
                ElseIf inSection AndAlso Not line.StartsWith(";") AndAlso line.Contains("=") Then
                    If String.Equals(line.Substring(0, line.IndexOf("=")).Trim(), key, StringComparison.OrdinalIgnoreCase) Then
                        Dim value As String = line.Substring(line.IndexOf("=") + 1).Trim()
                        If value.Length >= 2 AndAlso (value(0) = """"c OrElse value(0) = "'"c) AndAlso value(value.Length - 1) = value(0) Then
                            value = value.Substring(1, value.Length - 2)
                        End If
                        Return value
                    End If
                End If
            Next
            Return DefaultValue
        End Function

    End Class

End Namespace
