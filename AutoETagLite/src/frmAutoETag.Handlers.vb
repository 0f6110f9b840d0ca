Option Explicit On
Imports System.IO
Imports TCPrint.clsPrint
Imports System.Math
Imports AutoETagAPI.CFraudRecord
Imports AutoETagAPI.clsSales
Imports System.Net

Partial Public Class frmAutoETag
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs after the main form closes and, unless working offline, asks the tag web service for an
    ''' update. Any reply other than "" or "-1" is taken as the installer's address. The file is
    ''' downloaded behind a progress window and saved in CommonDataPath under the same file name.
    ''' Retrieval and logout are reported, then AppKiller.exe is started with the saved path, so it
    ''' can wait for this process to end before running the installer. Any failure sets
    ''' WorkingOffline and falls through to a single logout.
    ''' </summary>
    Private Sub frmAutoETag_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Try
            If Not (WorkingOffline) Then
                Dim strVersion As String
                Dim strDL As String
                strVersion = Application.ProductVersion.ToString
                ' The running product version is sent with the request; an empty reply or "-1"
                ' means there is nothing to install.
                strDL = aetws.CheckForUpdate(strVersion)
                If strDL <> "" And strDL <> "-1" Then
                    'Found a new update!
                    SendStatusCode(StatusCodes.NewUpdateAvailable)
                    Dim prompt As MsgBoxResult = MsgBoxResult.Yes
                    Select Case prompt
                        Case MsgBoxResult.Yes
                            'Download the file
                            Dim objWReq As HttpWebRequest = WebRequest.Create(strDL)
                            Dim objWResp As HttpWebResponse = objWReq.GetResponse
                            Dim objStream As Stream
                            objStream = objWResp.GetResponseStream
                            ' The buffer is sized from ContentLength, and VB sizes an array by its
                            ' upper bound. A 600-byte download therefore gets 601 slots, and the
                            ' loop below fills at most 600 of them.
                            Dim objB(objWResp.ContentLength) As Byte
                            Dim size As Integer = objB.Length
                            Dim offset As Integer = 0
                            Dim bytesRead As Integer
                            ' Reads go in roughly six chunks: with size 601, 601 / 6 is 100.17,
                            ' and the Integer assignment makes it 100 bytes per read.
                            Dim chunkSize As Integer = size / 6
                            Dim dlProg As frmDownloading
                            Dim strDest As String
                            Dim streamNew As FileStream

                            dlProg = New frmDownloading
                            dlProg.Show(Me)

                            ' Each pass reads up to chunkSize bytes at offset and moves both
                            ' counters on. When fewer bytes remain than a chunk, chunkSize shrinks
                            ' to match. With 601 slots and a 600-byte body, six reads of 100 leave
                            ' size 1; the seventh asks for 1 byte, gets 0 and leaves the loop with
                            ' offset 600.
                            Do While size > 0
                                Application.DoEvents()
                                bytesRead = objStream.Read(objB, offset, chunkSize)
                                ' The progress value is clamped at its Maximum, because the bytes
                                ' read can add up past it.
                                If dlProg.p1.Value + bytesRead <= dlProg.p1.Maximum Then
                                    dlProg.p1.Value += bytesRead
                                Else
                                    dlProg.p1.Value = dlProg.p1.Maximum
                                End If
                                Application.DoEvents()
                                ' For an Integer, Nothing equals 0, so this is the end-of-stream
                                ' test.
                                If bytesRead = Nothing Then Exit Do
                                Application.DoEvents()
                                offset += bytesRead
                                size -= bytesRead
                                If size < chunkSize Then
                                    chunkSize = size
                                End If
                            Loop
                            dlProg.p1.Value = p1.Maximum
                            dlProg.Close()

                            'Save to file
                            strDest = IO.Path.Combine(CommonDataPath, IO.Path.GetFileName(strDL))
                            ' The installer goes into the shared folder that startup creates and
                            ' hands to SetFilePermissionToAll.
                            streamNew = New FileStream(strDest, FileMode.Create, FileAccess.Write)
                            ' Only offset bytes are written, the number actually read, so the
                            ' spare slot at the end of the buffer is left out.
                            streamNew.Write(objB, 0, offset)
                            objStream.Close()
                            objWResp.Close()
                            streamNew.Close()

                            'Tell the webservice about it
                            SendStatusCode(StatusCodes.RetrievedUpdate)
                            ' Logout is reported here because the Exit Sub below skips the logout
                            ' at the end of this handler.
                            SendStatusCode(StatusCodes.Logout)

                            'Launch the install file, then close this application
                            Dim psi As New ProcessStartInfo
                            psi.UseShellExecute = True
                            ' The saved path is passed as plain, unquoted arguments. AppKiller
                            ' joins its arguments back with spaces, so a path with single spaces
                            ' between words is rebuilt. It then waits for every AutoETagLite
                            ' process to exit before starting that file through the shell.
                            psi.Arguments = strDest
                            psi.FileName = IO.Path.Combine(ApplicationPath, "AppKiller.exe")
                            System.Diagnostics.Process.Start(psi)
                            Exit Sub
                        Case Else
                            'Skip this update and carry on as normal
                            SendStatusCode(StatusCodes.SkippedUpdate)
                    End Select
                End If
            End If
        Catch
            ' A failure anywhere in the check, download or launch marks the session offline;
            ' execution then carries on to the logout below.
            WorkingOffline = True
        End Try

        ' Reached when there is no update, when working offline, or after a failure; the update
        ' path has already logged out and left.
        SendStatusCode(StatusCodes.Logout)

    End Sub

    Private Sub frmAutoETag_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    ''' <summary>
    ''' Prepares the main form. It brings the first frame to the front, makes a Reports folder under
    ''' ApplicationPath, sends the login status, and fills the labels and lookup lists. It then
    ''' applies any values passed on the command line before showing the form and starting the
    ''' reminder timer. Errors are logged and the form stays open.
    ''' </summary>
    Private Sub frmAutoETag_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Try
            Debug.Print("Start: " & Now.ToString)
            g1.BringToFront()
            If Not (IO.Directory.Exists(IO.Path.Combine(ApplicationPath, "Reports"))) Then
                IO.Directory.CreateDirectory(IO.Path.Combine(ApplicationPath, "Reports"))
            End If
            ' On any machine whose name lacks the fixed marker, the search boxes start empty and
            ' dbschema.ini in the application folder is removed if present; a failed delete is
            ' ignored.
            If Not (Environment.MachineName.Contains("DEVBOX01WS")) Then
                txtDLSearch.Text = ""
                txtVINSearch.Text = ""
                If IO.File.Exists(IO.Path.Combine(ApplicationPath, "dbschema.ini")) Then
                    Try
                        IO.File.Delete(IO.Path.Combine(ApplicationPath, "dbschema.ini"))
                    Catch
                    End Try
                End If
            Else
            End If
            SendStatusCode(StatusCodes.Login)
            UpdateLabels()
            ' PopulateDropDown has to run before the presets below, and because it appends it is
            ' called only here.
            PopulateDropDown()
            ' preType, preST, preDL and preVIN come from the comma-separated command line parsed
            ' at startup, and a blank VIN skips every preset. Print-on-demand unticks
            ' register-only, register-only ticks it only when TestWriteAccess returns True, and
            ' any other type value leaves the box alone.
            If preVIN <> "" Then
                Select Case preType
                    Case TagTypes.PrintOnDemand
                        chkRegisterOnly.Checked = False
                    Case TagTypes.RegisterOnly
                        chkRegisterOnly.Checked = TestWriteAccess()
                End Select
                ' A Florida licence goes into the DL search box, which ValidateQuery checks. Any
                ' other state's number goes straight to txtDLNumber, leaving the search box as it
                ' was.
                If preST = "FL" Then
                    txtDLSearch.Text = preDL.ToUpper
                End If
                txtVINSearch.Text = preVIN.ToUpper
                If Not (preST = "FL") Then
                    txtDLNumber.Text = preDL.ToUpper
                End If
                TopLevel = True
            End If
            Show()
            ' The reminder timer is enabled only after the form is shown, and ticks every 1000 ms.
            tmrReminder.Interval = 1000
            tmrReminder.Enabled = True
            ' The title shows CurrentVersion, the same value frmAbout displays.
            Text = Text & " -- Version: " & CurrentVersion.ToString


            Debug.Print("End: " & Now.ToString)
        Catch ex As Exception
            LogError(Me, ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Opens setup modally and refreshes the labels afterwards, so a setup change shows at once.
    ''' ValidateQuery also calls this with Nothing arguments when setup is incomplete.
    ''' </summary>
    Private Sub mnuSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetup.Click
        Try
            Dim setup As New frmSetup
            setup.ShowDialog(Me)
            UpdateLabels()
        Catch ex As Exception
            LogError(Me, ex, True)
        End Try
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Try
            ' Closing raises FormClosed, which runs the update check and the logout.
            Me.Close()
        Catch ex As Exception
            LogError(Me, ex, True)
        End Try
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        Try
            Dim about As New frmAbout
            about.ShowDialog(Me)
        Catch ex As Exception
            LogError(Me, ex, True)
        End Try
    End Sub

    Private Sub mnuViewTags_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewTags.Click
        Try
            Dim void As New frmPlates
            void.ShowDialog(Me)
        Catch ex As Exception
            LogError(Me, ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Prints the tag for the current strTransactionNo after checking its Results row; if there is
    ''' no row, nothing happens and no message is shown. A StatusString of "VD" is refused, and
    ''' motorcycle plates use PrintMotorCycleTag. chkPreview is passed through, and a completed call
    ''' sets IsTagPrinted.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            ' The transaction number is embedded with its quotes doubled, so O'X becomes O''X in
            ' the SQL text.
            Dim ds As DataSet = data.ExecuteDataset(data.GetConnectionString, "SELECT * FROM Results WHERE TransactionID = '" & Replace(strTransactionNo, "'", "''") & "'")
            If ds.Tables(0).Rows.Count > 0 Then
                'Found the correct row
                If ds.Tables(0).Rows(0).Item("StatusString") = "VD" Then
                    MessageBox.Show("You have already voided this transaction." & vbCrLf & _
                                    "You cannot print a tag for a voided transaction.", "Printing Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    If intTagType = PlateType.MotorCycle Then
                        PrintMotorCycleTag(strTransactionNo, 1, chkPreview.Checked)
                    Else
                        PrintTag(strTransactionNo, 1, chkPreview.Checked)
                    End If
                    IsTagPrinted = True
                End If
            End If
        Catch ex As Exception
            LogError(Me, ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same Results-row and "VD" check as btnPrint_Click, then prints the registration
    ''' paperwork, passing 2 where the tag print passes 1, and sets IsRegistrationPrinted.
    ''' </summary>
    Private Sub btnPrintRegistration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintRegistration.Click
        Try
            Dim ds As DataSet = data.ExecuteDataset(data.GetConnectionString, "SELECT * FROM Results WHERE TransactionID = '" & Replace(strTransactionNo, "'", "''") & "'")
            If ds.Tables(0).Rows.Count > 0 Then
                'Found the correct row
                If ds.Tables(0).Rows(0).Item("StatusString") = "VD" Then
                    MessageBox.Show("You have already voided this transaction." & vbCrLf & _
                                    "You cannot print paperwork for a voided transaction.", "Printing Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else

                    PrintRegistration(strTransactionNo, 2, chkPreview.Checked)
                    IsRegistrationPrinted = True
                End If
            End If
        Catch ex As Exception
            LogError(Me, ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the county when the ZIP box is left: ZIP to CountyCode in ZipCodes, then CountyCode
    ''' to CountyValue in Counties. Any break in that chain (empty or non-numeric text, no ZIP row,
    ''' no county row) empties cboCounty, so a typed county is replaced each time this field is
    ''' left.
    ''' </summary>
    Private Sub txtZip_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZip.Leave
        Try
            If txtZip.Text <> "" And IsNumeric(txtZip.Text) Then
                Dim ds As DataSet = data.ExecuteDataset(data.GetConnectionString, "SELECT CountyCode FROM ZipCodes WHERE ZipCode = '" & Replace(txtZip.Text, "'", "''") & "'")
                If ds.Tables(0).Rows.Count > 0 Then
                    'Found a county code
                    Dim ds2 As DataSet = data.ExecuteDataset(data.GetConnectionString, "SELECT CountyValue FROM Counties WHERE CountyCode = '" & Replace(ds.Tables(0).Rows(0).Item(0).ToString, "'", "''") & "'")
                    If ds2.Tables(0).Rows.Count > 0 Then
                        ' Only the first matching row of each query is used.
                        cboCounty.Text = ds2.Tables(0).Rows(0).Item(0)
                    Else
                        cboCounty.Text = ""
                    End If
                Else
                    cboCounty.Text = ""
                End If
            Else
                cboCounty.Text = ""
            End If
        Catch ex As Exception
            LogError(Me, ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' The tag-number field follows this box, shown when it is checked and hidden when it is not.
    ''' Checking it also clears chkPrintPaperTag, so from this side the two are never on together.
    ''' </summary>
    Private Sub chkRegisterOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRegisterOnly.CheckedChanged
        Try
            If chkRegisterOnly.Checked = True Then
                lblTagNo.Visible = True
                txtTagNo.Visible = True
                chkPrintPaperTag.Checked = False
            Else
                lblTagNo.Visible = False
                txtTagNo.Visible = False
            End If
        Catch ex As Exception
            LogError(Me, ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Fills an empty type from the chosen body. Bodies that share a name with a type copy it, and
    ''' MOPED, MOTOR SCOOTER and MOTORBIKE map to MOTORCYCLE; other bodies leave the type empty.
    ''' </summary>
    Private Sub cboBody_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBody.SelectedIndexChanged
        Try
            ' This handler and cboType_SelectedIndexChanged each write to the other box only when
            ' that box is empty, so setting one from the other cannot bounce back and forth.
            If cboType.Text = "" And cboBody.Text <> "" Then
                'If we selected a body type and type isn't filled in, update type
                Select Case cboBody.Text
                    Case "MOTORCYCLE", "TRUCK", "OFF-HIGHWAY", "BUS", "TRAVEL TRAILER", "VESSEL"
                        cboType.Text = cboBody.Text
                    Case "MOPED", "MOTOR SCOOTER", "MOTORBIKE"
                        cboType.Text = "MOTORCYCLE"
                End Select
            End If
        Catch ex As Exception
            LogError(Me, ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors cboBody's rule for an empty body, then recolours the labels. All of them go black
    ''' first and the fields the chosen type needs turn red. Picking TRUCK marks colour, net weight
    ''' and GVW; switching to VESSEL then leaves only length red.
    ''' </summary>
    Private Sub cboType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboType.SelectedIndexChanged
        Try
            If cboBody.Text = "" And cboType.Text <> "" Then
                'If we selected a type and body type isn't filled in, update body type
                Select Case cboType.Text
                    Case "MOTORCYCLE", "TRUCK", "OFF-HIGHWAY", "BUS", "TRAVEL TRAILER", "VESSEL"
                        cboBody.Text = cboType.Text
                End Select
            End If
            lblColor.ForeColor = Color.Black
            lblNetWeight.ForeColor = Color.Black
            lblGVW.ForeColor = Color.Black
            lblLength.ForeColor = Color.Black
            lblHP.ForeColor = Color.Black
            lblCM.ForeColor = Color.Black
            Select Case cboType.Text
                Case "AUTO"
                    lblColor.ForeColor = Color.Red
                    lblNetWeight.ForeColor = Color.Red
                Case "TOOLS"
                    lblColor.ForeColor = Color.Red
                    lblNetWeight.ForeColor = Color.Red
                Case "TRUCK"
                    lblColor.ForeColor = Color.Red
                    lblNetWeight.ForeColor = Color.Red
                    lblGVW.ForeColor = Color.Red
                Case "BUS"
                    lblNetWeight.ForeColor = Color.Red
                    lblGVW.ForeColor = Color.Red
                Case "VEHICLE TRAILER"
                    lblNetWeight.ForeColor = Color.Red
                Case "VESSEL"
                    lblLength.ForeColor = Color.Red
                Case "TRAVEL TRAILER"
                    lblLength.ForeColor = Color.Red
                Case "MOTORCYCLE"
                    lblHP.ForeColor = Color.Red
                    lblCM.ForeColor = Color.Red
            End Select
        Catch ex As Exception
            LogError(Me, ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the debug window with strSending and strReceiving when the entered code matches the
    ''' fixed code or the machine name carries the fixed marker. A blank entry, which is also what
    ''' Cancel returns, does nothing. Any other code only reports the feature as unavailable.
    ''' </summary>
    Private Sub mnuDebug_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDebug.Click
        Try
            Dim strTCID As String = InputBox("Please enter the technician code to continue", "Access Required")
            If strTCID = "<TECHNICIAN_CODE>" Or Environment.MachineName.Contains("DEVBOX01") Then
                SendStatusCode(StatusCodes.Debugging)
                Dim debugger As New frmDebug
                debugger.txtSent.Text = strSending
                debugger.txtReceived.Text = strReceiving
                debugger.Show()
            ElseIf strTCID = "" Then
                'do nothing at all.
            Else
                MessageBox.Show("Feature not yet implemented.", "Unavailable", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            LogError(Me, ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Both labels switch to the individual wording. While this is selected, ValidateQuery applies
    ''' the 13-character licence rule rather than the 9-character FEID rule.
    ''' </summary>
    Private Sub optIndividual_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optIndividual.CheckedChanged
        Try
            lblIDName.Text = "Driver License Number"
            lblDLNumber.Text = "Driver License Number"
        Catch ex As Exception
            LogError(Me, ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Both labels switch to the company wording, and ValidateQuery then applies the 9-character
    ''' FEID limit.
    ''' </summary>
    Private Sub optCompany_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCompany.CheckedChanged
        Try
            lblIDName.Text = "FEID Number"
            lblDLNumber.Text = "FEID Number"
        Catch ex As Exception
            LogError(Me, ex, True)
        End Try
    End Sub

    Private Sub mnuPrintBlankReg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrintBlankReg.Click
        Try
            PrintBlankRegistration()
        Catch ex As Exception
            LogError(Me, ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Self-insured and military affidavit both lock the company to "NO INSURANCE COMPANY";
    ''' self-insured copies cboState's text into the policy number, while military clears it. Any
    ''' other type re-enables the company box, clearing it only if it had been locked, so a company
    ''' the user picked survives a change between ordinary types.
    ''' </summary>
    Private Sub cboInsuranceType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboInsuranceType.SelectedIndexChanged
        Try
            Select Case cboInsuranceType.Text
                Case "SELF INSURED"
                    cboInsuranceCompany.Text = "NO INSURANCE COMPANY"
                    cboInsuranceCompany.Enabled = False
                    txtPolicyNo.Text = cboState.Text
                Case "MILITARY AFFIDAVIT"
                    cboInsuranceCompany.Text = "NO INSURANCE COMPANY"
                    cboInsuranceCompany.Enabled = False
                    txtPolicyNo.Text = ""
                Case Else
                    If cboInsuranceCompany.Enabled = False Then  'had to disable it due to "Self Insured"; clear and enable
                        cboInsuranceCompany.Text = ""
                    End If
                    cboInsuranceCompany.Enabled = True
            End Select
        Catch ex As Exception
            LogError(Me, ex, True)
        End Try
    End Sub
    ''' <summary>
    ''' Finds a company by name and loads it. A VIN must exist first, and can be typed now if the
    ''' box is empty; No, or an empty entry, ends the search there. An empty name or no matching
    ''' company also ends it without changing the form.
    ''' </summary>
    Private Sub mnuFindCompanyByName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFindCompanyByName.Click
        Try
            If txtVINSearch.Text = "" Then
                Dim prompt As DialogResult
                prompt = MessageBox.Show("You must enter a VIN number before searching for a company." & vbCrLf & vbCrLf & "Would you like to enter one now?", "VIN Required", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If prompt = DialogResult.No Then
                    Exit Sub 'Exit without trying to do anything at all; do not pass go, etc.
                Else
                    Dim strVIN As String = InputBox("Enter VIN number now", "AutoETag Lite")
                    If strVIN = "" Then Exit Sub 'do not pass go, etc.
                    txtVINSearch.Text = strVIN
                End If
            End If
            Dim strName As String = InputBox("Enter all or part of the company's name to look for:", "Find Company")
            If strName <> "" Then
                SendStatusCode(StatusCodes.SearchByCompanyName)

                ' optCompany is selected before the search, so the company wording and FEID rules
                ' apply to what is loaded.
                optCompany.Checked = True
                Dim strCustNo As String = FindCompany(False, strName)
                If strCustNo <> "" Then
                    ' ClearAll(False) clears the form but keeps the search boxes, including the
                    ' VIN just confirmed above.
                    ClearAll(False)
                    If IssueQuery(strCustNo) Then
                        intFrame += 1
                        ' After a successful query the form moves to the next frame. Focus then
                        ' goes to the tag number for register-only or transfer work, otherwise to
                        ' the ID number if it is empty, otherwise to the first name.
                        SetNewFrame()
                        If chkRegisterOnly.Checked = True Or chkTransfer.Checked = True Then
                            txtTagNo.Focus()
                        ElseIf txtDLNumber.Text = "" Then
                            txtDLNumber.Focus()
                        Else
                            txtFirst.Focus()
                        End If
                    Else
                        Exit Sub
                    End If
                Else
                    Exit Sub
                End If
            Else
                Exit Sub
            End If
        Catch ex As Exception
            LogError(Me, ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same flow as the company search, but for an individual. frmFindCustomer must close
    ''' with OK, and its first name, last name and date of birth go to FindCustomer. The steps after
    ''' a customer is found, including where focus lands, match mnuFindCompanyByName_Click.
    ''' </summary>
    Private Sub mnuFindCustomerByName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFindCustomerByName.Click
        Try
            If txtVINSearch.Text = "" Then
                Dim prompt As DialogResult
                prompt = MessageBox.Show("You must enter a VIN number before searching for a customer." & vbCrLf & vbCrLf & "Would you like to enter one now?", "VIN Required", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If prompt = DialogResult.No Then
                    Exit Sub 'Exit without trying to do anything at all; do not pass go, etc.
                Else
                    Dim strVIN As String = InputBox("Enter VIN number now", "AutoETag Lite")
                    If strVIN = "" Then Exit Sub 'do not pass go, etc.
                    txtVINSearch.Text = strVIN
                End If
            End If
            Dim frm As New frmFindCustomer
            frm.ShowDialog(Me)
            If frm.DialogResult = DialogResult.OK Then
                SendStatusCode(StatusCodes.SearchByCustomerName)
                optIndividual.Checked = True
                Dim strCustNo As String = FindCustomer(frm.txtFirstName.Text, frm.txtLastName.Text, frm.dtDOB.Value)
                If strCustNo <> "" Then
                    ClearAll(False)
                    If IssueQuery(strCustNo) Then
                        intFrame += 1
                        SetNewFrame()
                        If chkRegisterOnly.Checked = True Or chkTransfer.Checked = True Then
                            txtTagNo.Focus()
                        ElseIf txtDLNumber.Text = "" Then
                            txtDLNumber.Focus()
                        Else
                            txtFirst.Focus()
                        End If
                    Else
                        Exit Sub
                    End If
                Else
                    Exit Sub
                End If
            Else
                Exit Sub
            End If
        Catch ex As Exception
            LogError(Me, ex, True)
        End Try
    End Sub

    Private Sub mnuPrintReports_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPrintReports.Click
        ' Opens the reports dialog modally over the main form.
        Dim frm As New frmReports
        frm.ShowDialog(Me)
    End Sub

    Private Sub txtAddress_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAddress.KeyPress
        ' The first key typed into the address marks it as changed with code "U". A code that is
        ' already set is kept, and ClearAll resets it to empty for the next transaction.
        If strAddressUpdateCode = "" Then
            strAddressUpdateCode = "U"
        End If
    End Sub
End Class
