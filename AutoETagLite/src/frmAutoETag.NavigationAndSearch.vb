' Drives a step-by-step form: each step is a GroupBox whose Tag holds a step number, and the
' form-level intFrame says which step is current. btnNext validates and runs the work for the
' current step before moving on, btnBack steps back, and btnCancel resets, finishes or closes
' depending on its caption, which btnNext sets. The Find menu is enabled only while intFrame is 0,
' and all three handlers recompute it. FindCompany and FindCustomer build a pipe-delimited
' key=value request, send it through wsActionRouter with action "CS", and load the reply into
' APIDataSet. Each returns a customer number, or an empty string, and lets the user pick from
' frmSearchResults when several rows come back.
Imports System.Drawing.Printing

Partial Public Class frmAutoETag
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Brings to front every top-level GroupBox whose Tag equals FrameNumber. If several share a
    ''' tag, they are raised in Controls order, so the last one ends on top. If none match, the
    ''' display is unchanged. Exceptions are logged and not rethrown.
    ''' </summary>
    Private Sub SetNewFrame(ByVal FrameNumber As Integer)
        Try
            ' Only the form's direct Controls are scanned, so GroupBoxes nested inside other
            ' containers are never matched.
            For Each control As Object In Controls

                If TypeOf control Is GroupBox Then
                    If CType(control, GroupBox).Tag = FrameNumber Then
                        CType(control, GroupBox).BringToFront()
                    End If
                End If

            Next
        Catch ex As Exception
            LogError(Me, ex, True)
        End Try
    End Sub

    Private Sub btnNext_Click(sender As System.Object, e As System.EventArgs) Handles btnNext.Click
        Try
            If intFrame = 0 Then
                'Look up Driver by DLN or Name/DOB
                ClearAll(False)
                If ValidateQuery() Then
                    SendStatusCode(StatusCodes.ValidationPassed)
                    If IssueQuery("") Then
                        SendStatusCode(StatusCodes.QuerySucceeded)

                        ' The form moves to step 1 only after both validation and the query
                        ' succeed; on any failure it stays on step 0 and only a status code is
                        ' sent.
                        intFrame += 1
                        SetNewFrame()

                        'We populate coverage information if we are searching for a previous validation
                        If preInsComp <> "" Then
                            cboInsuranceCompany.Text = preInsComp
                            txtPolicyNo.Text = preInsPolNo
                            cboInsuranceType.Text = "POLICY"
                        End If

                        ' Register-only or transfer jobs start at the tag number. Otherwise focus
                        ' goes to the DL number if it is empty, else to the first name.
                        If chkRegisterOnly.Checked Or chkTransfer.Checked Then
                            txtTagNo.Focus()
                        Else
                            If txtDLNumber.Text = "" Then
                                txtDLNumber.Focus()
                            Else
                                txtFirst.Focus()
                            End If
                        End If
                    Else
                        SendStatusCode(StatusCodes.QueryFailed)
                    End If
                Else
                    SendStatusCode(StatusCodes.ValidationFailed)
                End If
            ElseIf intFrame = 1 Then
                'Issue Initial
                If ValidateIssue() Then
                    SendStatusCode(StatusCodes.ValidationPassed)
                    If IssueTag() Then
                        SendStatusCode(StatusCodes.IssueSucceeded)
                        UpdateLabels()
                        ' The step number jumps from 1 to 3, skipping step 2. Back and Next are
                        ' then hidden, so the user can only leave through btnCancel, whose caption
                        ' ("Next Tag" or "Finish") picks its branch in btnCancel_Click.
                        intFrame += 2
                        SetNewFrame()
                        btnBack.Visible = False
                        btnNext.Visible = False
                        If chkRegisterOnly.Checked Then
                            btnCancel.Text = "Next Tag"
                        Else
                            btnCancel.Text = "Finish"
                        End If
                        If chkTransfer.Checked Then
                            Label6.Text = "Transfer Successfully Issued!"
                        End If
                        lblClickHere.Visible = True
                        ' Cancel takes Next's horizontal position because Next is now hidden.
                        btnCancel.Left = btnNext.Left
                    Else
                        SendStatusCode(StatusCodes.IssueFailed)
                    End If
                Else
                    SendStatusCode(StatusCodes.ValidationFailed)
                End If
            ElseIf intFrame = 2 Then
                'Validate coverage information (if necessary)
                If ValidateIssue() Then
                    If IssueTag() Then
                        intFrame += 1
                        SetNewFrame()
                        btnBack.Visible = False
                        btnNext.Visible = False
                        btnCancel.Text = "Finish"
                    End If
                End If
            Else
                ' Any step above 2 simply advances one with no validation.
                intFrame += 1
                SetNewFrame()
            End If

            ' Runs after every branch, including failed ones, so the Find menu always matches the
            ' current step.
            If intFrame = 0 Then
                mnuFind.Enabled = True
            Else
                mnuFind.Enabled = False
            End If
        Catch ex As Exception
            LogError(Me, ex, True)
        End Try
    End Sub

    Private Sub btnBack_Click(sender As System.Object, e As System.EventArgs) Handles btnBack.Click
        Try
            ' Guards against going below step 0. On step 0, Back changes nothing except
            ' re-evaluating the Find menu.
            If intFrame - 1 >= 0 Then
                intFrame -= 1
                SetNewFrame()
                btnNext.Text = "Next >>"
            End If
            If intFrame = 0 Then
                mnuFind.Enabled = True
            Else
                mnuFind.Enabled = False
            End If
        Catch ex As Exception
            LogError(Me, ex, True)
        End Try
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Try
            ' The branch is chosen by the caption that btnNext_Click gave the button after a
            ' successful issue; any other caption, such as "Cancel", closes the form.
            If btnCancel.Text = "Next Tag" Then

                'Clear All textboxes before moving to Frame 1 as it has been successfully validated
                ClearAll(True)
                ' Returns to step 0, shows all three buttons again, and puts Cancel back at a
                ' fixed left position of 197, undoing the move made in btnNext_Click.
                intFrame = 0
                SetNewFrame()
                btnBack.Visible = True
                btnNext.Visible = True
                btnCancel.Visible = True
                btnCancel.Text = "Cancel"
                btnCancel.Left = 197
                txtDLSearch.Focus()
            ElseIf btnCancel.Text = "Finish" Then


                ' Asks for confirmation only when the print button is visible and the tag or the
                ' registration is still unprinted. Button2 makes No the default.
                If (IsTagPrinted = False Or IsRegistrationPrinted = False) And btnPrint.Visible = True Then
                    Dim result As DialogResult = MessageBox.Show("Are you sure you wish to finish before printing your tag and registration?", "Confirm Completion", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                    If result = DialogResult.Yes Then
                        Me.Close()
                    End If
                Else
                    Me.Close()
                End If

                'LocalService Check
                Dim siService As New localhost.ServiceInfo
                siService = aetws.GetServiceInfoNEW(AcctNo, Pwd)
                ' A ResultCode of -1 skips the stock check. Each available count is tested on its
                ' own, so PODAvailable = 4 with the other two at 10 still opens the order page
                ' with the account number.
                If siService.ResultCode <> -1 Then
                    If (siService.PODAvailable < 5 Or siService.RegAvailable < 5 Or siService.XFERAvailable < 5) Then
                        LaunchBrowser("https://secure.tagorders.example/tagorder.asp?an=" & AcctNo)
                    End If
                End If
            Else
                Me.Close()
            End If
        Catch ex As Exception
            LogError(Me, ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Looks up a company by FEID (ByFEID True) or by name. It returns the chosen customer number,
    ''' or "" on no match, no selection or an error.
    ''' </summary>
    Private Function FindCompany(ByVal ByFEID As Boolean, ByVal value As String) As String
        Dim strCustNo As String = ""
        Cursor = Cursors.AppStarting
        Dim strMsg As String = ""
        Dim strReply As String = ""
        Try
            strMsg = ""
            ' The request looks like "|LAYOUT_VERSION=1.0|FEID_NUM=...|...|PIN=...|": each field
            ' is preceded by "|" and the string ends with a trailing "|".
            strMsg = strMsg & "|" & "LAYOUT_VERSION=1.0"
            If ByFEID Then
                strMsg = strMsg & "|" & "FEID_NUM=" & value & ""
            Else
                strMsg = strMsg & "|" & "COMPANY_NAME=" & value & ""
            End If
            strMsg = strMsg & "|" & "LIC_NUM=" & strLicenseNumber & ""
            strMsg = strMsg & "|" & "LIC_TYPE_CD=" & strLicenseTypeCode & ""
            strMsg = strMsg & "|" & "LIC_SFX=" & strLicenseSuffix & ""
            strMsg = strMsg & "|" & "ACCT_NUM=" & strAccountNumber & ""
            strMsg = strMsg & "|" & "DLR_ACTION_CD=" & "QU"
            strMsg = strMsg & "|" & "PIN=" & strPIN & "|"

            ' strSending and strReceiving are form-level and are passed to SendStatusCode below.
            strSending = strMsg
            ' 120000 ms gives the web call a two-minute timeout.
            aet.Timeout = 120000
            strReply = aet.wsActionRouter(UserName, Password, "CS", strMsg)
            strReceiving = strReply
            APIDataSet = APIDataSet.Create(strReceiving, "|", "=")
            SendStatusCode(StatusCodes.FindCompany, strSending, strReceiving)

            Dim strArray() As String = Split(strReply, "|")
            ' A reply that splits into three or fewer pieces is treated as no match and falls
            ' through to the empty-result check.
            If strArray.Length > 3 Then
                If APIDataSet("STATUS_CD").value = "OK" Then
                    ' More than one row opens the picker. The selected item's Tag supplies the
                    ' customer number, and for name searches its Text also fills txtDLSearch.
                    ' Closing the picker without a selection leaves strCustNo empty.
                    If APIDataSet("NUM_OF_ROWS").value > 1 Then
                        Dim frm As New frmSearchResults
                        frm.ResetGrid(strArray, txtVINSearch.Text, ByFEID, True)
                        Cursor = Cursors.Default
                        frm.ShowDialog(Me)
                        If frm.lv1.SelectedItems.Count > 0 Then
                            If ByFEID Then
                                Cursor = Cursors.Default
                                If Not IsNothing(frm.lv1.SelectedItems(0).Tag) Then
                                    strCustNo = frm.lv1.SelectedItems(0).Tag
                                End If
                            Else
                                Cursor = Cursors.Default
                                txtDLSearch.Text = frm.lv1.SelectedItems(0).Text
                                If Not IsNothing(frm.lv1.SelectedItems(0).Tag) Then
                                    strCustNo = frm.lv1.SelectedItems(0).Tag
                                End If
                            End If
                        End If
                    ElseIf ByFEID Then
                        'we have a single match
                        Cursor = Cursors.Default
                        If Not IsNothing(APIDataSet("CUST_NUM").value) Then
                            strCustNo = APIDataSet("CUST_NUM").value
                        End If
                    Else
                        Cursor = Cursors.Default
                        If Not IsNothing(APIDataSet("CUST_NUM").value) Then
                            strCustNo = APIDataSet("CUST_NUM").value
                            ' The driver licence text comes from the ninth split piece (index 8),
                            ' taken after its first "=", so it depends on that field's position in
                            ' the reply.
                            txtDLSearch.Text = Mid(strArray(8), InStr(strArray(8), "=") + 1)
                        End If
                    End If
                End If
            End If

            ' Only name searches show a no-match message; an FEID search returns "" silently.
            If strCustNo = "" Then
                If ByFEID Then
                    Cursor = Cursors.Default
                Else
                    Cursor = Cursors.Default
                    MessageBox.Show("No match found for that company name", "No Match Found", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If

            Return strCustNo
        Catch ex As Exception
            ' The PIN is masked as "****" before the request is logged, and the function returns
            ' "" after any exception.
            LogError(Me, ex, Replace(strMsg, "PIN=" & strPIN, "PIN=****"), strReply, True)
            Cursor = Cursors.Default
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Searches by name and date of birth using the same request layout as FindCompany, with DOB
    ''' formatted by ConvertDateREV. It returns a customer number or "".
    ''' </summary>
    Private Function FindCustomer(ByVal FirstName As String, ByVal LastName As String, ByVal DOB As Date) As String
        Cursor = Cursors.AppStarting
        ' Unlike FindCompany, the status code is sent before the request and without the sent or
        ' received text.
        SendStatusCode(StatusCodes.FindCompany)
        Dim strCustNo As String = ""
        Dim strMsg As String = ""
        Dim strReply As String = ""
        Try
            Dim strDOB As String = ConvertDateREV(DOB)

            strMsg = ""
            strMsg = strMsg & "|" & "LAYOUT_VERSION=1.0"
            strMsg = strMsg & "|" & "FIRST_NAME=" & FirstName & ""
            strMsg = strMsg & "|" & "LAST_NAME=" & LastName & ""
            strMsg = strMsg & "|" & "DOB=" & strDOB & ""
            strMsg = strMsg & "|" & "LIC_NUM=" & strLicenseNumber & ""
            strMsg = strMsg & "|" & "LIC_TYPE_CD=" & strLicenseTypeCode & ""
            strMsg = strMsg & "|" & "LIC_SFX=" & strLicenseSuffix & ""
            strMsg = strMsg & "|" & "ACCT_NUM=" & strAccountNumber & ""
            strMsg = strMsg & "|" & "DLR_ACTION_CD=" & "QU"
            strMsg = strMsg & "|" & "PIN=" & strPIN & "|"

            strSending = strMsg
            aet.Timeout = 120000
            strReply = aet.wsActionRouter(UserName, Password, "CS", strMsg)
            strReceiving = strReply
            APIDataSet = APIDataSet.Create(strReceiving, "|", "=")

            Dim strArray() As String = Split(strReply, "|")
            If strArray.Length > 3 Then
                If APIDataSet("STATUS_CD").value = "OK" Then
                    ' More than one row opens the picker. Exactly zero rows shows a message. Any
                    ' other count is treated as a single match: txtDLSearch gets DRIVER_LIC_NUM
                    ' and CUST_NUM is returned.
                    If APIDataSet("NUM_OF_ROWS").value > 1 Then
                        Dim frm As New frmSearchResults
                        Cursor = Cursors.AppStarting
                        frm.ResetGrid(strArray, txtVINSearch.Text, False, False)
                        Cursor = Cursors.Default
                        frm.ShowDialog(Me)
                        ' If the picker closes with nothing selected, control falls through to the
                        ' final reset and returns "" with no message.
                        If frm.lv1.SelectedItems.Count > 0 Then
                            Cursor = Cursors.Default
                            txtDLSearch.Text = frm.lv1.SelectedItems(0).Text
                            If Not IsNothing(frm.lv1.SelectedItems(0).Tag) Then
                                Return frm.lv1.SelectedItems(0).Tag
                            Else
                                Return ""
                            End If
                        End If
                    ElseIf APIDataSet("NUM_OF_ROWS").value = 0 Then
                        MessageBox.Show("No match found for that customer", "No Match Found", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        Cursor = Cursors.Default
                        If Not IsNothing(APIDataSet("CUST_NUM").value) Then
                            txtDLSearch.Text = APIDataSet("DRIVER_LIC_NUM").value
                            Return APIDataSet("CUST_NUM").value
                        Else
                            Return ""
                        End If
                    End If
                Else
                    MessageBox.Show("No match found for that customer", "No Match Found", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                MessageBox.Show("No match found for that customer", "No Match Found", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            ' Every path that has not already returned ends here, so the cursor is restored before
            ' "" is returned.
            Cursor = Cursors.Default
            Return ""
        Catch ex As Exception
            Cursor = Cursors.Default
            LogError(Me, ex, Replace(strMsg, "PIN=" & strPIN, "PIN=****"), strReply, True)
            Return ""
        End Try
    End Function

End Class
