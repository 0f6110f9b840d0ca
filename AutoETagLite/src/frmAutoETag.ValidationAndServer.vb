' Validates the tag-issue form, refreshes the tag-server status labels, replays pending
' transactions to the server log, and switches the visible group box. ValidateIssue first
' normalizes the tag and license text. It then walks the g2 controls, using each control's Tag
' text as a required-field rule, and follows with fixed per-vehicle-type checks and database
' lookups. It stops at the first failure with a message and focus on the bad control. UpdateLabels
' reads the Setup row into form-level fields and calls UpdateServer so outstanding NewRequests are
' sent before the web service is asked for inventory counts. The reply sets the DMV service URL
' and timeout used by aet, while a failed call sets WorkingOffline. SetNewFrame brings forward the
' group box whose Tag matches intFrame.
Partial Public Class frmAutoETag
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when every check passes; each failure shows one message box, focuses the
    ''' offending control and returns False immediately, so the user fixes one problem per attempt.
    ''' </summary>
    Private Function ValidateIssue() As Boolean

        Try

            SendStatusCode(StatusCodes.ValidateIssue)

            ' Dashes and spaces are stripped in the box itself, so "AB-12 3" becomes "AB123"; the
            ' duplicate-tag lookup further down searches on this normalized text.
            txtTagNo.Text = txtTagNo.Text.Replace("-", "")

            txtTagNo.Text = txtTagNo.Text.Replace(" ", "")

            ' The license number is taken from the search box only when that text contains a dash,
            ' e.g. "123-45" gives "12345"; otherwise txtDLNumber keeps whatever it already holds.
            If txtDLSearch.Text.Contains("-") Then
                txtDLNumber.Text = Replace(txtDLSearch.Text, "-", "")
            End If
            Dim ctl As Control
            Dim strType, strBeginsWith, strInsuranceCompany As String
            ' Each control's Tag drives the rule: an empty Tag means optional; a leading "+" means
            ' required only for individuals; "-" means required only when no customer was found;
            ' "=" means required only for non-transfer AUTO, TRUCK or BUS; any other first
            ' character means always required, with the whole Tag used as the label. The first
            ' failing control in g2.Controls order is the one reported.
            For Each ctl In Me.g2.Controls

                If TypeOf ctl Is TextBox Then
                    ' The trimmed text is written back, so a whitespace-only entry counts as empty
                    ' and the stored value carries no padding.
                    ctl.Text = ctl.Text.Trim()
                    If ctl.Tag <> "" Then
                        If ctl.Text = "" Then
                            ' Substring(0, 1) is reached only after the Tag has been checked as
                            ' non-empty, so it always has a first character.
                            strBeginsWith = ctl.Tag.ToString.Substring(0, 1)
                            If strBeginsWith = "+" Then
                                If optIndividual.Checked Then
                                    MessageBox.Show("The " & ctl.Tag.ToString.Substring(1) & " must be entered before you can continue", "Missing Field", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    ctl.Focus()
                                    Return False
                                End If
                            ElseIf strBeginsWith = "-" Then
                                If Not CustomerFound Then
                                    MessageBox.Show("The " & ctl.Tag.ToString.Substring(1) & " must be entered before you can continue", "Missing Field", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    ctl.Focus()
                                    Return False
                                End If
                            ElseIf strBeginsWith = "=" Then
                                If Not chkTransfer.Checked Then
                                    strType = cboType.Text
                                    Select Case strType
                                        Case Is = "AUTO", "TRUCK", "BUS"
                                            MessageBox.Show("The " & ctl.Tag.ToString.Substring(1) & " must be entered before you can continue", "Missing Field", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                            ctl.Focus()
                                            Return False
                                    End Select
                                End If
                            Else
                                MessageBox.Show("The " & ctl.Tag & " must be entered before you can continue", "Missing Field", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                ctl.Focus()
                                Return False
                            End If
                        End If
                    End If

                ElseIf TypeOf ctl Is ComboBox Then
                    ' Combo boxes are not trimmed and have no "-" rule, so a Tag starting with "-"
                    ' falls through to the always-required branch.
                    If ctl.Tag <> "" Then
                        If ctl.Text = "" Then
                            ' A hidden combo box is never demanded, whatever its Tag says.
                            If ctl.Visible Then
                                strBeginsWith = ctl.Tag.ToString.Substring(0, 1)
                                If strBeginsWith = "+" Then
                                    If optIndividual.Checked Then
                                        MessageBox.Show("The " & ctl.Tag.ToString.Substring(1) & " must be entered before you can continue", "Missing Field", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                        ctl.Focus()
                                        Return False
                                    End If
                                ElseIf strBeginsWith = "=" Then
                                    If Not chkTransfer.Checked Then
                                        strType = cboType.Text
                                        Select Case strType
                                            Case Is = "AUTO", "TRUCK", "BUS"
                                                MessageBox.Show("The " & ctl.Tag.ToString.Substring(1) & " must be entered before you can continue", "Missing Field", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                                ctl.Focus()
                                                Return False
                                        End Select
                                    End If
                                Else
                                    MessageBox.Show("The " & ctl.Tag & " must be entered before you can continue", "Missing Field", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    ctl.Focus()
                                    Return False
                                End If
                            End If
                        End If
                    End If
                End If

            Next

            ' Color is required for AUTO, TOOLS and TRUCK even on a transfer, because this check
            ' sits outside the transfer test.
            If cboColor.Text = "" Then
                Select Case cboType.Text
                    Case "AUTO", "TOOLS", "TRUCK"
                        MessageBox.Show("The Vehicle Color must be entered before you can continue", "Missing Field", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        cboColor.Focus()
                        Return False
                End Select
            End If

            ' Net weight and GVW presence are demanded only for new issues, not transfers.
            If Not chkTransfer.Checked Then

                If txtNetWeight.Text = "" Then
                    Select Case cboType.Text
                        Case "AUTO", "BUS", "TOOLS", "TRUCK", "VEHICLE TRAILER"
                            MessageBox.Show("The Net Weight must be entered before you can continue", "Missing Field", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtNetWeight.Focus()
                            Return False
                    End Select
                End If
                If txtGVW.Text = "" Then
                    Select Case cboType.Text
                        Case "BUS", "TRUCK"
                            MessageBox.Show("The GVW must be entered before you can continue", "Missing Field", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtGVW.Focus()
                            Return False
                    End Select
                End If
            End If

            ' The empty case is caught here first so the user sees "must be entered" rather than
            ' "must be numeric".
            If txtLength.Text = "" Then
                Select Case cboType.Text
                    Case "VESSEL"
                        MessageBox.Show("The Length must be entered before you can continue", "Missing Field", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtLength.Focus()
                        Return False
                End Select
            End If

            ' IsNumeric("") is False, so this check would also reject an empty length; it only
            ' applies to VESSEL.
            If Not IsNumeric(txtLength.Text) Then
                Select Case cboType.Text
                    Case "VESSEL"
                        MessageBox.Show("The Length must be numeric.", "Invalid Field", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtLength.Focus()
                        Return False
                End Select
            End If

            ' A pickup with net weight 5200 is rejected, while 5000 passes. Non-numeric weights
            ' skip this check, and a numeric value too large for CLng throws into the outer Catch,
            ' which returns False.
            If cboType.Text = "AUTO" And cboBody.Text = "PICKUP" Then
                If IsNumeric(txtNetWeight.Text) Then
                    If CLng(txtNetWeight.Text) > 5000 Then
                        MessageBox.Show("A pickup truck cannot exceed a net weight of 5000 lbs.", "Invalid Net Weight", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtNetWeight.Focus()
                        Return False
                    End If
                End If
            End If

            ' This is the mirror of the pickup rule: a TRUCK body of 5000 lbs is rejected and 5001
            ' passes.
            If cboType.Text = "TRUCK" And cboBody.Text = "TRUCK" Then
                If IsNumeric(txtNetWeight.Text) Then
                    If CLng(txtNetWeight.Text) <= 5000 Then
                        MessageBox.Show("A truck must exceed a net weight of 5000 lbs.", "Invalid Net Weight", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtNetWeight.Focus()
                        Return False
                    End If
                End If
            End If

            ' Both values must be numeric for the comparison to run; GVW 4000 with net 4500 is
            ' rejected, and equal values pass.
            If Not txtGVW.Text = "" Then
                If IsNumeric(txtNetWeight.Text) And IsNumeric(txtGVW.Text) Then
                    If CLng(txtGVW.Text) < CLng(txtNetWeight.Text) Then
                        MessageBox.Show("The net weight cannot exceed the gross vehicle weight.", "Invalid GVW", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtGVW.Focus()
                        Return False
                    End If
                End If
            End If

            ' A pre-assigned tag, either register-only or transfer, cannot go forward without a
            ' tag number.
            If chkRegisterOnly.Checked Or chkTransfer.Checked Then
                If txtTagNo.Text.Trim = "" Then
                    MessageBox.Show("You have specified that this was a pre-assigned tag." & vbNewLine & "You must enter a tag number to continue. Otherwise click the Back button and uncheck the " & chkRegisterOnly.Text & " checkbox.", "Invalid Tag Number", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtTagNo.Focus()
                    Return False
                End If
            End If

            If optIndividual.Checked Then
                ' IsDate follows the machine's date format, so what counts as a valid date of
                ' birth depends on its culture settings.
                If Not IsDate(txtDOB.Text) Then
                    MessageBox.Show("You have specified an invalid date of birth." & vbNewLine & "Please enter a valid date of birth such as 05/25/1954", "Invalid Date of Birth", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDOB.Focus()
                    Return False
                End If
            End If


            ' Any row in Results with the same plate number, issued or voided, blocks the issue.
            ' Transfers skip this check, and apostrophes are doubled to keep the literal intact.
            If Not chkTransfer.Checked Then
                If data.ExecuteDataset(data.GetConnectionString, "SELECT * FROM Results WHERE LicensePlateNumber='" & txtTagNo.Text.Replace("'", "''") & "'").Tables(0).Rows.Count > 0 Then
                    MessageBox.Show("You have specified a tag which has already been issued and/or voided." & vbNewLine & "Please enter a valid tag number", "Invalid Tag Number", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtTagNo.Focus()
                    Return False
                End If
            End If

            ' "NO INSURANCE COMPANY" is accepted only with the SELF INSURED or MILITARY AFFIDAVIT
            ' type. In either branch, a company with no code from GetInsuranceCompanyCode forces
            ' the type to SELF INSURED, so MILITARY AFFIDAVIT can be overwritten.
            If Not chkTransfer.Checked Then
                If cboType.Text = "AUTO" Or cboType.Text = "TRUCK" Or cboType.Text = "BUS" Then
                    strInsuranceCompany = cboInsuranceCompany.Text
                    Select Case strInsuranceCompany
                        Case Is = "NO INSURANCE COMPANY"
                            Dim strInsuranceType As String = cboInsuranceType.Text
                            Select Case strInsuranceType
                                Case Is = "SELF INSURED", "MILITARY AFFIDAVIT"
                                Case Else
                                    MessageBox.Show("You have specified an invalid insurance company." & vbNewLine & "You cannot select NO INSURANCE COMPANY for this insurance type.", "Invalid Insurance Type", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    cboInsuranceCompany.Focus()
                                    Return False
                            End Select
                            If GetInsuranceCompanyCode(cboInsuranceCompany.Text) = "" Then
                                cboInsuranceType.Text = "SELF INSURED"
                            End If
                        Case Else
                            If GetInsuranceCompanyCode(cboInsuranceCompany.Text) = "" Then
                                cboInsuranceType.Text = "SELF INSURED"
                            End If
                    End Select
                End If
            End If

            ' The same text box holds a driver license for individuals, with a limit of 13
            ' characters, and an FEID for companies, with a limit of 9; an empty box passes both.
            If optIndividual.Checked Then
                If txtDLNumber.Text <> "" Then
                    If txtDLNumber.Text.Length > 13 Then
                        MessageBox.Show("The Drivers License for a customer MUST NOT exceed 13 characters.", "Invalid Drivers License", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDLNumber.Focus()
                        Return False
                    End If
                End If
            Else
                If txtDLNumber.Text <> "" Then
                    If txtDLNumber.Text.Length > 9 Then
                        MessageBox.Show("The FEID number for a company MUST NOT exceed 9 characters.", "Invalid FEID Number", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDLNumber.Focus()
                        Return False
                    End If
                End If
            End If

            ' The make must resolve to a code unless the type code is TO or VT, or InHouseMake is
            ' set.
            If GetMakeCode(cboMake.Text) = "" Then
                If GetTypeCode(cboType.Text) <> "TO" And GetTypeCode(cboType.Text) <> "VT" Then
                    If Not InHouseMake Then
                        MessageBox.Show("You have specified an invalid vehicle make." & vbNewLine & "Please select a valid vehicle make" & "from the list provided.", "Invalid Vehicle Make", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        cboMake.Focus()
                        Return False
                    End If
                End If
            End If

            Return True

        Catch ex As Exception
            ' Any unexpected error is logged and treated as a failed validation, so the issue does
            ' not proceed.
            LogError(Me, ex, True)

            Return False

        End Try

    End Function

    ''' <summary>
    ''' Loads account settings from Setup, flushes pending transactions, then fetches available
    ''' counts from the tag service and colors the labels. Missing settings or any error reading
    ''' them show "Run Setup First".
    ''' </summary>
    Public Sub UpdateLabels()

        Try

            Dim si As New localhost.ServiceInfo
            Dim dsServer As New DataSet

            ' Only the first Setup row is read; an empty table goes to the "Run Setup First"
            ' branch at the end.
            dsServer = data.ExecuteDataset(data.GetConnectionString, "SELECT * FROM Setup")

            If dsServer.Tables(0).Rows.Count > 0 Then

                ' Any failure converting these columns lands in the outer Catch, which shows the
                ' same "Run Setup First" text.
                url = dsServer.Tables(0).Rows(0)("URL")
                AcctNo = dsServer.Tables(0).Rows(0)("AccountID")
                Pwd = dsServer.Tables(0).Rows(0)("Password")
                PIN = dsServer.Tables(0).Rows(0)("PIN")
                License = dsServer.Tables(0).Rows(0)("LicenseNo")

                ' The license must split on "/" into at least three parts: "a/b/c" passes, "a/b"
                ' does not. PIN is compared without trimming, unlike the other fields.
                If url.Trim = "" Or AcctNo.Trim = "" Or Pwd.Trim = "" Or PIN = "" Or Split(License, "/").Length < 3 Then
                    lblPOD.Text = "Run Setup First"
                    lblPOD.ForeColor = Color.Red
                    lblReg.Visible = False
                    lblXFER.Visible = False
                    Exit Sub
                Else
                    Try
                        ' Pending transactions are pushed before the counts are requested;
                        ' UpdateServer logs its own errors, so they never reach the Catch below.
                        UpdateServer()
                        si = aetws.GetServiceInfoNEW(AcctNo, Pwd)
                        ' A ResultCode of -1 is the failure case, where the service's ResultData
                        ' text is shown in place of the counts.
                        If si.ResultCode <> -1 Then

                            aet.Url = si.DMVURL
                            ' The timeout is in milliseconds, so 300000 gives the DMV service
                            ' calls five minutes.
                            aet.Timeout = 300000

                            'UPDATE URL in Setup Table
                            data.ExecuteNonQuery(data.GetConnectionString, "UPDATE Setup SET DURL = '" & si.DMVURL.Replace("'", "''") & "'")

                            ' The order buttons are hidden first, then re-shown if any of the
                            ' three counts is 5 or less. For example, POD 10, Reg 3 and XFER 20
                            ' turn only the Reg labels red but still show both buttons.
                            btnOrderNow.Visible = False
                            btnOrderNow2.Visible = False

                            lblPOD.Text = "Print-On-Demand Available: " & si.PODAvailable
                            lblPOD2.Text = lblPOD.Text
                            lblReg.Visible = True

                            If si.PODAvailable <= 5 Then
                                lblPOD.ForeColor = Color.Red
                                lblPOD2.ForeColor = Color.Red

                                btnOrderNow.Visible = True
                                btnOrderNow2.Visible = True
                            Else
                                lblPOD.ForeColor = Color.Blue
                                lblPOD2.ForeColor = Color.Blue
                            End If

                            lblReg.Text = "Register Paper Plate Available: " & si.RegAvailable
                            lblReg2.Text = lblReg.Text
                            If si.RegAvailable <= 5 Then
                                lblReg.ForeColor = Color.Red
                                lblReg2.ForeColor = Color.Red
                                btnOrderNow.Visible = True
                                btnOrderNow2.Visible = True
                            Else
                                lblReg.ForeColor = Color.Blue
                                lblReg2.ForeColor = Color.Blue
                            End If

                            lblXFER.Text = "Transfer Existing Metal Tag Available: " & si.XFERAvailable
                            lblXFER2.Text = lblXFER.Text
                            If si.XFERAvailable <= 5 Then
                                lblXFER.ForeColor = Color.Red
                                lblXFER2.ForeColor = Color.Red
                                btnOrderNow.Visible = True
                                btnOrderNow2.Visible = True
                            Else
                                lblXFER.ForeColor = Color.Blue
                                lblXFER2.ForeColor = Color.Blue
                            End If

                            ' The match on "demo" is an exact, case-sensitive comparison against
                            ' the account number.
                            If AcctNo = "demo" Then
                                UserName = "<DEMO_USER_NAME>"
                                Password = "<DEMO_PASSWORD>"
                            Else
                                UserName = "<PROD_USER_NAME>"
                                Password = "<PROD_PASSWORD>"
                            End If

                        Else
                            lblPOD.Text = si.ResultData
                            lblPOD.ForeColor = Color.Red
                            lblReg.Visible = False
                            lblXFER.Visible = False
                        End If

                    Catch ex As Exception

                        ' Any exception from the server update or the service call marks the form
                        ' as working offline and hides the count labels.
                        WorkingOffline = True
                        lblPOD.Text = "Tag Server Unavailable"
                        lblPOD.ForeColor = Color.Red
                        lblReg.Visible = False
                        lblXFER.Visible = False

                    End Try

                End If
            Else
                lblPOD.Text = "Run Setup First"
                lblPOD.ForeColor = Color.Red
                lblReg.Visible = False
                lblXFER.Visible = False
                Exit Sub
            End If

        Catch ex As Exception

            lblPOD.Text = "Run Setup First"
            lblPOD.ForeColor = Color.Red
            lblReg.Visible = False
            lblXFER.Visible = False

        End Try

    End Sub

    ''' <summary>
    ''' Replays every NewRequests row that has matching RawData through WriteServerLogEntry,
    ''' deleting a request only when the write returns True. Failed rows stay queued for the next
    ''' call.
    ''' </summary>
    Private Sub UpdateServer()

        Try

            Dim dsNewRequests As New DataSet

            'Check if there is any outstanding transactions prior to moving on
            dsNewRequests = data.ExecuteDataset(data.GetConnectionString, "SELECT * FROM NewRequests INNER JOIN RawData ON NewRequests.TransactionNo = RawData.TransactionNo")

            ' Rows whose TransactionType is not 0, 1 or 2 are neither sent nor deleted.
            If dsNewRequests.Tables(0).Rows.Count > 0 Then

                For i As Integer = 0 To dsNewRequests.Tables(0).Rows.Count - 1

                    ' The table-qualified name is used because both joined tables carry a
                    ' TransactionNo column.
                    Dim strTransNo As String = dsNewRequests.Tables(0).Rows(i)("NewRequests.TransactionNo")
                    Dim intType As Integer = dsNewRequests.Tables(0).Rows(i)("TransactionType")
                    ' A DBNull DataSent throws here, and the outer Catch then ends the whole loop,
                    ' leaving this row and every later one queued.
                    Dim strDataSent As String = dsNewRequests.Tables(0).Rows(i)("DataSent")
                    ' A DBNull DataReceived is sent as an empty text.
                    Dim strDataReceived As String = dsNewRequests.Tables(0).Rows(i)("DataReceived").ToString

                    ' The three branches differ only in intType, which always equals the column
                    ' value already read above.
                    If dsNewRequests.Tables(0).Rows(i)("TransactionType") = 0 Then
                        intType = 0
                        Select Case WriteServerLogEntry(strTransNo, intType, strDataSent, strDataReceived)
                            Case True
                                data.ExecuteNonQuery(data.GetConnectionString, "DELETE FROM NewRequests WHERE TransactionNo = '" & strTransNo.Replace("'", "''") & "'")
                        End Select
                    Else
                        If dsNewRequests.Tables(0).Rows(i)("TransactionType") = 1 Then
                            intType = 1
                            Select Case WriteServerLogEntry(strTransNo, intType, strDataSent, strDataReceived)
                                Case True
                                    data.ExecuteNonQuery(data.GetConnectionString, "DELETE FROM NewRequests WHERE TransactionNo = '" & strTransNo.Replace("'", "''") & "'")
                            End Select
                        Else
                            If dsNewRequests.Tables(0).Rows(i)("TransactionType") = 2 Then
                                intType = 2
                                Select Case WriteServerLogEntry(strTransNo, intType, strDataSent, strDataReceived)
                                    Case True
                                        data.ExecuteNonQuery(data.GetConnectionString, "DELETE FROM NewRequests WHERE TransactionNo = '" & strTransNo.Replace("'", "''") & "'")
                                End Select
                            End If
                        End If
                    End If
                Next

            End If

        Catch ex As Exception
            ' Errors here are logged without a form and with the flag False, unlike the other
            ' methods, which pass Me and True.
            LogError(Nothing, ex, False)
        End Try

    End Sub

    ''' <summary>
    ''' Brings forward every GroupBox placed directly on the form whose Tag equals intFrame. Nested
    ''' boxes are not searched, and if several match, the last in Controls order ends up on top.
    ''' </summary>
    Private Sub SetNewFrame()

        Try

            For Each childctl As Object In Me.Controls
                If TypeOf childctl Is GroupBox Then
                    If CType(childctl, GroupBox).Tag = intFrame Then
                        CType(childctl, GroupBox).BringToFront()
                    End If
                End If
            Next

        Catch ex As Exception

            LogError(Me, ex, True)

        End Try

    End Sub

End Class
