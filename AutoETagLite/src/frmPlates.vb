''' <summary>
''' Lists past tag transactions from the local Results table and lets the user reprint a tag or
''' registration, or void or restore a tag through the remote action router. Load fills the list
''' view lv1, and each row keeps its DateTime in the item's Tag. A right click on lv1 decides which
''' context-menu items are enabled for the selected row. The Click handlers that follow read the row
''' back by fixed subitem positions: VIN at 1, customer number at 2, transaction ID at 11 and status
''' message at 14.
''' </summary>
Public Class frmPlates

    Private Sub frmPlates_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Asc of the typed character is compared with Keys.Escape, which is 27, so only the Escape
        ' key closes the form.
        Try
            '-------------------------------------------
            'if the user presses ESC then close this form
            '-------------------------------------------
            If Asc(e.KeyChar) = Keys.Escape Then Me.Close()

        Catch ex As Exception
            ' Any exception from these handlers is passed to LogError with the form, the same way
            ' every handler on this form does.
            LogError(Me, ex, True)
        End Try
    End Sub

    Private Sub frmPlates_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim ds As New DataSet
            ' dt starts one year after today; a row whose DateTime equals it leaves dt as it is,
            ' and every other row adds a list view group keyed and titled with dt's text.
            Dim dt As Date = DateAdd(DateInterval.Year, 1, Today)
            ' Leaves out rows with status VD and keeps those dated before today plus 40 days,
            ' newest first; the date is built into a #-delimited literal from its default string
            ' form.
            Dim SQL As String = "SELECT * FROM Results WHERE StatusString <> 'VD' AND DateTime < #" & DateAdd(DateInterval.Day, 40, Today) & "# ORDER BY DateTime DESC"
            ds = data.ExecuteDataset(data.GetConnectionString(), SQL)
            If ds.Tables(0).Rows.Count > 0 Then
                For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                    If ds.Tables(0).Rows(i).Item("DateTime") = dt Then
                        dt = ds.Tables(0).Rows(i).Item("DateTime")
                    Else
                        lv1.Groups.Add(dt, dt)
                    End If

                    Dim lvi As New ListViewItem
                    ' The item's own text is the DateTime, so subitem 0 is the date and the
                    ' subitems added below start at index 1 in this order.
                    lvi = lv1.Items.Add(ds.Tables(0).Rows(i).Item("DateTime"))

                    'NOTE: The tag of the item will be the datetime column - so we can find the actual row later
                    lvi.Tag = ds.Tables(0).Rows(i).Item("DateTime")
                    ' The order of these Adds fixes the indexes the menu handlers read, such as
                    ' VIN at 1, TransactionID at 11 and StatusMessageString at 14.
                    lvi.SubItems.Add(ds.Tables(0).Rows(i).Item("VIN"))
                    lvi.SubItems.Add(ds.Tables(0).Rows(i).Item("CustomerNumber"))
                    lvi.SubItems.Add(ds.Tables(0).Rows(i).Item("LicensePlateNumber"))
                    lvi.SubItems.Add(ds.Tables(0).Rows(i).Item("LicensePlateCode"))
                    lvi.SubItems.Add(ds.Tables(0).Rows(i).Item("LicensePlateUsedFlag"))
                    lvi.SubItems.Add(ds.Tables(0).Rows(i).Item("BodyTypeUsedFlag"))
                    lvi.SubItems.Add(ds.Tables(0).Rows(i).Item("UnitType"))
                    lvi.SubItems.Add(ds.Tables(0).Rows(i).Item("InitialExemptFlag"))
                    lvi.SubItems.Add(ds.Tables(0).Rows(i).Item("VehicleAgeUsedFlag"))
                    lvi.SubItems.Add(ds.Tables(0).Rows(i).Item("VehicleClassCode"))
                    lvi.SubItems.Add(ds.Tables(0).Rows(i).Item("TransactionID"))
                    lvi.SubItems.Add(ds.Tables(0).Rows(i).Item("ChargedFeeAmount"))
                    lvi.SubItems.Add(ds.Tables(0).Rows(i).Item("StatusString"))
                    lvi.SubItems.Add(ds.Tables(0).Rows(i).Item("StatusMessageString"))

                Next i
            End If

            ' Shown once after loading, whether or not any rows were found.
            System.Windows.Forms.MessageBox.Show("RIGHT CLICK on the tag you want to PRINT or VOID", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            LogError(Me, ex, True)
        End Try
    End Sub

    Private Sub lv1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lv1.MouseClick
        Try
            ' Each click starts with all four menu items off, so a left click or a right click
            ' with no selection leaves them all disabled.
            mnuReprintTag.Enabled = False
            mnuReprintReg.Enabled = False
            mnuVoid.Enabled = False
            mnuRestore.Enabled = False

            If e.Button = Windows.Forms.MouseButtons.Right Then
                If lv1.SelectedItems.Count > 0 Then
                    mnuReprintTag.Enabled = True
                    mnuReprintReg.Enabled = True
                    ' Restore is offered only when the status message contains lowercase
                    ' "transfer" and the row is not from today; Contains is case-sensitive, so
                    ' "Transfer" does not match.
                    If lv1.SelectedItems.Item(0).SubItems.Item(14).Text.Contains("transfer") Then
                        Dim dt As Date = lv1.SelectedItems.Item(0).Tag
                        If dt.Date <> Today Then mnuRestore.Enabled = True
                    End If

                    ' Void is offered only for rows whose Tag date is today, so Void and Restore
                    ' are never both enabled for one row.
                    Dim dt2 As Date = lv1.SelectedItems.Item(0).Tag
                    If dt2.Date = Today Then mnuVoid.Enabled = True
                End If
            End If

        Catch ex As Exception
            LogError(Me, ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Serves both Void and Restore; the late-bound sender.name picks the action, and any other
    ''' sender keeps "VOID" for the prompt text.
    ''' </summary>
    Private Sub mnuVoid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVoid.Click, mnuRestore.Click
        Try
            If lv1.SelectedItems.Count > 0 Then
                SendStatusCode(StatusCodes.VoidTag)

                Dim DlrActionCd As String = "VOID"
                If sender.name = "mnuRestore" Then
                    DlrActionCd = "RESTORE"
                ElseIf sender.name = "mnuVoid" Then
                    DlrActionCd = "VOID"
                End If

                Dim Response, Sending, Receiving As String

                Sending = ""
                Receiving = ""

                Dim ret As DialogResult
                ' MessageBoxDefaultButton.Button2 makes No the default, so pressing Enter cancels
                ' the action.
                ret = MessageBox.Show("Are you SURE you wish to " & DlrActionCd & " this tag?", DlrActionCd & " Tag?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                ' The default button is No.
                If ret = DialogResult.No Then Exit Sub

                ' Builds a pipe-delimited KEY=VALUE request that starts and ends with "|";
                ' license, account and PIN come from shared strings, and the customer number, VIN
                ' and transaction ID come from the selected row.
                Dim strToken As String = ""
                strToken &= "|LAYOUT_VERSION=1.0"
                strToken &= "|CUST_NUM=" & lv1.SelectedItems.Item(0).SubItems.Item(2).Text & ""
                strToken &= "|VIN=" & lv1.SelectedItems.Item(0).SubItems.Item(1).Text & ""
                strToken &= "|LIC_NUM=" & strLicenseNumber & ""
                strToken &= "|LIC_TYPE_CD=" & strLicenseTypeCode & ""
                strToken &= "|LIC_SFX=" & strLicenseSuffix & ""
                strToken &= "|ACCT_NUM=" & strAccountNumber & ""
                ' The action code is RS or VD; the same code is passed to wsActionRouter below.
                If sender.name = "mnuRestore" Then
                    strToken &= "|DLR_ACTION_CD=RS"
                ElseIf sender.name = "mnuVoid" Then
                    strToken &= "|DLR_ACTION_CD=VD"
                End If
                strToken &= "|PIN=" & strPIN & ""
                strToken &= "|TRANS_ID=" & lv1.SelectedItems.Item(0).SubItems.Item(11).Text & "|"
                Sending = strToken

                Dim vars() As String

                Response = ""
                If sender.name = "mnuRestore" Then
                    Response = aet.wsActionRouter(UserName, Password, "RS", strToken)
                ElseIf sender.name = "mnuVoid" Then
                    Response = aet.wsActionRouter(UserName, Password, "VD", strToken)
                End If
                ' vars holds the raw response fields; APIDataSet parses the same text using "|"
                ' between fields and "=" between key and value.
                vars = Split(Response, "|")
                Receiving = Response

                ' The exact request and response text are copied to frmAutoETag's strSending and
                ' strReceiving.
                frmAutoETag.strSending = Sending
                frmAutoETag.strReceiving = Receiving

                APIDataSet = APIDataSet.Create(Receiving, "|", "=")
                For i As Integer = 0 To vars.GetUpperBound(0)
                    ' Keeps only the text after the first "=", so "STATUS_CD=OK" becomes "OK";
                    ' with no "=" InStr gives 0 and Mid from 1 keeps the whole field.
                    vars(i) = Mid(vars(i), InStr(vars(i), "=") + 1)
                Next

                If APIDataSet.Fields("STATUS_CD").Value = "OK" Then
                    ' On OK the local row is set to status VD, which the Load query excludes, and
                    ' the item is taken out of the list so it cannot be acted on again.
                    data.ExecuteNonQuery(data.GetConnectionString(), "UPDATE Results SET StatusString = 'VD' WHERE TransactionID = '" & Replace(lv1.SelectedItems.Item(0).SubItems.Item(11).Text, "'", "''") & "'")
                    lv1.SelectedItems.Item(0).Remove()
                    System.Windows.Forms.MessageBox.Show("Tag has been voided successfully.", "VOID Successful", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    SendStatusCode(StatusCodes.FRVISError)
                    ' On failure, the status message and output data are logged along with the
                    ' request and response text, and then shown to the user through ParseError.
                    LogError(Me, New Exception("FRVIS ERROR: " & ParseFRVISError(APIDataSet.Fields("STATUS_MESSAGE").Value, APIDataSet.Fields("OUTPUT_DATA").Value)), Sending, Receiving, False)
                    System.Windows.Forms.MessageBox.Show("An error occured while running the query." & vbNewLine & "The error returned was: " & vbNewLine & vbNewLine & ParseError(APIDataSet.Fields("STATUS_MESSAGE").Value, APIDataSet.Fields("OUTPUT_DATA").Value) & vbNewLine & vbNewLine & "Please call Dealer Support for help with this error at (555) 010-0199", "A FRVIS Error Occurred (v" & Application.ProductVersion.ToString & ")", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End If

            Else
                ' Reached only when nothing is selected; the reprint and void items are switched
                ' off again.
                mnuReprintTag.Enabled = False
                mnuReprintReg.Enabled = False
                mnuVoid.Enabled = False

            End If

        Catch ex As Exception
            LogError(Me, ex, True)
        End Try
    End Sub

    Private Sub mnuReprintTag_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReprintTag.Click
        Try
            If lv1.SelectedItems.Count > 0 Then
                Dim ds As New DataSet
                ' The vehicle is found by the row's VIN, with single quotes doubled so the VIN
                ' stays inside the SQL string literal.
                Dim SQL As String = "SELECT * FROM Vehicle WHERE VIN = '" & Replace(lv1.SelectedItems.Item(0).SubItems.Item(1).Text, "'", "''") & "'"
                ds = data.ExecuteDataset(data.GetConnectionString(), SQL)
                If ds.Tables(0).Rows.Count > 0 Then
                    ' A TYPE of exactly "MOTORCYCLE" selects the motorcycle tag layout; any other
                    ' type prints the regular tag, one copy, for the row's transaction ID.
                    If ds.Tables(0).Rows(0).Item("TYPE") = "MOTORCYCLE" Then
                        SendStatusCode(StatusCodes.ReprintMotorcycleTag)
                        PrintMotorCycleTag(lv1.SelectedItems.Item(0).SubItems.Item(11).Text, 1, False)
                    Else
                        SendStatusCode(StatusCodes.ReprintRegularTag)
                        PrintTag(lv1.SelectedItems.Item(0).SubItems.Item(11).Text, 1, False)
                    End If
                Else
                    System.Windows.Forms.MessageBox.Show("Unable to reprint tag. The vehicle can no longer be located.", "Print Failed", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    ' Returning here skips the test-deal check, so a missing vehicle never deletes
                    ' anything from Results.
                    Exit Sub
                End If

                'Now check to see if this is the current test deal.  If that is the case then offer the ability to delete it from Results
                SQL = "SELECT * FROM Results WHERE TransactionID = '" & Replace(lv1.SelectedItems.Item(0).SubItems.Item(11).Text, "'", "''") & "'"
                ds = data.ExecuteDataset(data.GetConnectionString(), SQL)
                If ds.Tables(0).Rows.Count > 0 Then
                    ' A Results row with status TS is the current test deal; deleting it needs a
                    ' Yes, and No is the default button.
                    If ds.Tables(0).Rows(0).Item("StatusString") = "TS" Then
                        Dim ret As DialogResult
                        ret = MessageBox.Show("This is the current test deal." & vbNewLine & "Would you like to delete it now?", "Remove Test Deal", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                        If ret = DialogResult.No Then Exit Sub
                        data.ExecuteNonQuery(data.GetConnectionString(), "DELETE FROM Results WHERE TransactionID = '" & Replace(lv1.SelectedItems.Item(0).SubItems.Item(11).Text, "'", "''") & "'")
                        lv1.SelectedItems.Item(0).Remove()
                    End If
                End If

            Else
                mnuReprintTag.Enabled = False
                mnuReprintReg.Enabled = False
                mnuVoid.Enabled = False

            End If
        Catch ex As Exception
            LogError(Me, ex, True)
        End Try
    End Sub

    Private Sub mnuReprintReg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReprintReg.Click
        Try
            ' There is no selection check here; a selection is expected because lv1_MouseClick
            ' enables this item only when a row is selected, and an empty selection would raise an
            ' exception that the Catch logs.
            SendStatusCode(StatusCodes.ReprintPaperwork)
            PrintRegistration(lv1.SelectedItems.Item(0).SubItems.Item(11).Text, 1, False)
        Catch ex As Exception
            LogError(Me, ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing; menu state is set in lv1_MouseClick instead.
    ''' </summary>
    Private Sub lv1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lv1.SelectedIndexChanged

    End Sub
End Class
