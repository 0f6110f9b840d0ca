''' <summary>
''' Edits the Setup row that the program reads: the tag server address, the account and password,
''' the PIN and the dealer licence number. Saving creates the row when there is none and applies
''' the new values at once.
''' </summary>
Public Class frmSetup

    Private Sub frmSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Dim ds As DataSet = data.ExecuteDataset(data.GetConnectionString, "SELECT * FROM Setup")
            If ds.Tables(0).Rows.Count > 0 Then
                With ds.Tables(0).Rows(0)
                    ' A NULL column shows as an empty box; when Setup has no row, every box is
                    ' left as it is.
                    txtURL.Text = If(IsDBNull(.Item("URL")), "", CStr(.Item("URL")))
                    txtAccountID.Text = If(IsDBNull(.Item("AccountID")), "", CStr(.Item("AccountID")))
                    txtPassword.Text = If(IsDBNull(.Item("Password")), "", CStr(.Item("Password")))
                    txtPIN.Text = If(IsDBNull(.Item("PIN")), "", CStr(.Item("PIN")))
                    txtLicenseNo.Text = If(IsDBNull(.Item("LicenseNo")), "", CStr(.Item("LicenseNo")))
                End With
            End If
        Catch ex As Exception
            LogError(Me, ex, True)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' Dashes and backslashes become slashes so the licence can be split in three below,
            ' for example "D-123-A" becomes "D/123/A".
            Dim license As String = txtLicenseNo.Text.Trim().Replace("-", "/").Replace("\", "/")
            ' The password is stored untrimmed while the rest are trimmed; the array order must
            ' match the ? placeholders of both statements below.
            Dim values() As Object = {txtURL.Text.Trim(), txtAccountID.Text.Trim(), txtPassword.Text, txtPIN.Text.Trim(), license}
            ' The UPDATE has no WHERE clause, so it rewrites every Setup row; the INSERT runs only
            ' while the table is empty.
            If data.ExecuteDataset(data.GetConnectionString, "SELECT * FROM Setup").Tables(0).Rows.Count > 0 Then
                data.ExecuteNonQuery(data.GetConnectionString, "UPDATE Setup SET URL = ?, AccountID = ?, [Password] = ?, PIN = ?, LicenseNo = ?", values)
            Else
                data.ExecuteNonQuery(data.GetConnectionString, "INSERT INTO Setup (URL, AccountID, [Password], PIN, LicenseNo) VALUES (?, ?, ?, ?, ?)", values)
            End If
            aetws.Url = txtURL.Text.Trim()
            strPIN = txtPIN.Text.Trim()
            ' Only a licence of exactly three parts changes the type code, number and suffix; any
            ' other form is still saved but leaves them as they were.
            Dim parts() As String = license.Split("/"c)
            If parts.Length = 3 Then
                strLicenseTypeCode = parts(0)
                strLicenseNumber = parts(1)
                strLicenseSuffix = parts(2)
            End If
            WorkingOffline = False
            DialogResult = DialogResult.OK
        Catch ex As Exception
            LogError(Me, ex, True)
        End Try
    End Sub

End Class
