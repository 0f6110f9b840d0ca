''' <summary>
''' Lists the matches of a customer or company search for the user to pick one. Each item's Text
''' is the licence number (the FEID number for a company) and its Tag the customer number.
''' </summary>
Public Class frmSearchResults

    ''' <summary>
    ''' replyFields is the search reply split on "|"; every CUST_NUM field starts a new match.
    ''' </summary>
    Public Sub ResetGrid(ByVal replyFields() As String, ByVal VIN As String, ByVal ByFEID As Boolean, ByVal IsCompany As Boolean)
        lv1.Items.Clear()
        lv1.Columns.Clear()
        lv1.Columns.Add(If(IsCompany, "FEID Number", "Driver License Number"), 140)
        lv1.Columns.Add("Name", 220)
        lv1.Columns.Add(If(IsCompany, "Customer Number", "Date of Birth"), 120)
        Text = "Search Results for VIN " & VIN
        Dim match As Dictionary(Of String, String) = Nothing
        Dim matches As New List(Of Dictionary(Of String, String))
        For Each field As String In replyFields
            Dim at As Integer = field.IndexOf("=")
            If at < 0 Then Continue For
            Dim key As String = field.Substring(0, at)
            If key = "CUST_NUM" Then
                match = New Dictionary(Of String, String)
                matches.Add(match)
            End If
            If match IsNot Nothing AndAlso Not match.ContainsKey(key) Then match.Add(key, field.Substring(at + 1))
        Next
        For Each m As Dictionary(Of String, String) In matches
            Dim read = Function(key As String) If(m.ContainsKey(key), m(key), "")
            Dim item As ListViewItem = lv1.Items.Add(If(IsCompany, read("FEID_NUM"), read("DRIVER_LIC_NUM")))
            item.Tag = read("CUST_NUM")
            If IsCompany Then
                item.SubItems.Add(read("COMPANY_NAME"))
                item.SubItems.Add(read("CUST_NUM"))
            Else
                item.SubItems.Add((read("FIRST_NAME") & " " & read("LAST_NAME")).Trim())
                item.SubItems.Add(ConvertDOB(read("DOB")))
            End If
        Next
    End Sub

    Private Sub lv1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lv1.DoubleClick
        DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        lv1.SelectedItems.Clear()
    End Sub

End Class
