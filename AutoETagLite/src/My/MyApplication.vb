' Runs at application startup to prepare shared data and load settings before the main form
' appears. A non-administrator is stopped only while the shared data folder is missing; the first
' elevated run creates that folder. It then reads an optional comma-separated command line into
' preset values, connects the data helper and reads the first Setup row for the PIN, the service
' URLs and the dealer license number. The license number is rewritten in slash form and split into
' its parts. Later failures are logged and startup continues.
Imports System.IO

Namespace My
Partial Class MyApplication

    Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
        Try

            ' Checking for the folder, not just the role, lets ordinary users start once an
            ' elevated run has created it.
            If Not My.User.IsInRole(ApplicationServices.BuiltInRole.Administrator) Then
                If Not Directory.Exists(CommonDataPath) Then
                    MessageBox.Show("Since this is the first time running this version of AutoETagLite, you must run it as an administrator first" & vbNewLine & vbNewLine & "If you are unsure how to do this, please contact your system administrator." & vbNewLine & vbNewLine & "If you are already logged on as an administrator, try running AutoETag by right-clicking on the AutoETag icon and choosing Run as Administrator.", "Adminstrative Elevation Required", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' Setting Cancel ends the application before any form opens.
                    e.Cancel = True
                    Exit Sub
                End If
            End If

            ' Run as an administrator the first time or this may fail...
            Try
                ' Errors while creating the folder or setting its permissions are swallowed, so
                ' startup continues without the folder.
                If Not Directory.Exists(CommonDataPath) Then
                    Directory.CreateDirectory(CommonDataPath)
                    SetFilePermissionToAll(CommonDataPath)
                End If
            Catch ex1 As Exception
            End Try


            Dim args As String = Microsoft.VisualBasic.Command()

            If Not args = "" Then

                Try
                    Dim splitArgs() As String = New String() {}
                    ' For example, "1, NY, D123, VIN9" yields four parts. Fewer than four parts,
                    ' or a first part that CInt cannot convert, throws into the Catch below.
                    splitArgs = args.Split(New Char() {","c})

                    preType = CInt(splitArgs(0).Trim())
                    preST = splitArgs(1).Trim()
                    preDL = splitArgs(2).Trim()
                    preVIN = splitArgs(3).Trim()

                    ' An upper bound of 5 means at least six parts, so with exactly five parts the
                    ' insurance values stay unset.
                    If splitArgs.GetUpperBound(0) >= 5 Then
                        preInsComp = splitArgs(4).Trim()
                        preInsPolNo = splitArgs(5).Trim()
                    End If
                Catch ex As Exception
                    ' A command line that is not type,state,DL,VIN is logged and the start goes on.
                    LogError(Nothing, ex, True)
                End Try
            End If

            Debug.Print("Start: " & Date.Now.ToString)


            data = New datahelper
            ' The helper must have its login before VerifyDatabase and the queries below use the
            ' connection string.
            data.LoginInfo = GetDataLogin()
            VerifyDatabase()
            Dim rsSetup As New DataSet
            rsSetup = data.ExecuteDataset(data.GetConnectionString, "SELECT * FROM Setup")

            ' Only the first Setup row is read, and an empty table leaves every setting at its
            ' prior value.
            If rsSetup.Tables(0).Rows.Count > 0 Then
                Try
                    If Not IsDBNull(rsSetup.Tables(0).Rows(0)("PIN")) Then strPIN = CStr(rsSetup.Tables(0).Rows(0)("PIN"))

                    If Not IsDBNull(rsSetup.Tables(0).Rows(0)("DURL")) Then
                        Try
                            aet.Url = CStr(rsSetup.Tables(0).Rows(0)("DURL"))
                        Catch
                            'holdover is necessary just temporarily because users already
                            'have the old urls.  And saved to the dbase.
                            aet.Url = aeturl
                        End Try
                    Else
                        aet.Url = aeturl
                    End If

                    If Not IsDBNull(rsSetup.Tables(0).Rows(0)("URL")) Then
                        aetws.Url = CStr(rsSetup.Tables(0).Rows(0)("URL"))
                    End If

                    Dim strLN As String = ""
                    If Not IsDBNull(rsSetup.Tables(0).Rows(0)("LicenseNo")) Then strLN = CStr(rsSetup.Tables(0).Rows(0)("LicenseNo"))
                    ' For example, "VI-1234567\1" becomes "VI/1234567/1". It is saved back with
                    ' single quotes doubled so the SQL literal stays intact.
                    strLN = strLN.Replace("-", "/")
                    strLN = strLN.Replace("\", "/")
                    data.ExecuteNonQuery(data.GetConnectionString, "UPDATE Setup SET LicenseNo = '" & strLN.Replace("'", "''") & "'")

                    If strLN.Contains("/") Then
                        Try
                            Dim splitArray() As String = strLN.Split(New Char() {"/"c})

                            ' A value that splits into anything other than three parts leaves the
                            ' license type, number and suffix unchanged.
                            If splitArray.Length = 3 Then
                                strLicenseNumber = splitArray(1)
                                strLicenseTypeCode = splitArray(0)
                                strLicenseSuffix = splitArray(2)
                            End If
                        Catch
                            MessageBox.Show("Your dealer license number is invalid." & vbNewLine & vbNewLine & "It can ONLY contain letters, numbers and slashes" & vbNewLine & vbNewLine & "NO spaces, dashes or other foreign characters are accepted." & vbNewLine & vbNewLine & "(i.e - VI/1234567/1)", "Invalid Dealer License Number", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try

                    End If

                Catch ex1 As Exception
                    LogError(Nothing, ex1, True)
                End Try
            End If

            ' Only the demo account ID gets fixed credentials here.
            If strDealerAccountID = "demo" Then
                UserName = "demo_user"
                Password = "<DEMO_PASSWORD>"
            End If

            Try
                ' If reading either name fails, the error is ignored and the earlier values are
                ' kept.
                MachineName = System.Environment.MachineName
                LoginName = System.Environment.UserName
            Catch : End Try


            Debug.Print("End: " & Date.Now.ToString)
        Catch ex1 As Exception
            ' Any other failure is logged, and startup is not cancelled.
            LogError(Nothing, ex1, True)
        End Try

    End Sub

End Class

End Namespace
