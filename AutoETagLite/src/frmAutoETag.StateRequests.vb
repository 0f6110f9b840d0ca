Partial Public Class frmAutoETag
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The tag layout that Print Tag uses: MotorCycle for a vehicle of type MOTORCYCLE.
    ''' </summary>
    Public Enum PlateType
        Regular
        MotorCycle
    End Enum

    Private Delegate Sub PopulateDropDownDelegate()

    ''' <summary>
    ''' The dealer fields that end every request to the state service.
    ''' </summary>
    Private Function DealerFields(ByVal DlrActionCd As String) As String
        ' Each request already ends on a value, so these pairs start with a pipe, and the closing
        ' pipe ends the last pair. DealerFields("QU") ends "...|DLR_ACTION_CD=QU|PIN=" followed by
        ' the PIN and "|". QU marks a query and IS marks an issue.
        Return "|LIC_NUM=" & strLicenseNumber & "|LIC_TYPE_CD=" & strLicenseTypeCode & "|LIC_SFX=" & strLicenseSuffix &
               "|ACCT_NUM=" & strAccountNumber & "|DLR_ACTION_CD=" & DlrActionCd & "|PIN=" & strPIN & "|"
    End Function

    ''' <summary>
    ''' strSending with the PIN hidden, as it is logged and kept.
    ''' </summary>
    Private Function MaskedSending() As String
        ' Only the exact "PIN=" plus PIN text that DealerFields writes is replaced, so the rest of
        ' the request stays as sent. This masked text is what goes to the status report, the error
        ' log and RawData.
        Return Replace(strSending, "PIN=" & strPIN, "PIN=****")
    End Function

    ''' <summary>
    ''' Sends strSending with the action code, keeps the reply in strReceiving and APIDataSet, and
    ''' tells whether the service answered OK. Any other answer is logged and shown as a FRVIS
    ''' error, with the friendly text from knownerrors.ini where it has one.
    ''' </summary>
    Private Function SendToState(ByVal ActionCode As String) As Boolean
        ' The two-minute timeout is set again before every send, so it replaces the five-minute
        ' value that UpdateLabels sets.
        aet.Timeout = 120000
        ' Both callers pass "DI" here, so the DLR_ACTION_CD inside the request is what tells a
        ' query from an issue.
        strReceiving = aet.wsActionRouter(UserName, Password, ActionCode, strSending)
        ' The reply uses the same layout as the request, with | between pairs and = between key
        ' and value. The parsed fields stay in APIDataSet for the caller to read after a True
        ' result.
        APIDataSet = APIDataSet.Create(strReceiving, "|", "=")
        ' Only the exact status "OK" counts as success; any other value, blank included, takes the
        ' error path below.
        If APIDataSet.Fields("STATUS_CD").Value = "OK" Then Return True

        Dim message As String = APIDataSet.Fields("STATUS_MESSAGE").Value
        Dim outputData As String = APIDataSet.Fields("OUTPUT_DATA").Value
        ' ParseError's text is shown unless knownerrors.ini has a non-blank friendly error for
        ' this message. In that case the friendly error and its help text replace it.
        Dim known As FRVISError = GetKnownFRVISError(message)
        Dim shown As String = ParseError(message, outputData)
        If known.FriendlyError <> "" Then shown = known.FriendlyError & vbNewLine & vbNewLine & known.FriendlyHelp
        ' The status report and the log both get the masked request, never strSending itself.
        SendStatusCode(StatusCodes.FRVISError, MaskedSending(), strReceiving)
        LogError(Me, New Exception("FRVIS ERROR: " & ParseFRVISError(message, outputData)), MaskedSending(), strReceiving, False)
        MessageBox.Show("An error occured while running the query." & vbNewLine & "The error returned was: " & vbNewLine & vbNewLine & shown & vbNewLine & vbNewLine & "Please call Dealer Support for help with this error at (555) 010-0199", "A FRVIS Error Occurred (v" & Application.ProductVersion.ToString & ")", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Return False
    End Function

    ''' <summary>
    ''' Asks the state service for the customer (by CustomerNumber when given, else by the licence or,
    ''' for a company, the FEID number searched for) and the vehicle searched for, and fills frame 1
    ''' from the reply.
    ''' </summary>
    Private Function IssueQuery(ByVal CustomerNumber As String) As Boolean
        ' The Finally block puts the cursor back on every path, including the early return when
        ' the state rejects the request.
        Cursor = Cursors.AppStarting
        Try
            SendStatusCode(StatusCodes.IssueQuery)
            ' The request is rebuilt from scratch on each query, which replaces whatever
            ' strSending held from an earlier call.
            strSending = "|LAYOUT_VERSION=1.0"
            ' A customer number wins over the search box. IssueQuery("123") sends CUST_NUM=123
            ' even when the company option is checked, and the licence and FEID search text are
            ' not sent.
            If CustomerNumber <> "" Then
                strSending &= "|CUST_NUM=" & CustomerNumber
            ElseIf optCompany.Checked Then
                strSending &= "|FEID_NUM=" & txtDLSearch.Text
            Else
                strSending &= "|DRIVER_LIC_NUM=" & txtDLSearch.Text
            End If
            strSending &= "|VIN=" & txtVINSearch.Text.ToUpper & DealerFields("QU")
            ' On a failed send, SendToState has already logged and shown the error, and no form
            ' field is changed.
            If Not SendToState("DI") Then Return False

            With APIDataSet
                ' IssueTag sends this value back as DLR_LOG_NUM, so a query must succeed before a
                ' tag is issued.
                strDlrLogNumber = .Fields("DLR_LOG_NUM").Value
                txtCustomerNumber.Text = .Fields("CUST_NUM").Value
                ' CustomerFound feeds ValidateIssue's "-" rule. Once a customer is found, text
                ' boxes tagged with "-" may be left blank.
                CustomerFound = txtCustomerNumber.Text <> ""
                If optCompany.Checked Then
                    ' If the reply has no FEID, the searched text is kept, so the field is never
                    ' blanked by an empty reply.
                    txtDLNumber.Text = If(.Fields("FEID_NUM").Value <> "", .Fields("FEID_NUM").Value, txtDLSearch.Text)
                    txtFirst.Text = .Fields("COMPANY_NAME").Value
                Else
                    txtDLNumber.Text = If(.Fields("DRIVER_LIC_NUM").Value <> "", .Fields("DRIVER_LIC_NUM").Value, txtDLSearch.Text)
                    txtFirst.Text = .Fields("FIRST_NAME").Value
                    txtMiddle.Text = .Fields("MIDDLE_NAME").Value
                    txtLast.Text = .Fields("LAST_NAME").Value
                    cboSuffix.Text = GetSuffixValue(.Fields("NAME_SFX").Value)
                    ' Sex is filled only for a found customer; otherwise the combo keeps whatever
                    ' it held before.
                    If CustomerFound Then cboSex.Text = GetSexValue(.Fields("SEX").Value)
                    txtDOB.Text = ConvertDOB(.Fields("DOB").Value)
                End If
                ' The address number is kept outside the text box because IssueTag sends
                ' strAddressNumber, not txtAddressNo, as ADDR_NUM.
                strAddressNumber = .Fields("ADDR_NUM").Value
                txtAddressNo.Text = strAddressNumber
                strAddress = .Fields("STREET").Value
                txtAddress.Text = strAddress
                txtCity.Text = .Fields("CITY").Value
                cboState.Text = GetStateValue(.Fields("STATE").Value)
                txtZip.Text = .Fields("ZIP").Value
                cboCounty.Text = GetCountyValue(.Fields("COUNTY_CD").Value)

                ' IssueTag sends strVehicleNumber back as VEH_NUM. An empty value leaves
                ' VehicleFound False.
                strVehicleNumber = .Fields("VEH_NUM").Value
                VehicleFound = strVehicleNumber <> ""
                ' The VIN field is copied from the search box, not from the reply.
                txtVINNumber.Text = txtVINSearch.Text.ToUpper
                cboType.Text = GetTypeValue(.Fields("VEH_TYPE").Value)
                txtYear.Text = .Fields("YEAR_MAKE").Value
                cboMake.Text = GetMakeValue(.Fields("MAKE_CD").Value)
                cboBody.Text = GetBodyValue(.Fields("BODY_CD").Value)
                cboColor.Text = GetColorValue(.Fields("MJR_COLOR_CD").Value)
                txtNetWeight.Text = .Fields("NET_WEIGHT").Value
                txtGVW.Text = .Fields("GROSS_VEH_WEIGHT").Value
                txtLength.Text = .Fields("LENGTH_FEET").Value
                txtHP.Text = .Fields("BRAKE_HORSE_POWER").Value
                txtCM.Text = .Fields("CUBIC_CENTIMETERS").Value
            End With
            Return True
        Catch ex As Exception
            ' Errors after the send, such as in the lookup helpers, are logged with the masked
            ' request and return False.
            LogError(Me, ex, MaskedSending(), strReceiving, True)
            Return False
        Finally
            Cursor = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Sends the issue request built from frame 1. On an OK reply the tag is recorded in Results,
    ''' Customer, Vehicle and the tag log, and sent to the tag server; NewRequests keeps it for
    ''' UpdateServer until the tag server has it.
    ''' </summary>
    Private Function IssueTag() As Boolean
        Cursor = Cursors.AppStarting
        Try
            SendStatusCode(StatusCodes.IssueTag)
            ' Print-on-demand is the default. Transfer is tested first, so with both boxes checked
            ' the tag is sent as TR.
            Dim tagType As TagTypes = TagTypes.PrintOnDemand
            Dim tagCode As String = "PD"
            If chkTransfer.Checked Then
                tagType = TagTypes.Transfer
                tagCode = "TR"
            ElseIf chkRegisterOnly.Checked Then
                tagType = TagTypes.RegisterOnly
                tagCode = "RG"
            End If
            ' Only print-on-demand tags get a control number; transfers and register-only send an
            ' empty CONTROL_NUM.
            strControlNumber = If(tagType = TagTypes.PrintOnDemand, GetControlNumber(), "")
            ' Each part is trimmed and one double space is collapsed. "Ann", "" and "Lee" join as
            ' "Ann  Lee" and become "Ann Lee". With first and middle both empty, "  Lee" becomes "
            ' Lee" and then trims to "Lee".
            Dim customerName As String = (txtFirst.Text.Trim & " " & txtMiddle.Text.Trim & " " & txtLast.Text.Trim).Replace("  ", " ").Trim

            ' strDlrLogNumber and txtCustomerNumber come from the last IssueQuery reply.
            strSending = "|LAYOUT_VERSION=1.0|DLR_LOG_NUM=" & strDlrLogNumber & "|CUST_NUM=" & txtCustomerNumber.Text
            If optCompany.Checked Then
                strSending &= "|FEID_NUM=" & txtDLNumber.Text & "|COMPANY_NAME=" & txtFirst.Text.Trim
            Else
                ' CDate throws on a DOB that is not a date; ValidateIssue rejects such a DOB for
                ' individuals before this runs.
                strSending &= "|DRIVER_LIC_NUM=" & txtDLNumber.Text & "|FIRST_NAME=" & txtFirst.Text.Trim & "|MIDDLE_NAME=" & txtMiddle.Text.Trim &
                              "|LAST_NAME=" & txtLast.Text.Trim & "|NAME_SFX=" & GetSuffixCode(cboSuffix.Text) & "|SEX=" & GetSexCode(cboSex.Text) &
                              "|DOB=" & ConvertDateREV(CDate(txtDOB.Text))
            End If
            strSending &= "|ADDR_NUM=" & strAddressNumber & "|ADDR_UPDATE_CD=" & strAddressUpdateCode & "|STREET=" & txtAddress.Text.Trim &
                          "|CITY=" & txtCity.Text.Trim & "|STATE=" & GetStateCode(cboState.Text) & "|ZIP=" & txtZip.Text.Trim &
                          "|COUNTY_CD=" & GetCountyCode(cboCounty.Text)
            ' The VIN is trimmed and upper-cased here and again for the Vehicle and Results rows
            ' below, so all three use the same text.
            strSending &= "|VEH_NUM=" & strVehicleNumber & "|VIN=" & txtVINNumber.Text.Trim.ToUpper & "|VEH_TYPE=" & GetTypeCode(cboType.Text) &
                          "|YEAR_MAKE=" & txtYear.Text.Trim & "|MAKE_CD=" & GetMakeCode(cboMake.Text) & "|BODY_CD=" & GetBodyCode(cboBody.Text) &
                          "|MJR_COLOR_CD=" & GetColorCode(cboColor.Text) & "|NET_WEIGHT=" & txtNetWeight.Text.Trim & "|GROSS_VEH_WEIGHT=" & txtGVW.Text.Trim &
                          "|LENGTH_FEET=" & txtLength.Text.Trim & "|BRAKE_HORSE_POWER=" & txtHP.Text.Trim & "|CUBIC_CENTIMETERS=" & txtCM.Text.Trim &
                          "|NEW_USED=" & cboNewUsed.Text & "|TITLE_NUM=" & txtTitleNo.Text.Trim & "|EFFECTIVE_DATE=" & ConvertDateREV(dtEffectiveDate.Value)
            ' Print-on-demand sends an empty LIC_PLT_NUM, and the plate shown afterwards is read
            ' from the reply. Transfers and register-only send the number typed in txtTagNo.
            strSending &= "|INS_CO_CD=" & GetInsuranceCompanyCode(cboInsuranceCompany.Text) & "|INS_TYPE_CD=" & GetInsuranceTypeCode(cboInsuranceType.Text) &
                          "|POLICY_NUM=" & txtPolicyNo.Text.Trim & "|TAG_TYPE=" & tagCode & "|LIC_PLT_NUM=" & If(tagType = TagTypes.PrintOnDemand, "", txtTagNo.Text) &
                          "|CONTROL_NUM=" & strControlNumber & DealerFields("IS")
            If Not SendToState("DI") Then Return False

            With APIDataSet
                ' TRANS_ID is the key that ties together the Results, RawData and NewRequests rows
                ' written below.
                strTransactionNo = .Fields("TRANS_ID").Value
                Dim expires As String = .Fields("EXPIRATION_DATE").Value
                ' The expiry is reformatted from yyyyMMdd to MM/dd/yyyy. A value in another format
                ' throws into the outer catch, which logs it and returns False.
                If expires <> "" Then expires = Date.ParseExact(expires, "yyyyMMdd", Nothing).ToString("MM/dd/yyyy")
                Dim cs As String = data.GetConnectionString
                ' TagType is stored as the enum's integer value, the same number later written to
                ' NewRequests.
                data.ExecuteNonQuery(cs, "INSERT INTO Results ([DateTime], VIN, CustomerNumber, LicensePlateNumber, LicensePlateCode, LicensePlateUsedFlag, BodyTypeUsedFlag, UnitType, InitialExemptFlag, VehicleAgeUsedFlag, VehicleClassCode, TransactionID, ChargedFeeAmount, StatusString, StatusMessageString, OutputData, ExpireDate, InsCompany, InsType, PolicyNumber, TagType, ControlNumber) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)",
                                     {Now, txtVINNumber.Text.Trim.ToUpper, .Fields("CUST_NUM").Value, .Fields("LIC_PLT_NUM").Value, .Fields("LIC_PLT_CD").Value,
                                      .Fields("LIC_PLT_USED_FLAG").Value, .Fields("BODY_TYPE_USED_FLAG").Value, .Fields("UNIT_TYPE").Value, .Fields("INITIAL_EXEMPT_FLAG").Value,
                                      .Fields("VEH_AGE_USED_FLAG").Value, .Fields("VEH_CLASS_CD").Value, strTransactionNo, .Fields("CHARGED_FEE_AMT").Value,
                                      .Fields("STATUS_CD").Value, .Fields("STATUS_MESSAGE").Value, .Fields("OUTPUT_DATA").Value, expires,
                                      cboInsuranceCompany.Text, cboInsuranceType.Text, txtPolicyNo.Text.Trim, CInt(tagType), strControlNumber})
                ' Delete-then-insert keeps one Customer row per customer number, holding the
                ' latest names and address.
                data.ExecuteNonQuery(cs, "DELETE FROM Customer WHERE CustomerNumber = ?", {.Fields("CUST_NUM").Value})
                data.ExecuteNonQuery(cs, "INSERT INTO Customer (CustomerNumber, DLNumber, CustomerName, Address1, City, State, Zip, County) VALUES (?, ?, ?, ?, ?, ?, ?, ?)",
                                     {.Fields("CUST_NUM").Value, txtDLNumber.Text, customerName, txtAddress.Text.Trim, txtCity.Text.Trim, cboState.Text, txtZip.Text.Trim, cboCounty.Text})
                ' The same pattern keeps one Vehicle row per upper-cased VIN.
                data.ExecuteNonQuery(cs, "DELETE FROM Vehicle WHERE VIN = ?", {txtVINNumber.Text.Trim.ToUpper})
                data.ExecuteNonQuery(cs, "INSERT INTO Vehicle (VIN, Make, Type, Color, vYear, Body, NetWeight, GVW, Length, BHP, CC) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)",
                                     {txtVINNumber.Text.Trim.ToUpper, cboMake.Text, cboType.Text, cboColor.Text, txtYear.Text.Trim, cboBody.Text, txtNetWeight.Text.Trim,
                                      txtGVW.Text.Trim, txtLength.Text.Trim, txtHP.Text.Trim, txtCM.Text.Trim})
                ' UpdateServer finds pending entries by joining NewRequests to RawData on
                ' TransactionNo. A pending entry without this RawData row is never resent.
                data.ExecuteNonQuery(cs, "INSERT INTO RawData (TransactionNo, DataSent, DataReceived) VALUES (?, ?, ?)", {strTransactionNo, MaskedSending(), strReceiving})
                ' UpdateServer resends only transaction types 0, 1 and 2.
                data.ExecuteNonQuery(cs, "INSERT INTO NewRequests (TransactionNo, TransactionType) VALUES (?, ?)", {strTransactionNo, CInt(tagType)})
                ' A failed local log write is recorded but does not stop the tag from being sent
                ' to the tag server.
                Try
                    WriteLogEntry("Issued " & tagType.ToString & " tag " & .Fields("LIC_PLT_NUM").Value & " to " & customerName & " for VIN " & txtVINNumber.Text.Trim.ToUpper & ", transaction " & strTransactionNo)
                Catch ex As Exception
                    LogError(Nothing, ex, False)
                End Try
                Try
                    ' The NewRequests row is removed only after the tag server accepts the entry.
                    ' If this throws, the row stays for UpdateServer and WorkingOffline is set.
                    WriteServerLogEntry(Me, APIDataSet, tagType, MaskedSending(), strReceiving)
                    data.ExecuteNonQuery(cs, "DELETE FROM NewRequests WHERE TransactionNo = ?", {strTransactionNo})
                Catch ex As Exception
                    ' The tag server is out of reach: UpdateServer resends the entry later.
                    WorkingOffline = True
                End Try
                ' Only the type text "MOTORCYCLE" selects the motorcycle layout; every other type
                ' prints as Regular.
                intTagType = If(cboType.Text = "MOTORCYCLE", PlateType.MotorCycle, PlateType.Regular)
                lblTagIssued.Text = .Fields("LIC_PLT_NUM").Value
            End With
            Return True
        Catch ex As Exception
            LogError(Me, ex, MaskedSending(), strReceiving, True)
            Return False
        Finally
            Cursor = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' A transfer needs a typed tag number, so the box is shown and the paper-tag option is
    ''' cleared.
    ''' </summary>
    Private Sub chkTransfer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTransfer.CheckedChanged
        Try
            If chkTransfer.Checked = True Then
                lblTagNo.Visible = True
                txtTagNo.Visible = True
                chkPrintPaperTag.Checked = False
            ElseIf chkRegisterOnly.Checked = False Then
                lblTagNo.Visible = False
                txtTagNo.Visible = False
            End If
        Catch ex As Exception
            LogError(Me, ex, True)
        End Try
    End Sub

    Private Sub chkPrintPaperTag_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPrintPaperTag.CheckedChanged
        Try
            If chkPrintPaperTag.Checked = True Then
                ' Clearing both options raises chkTransfer_CheckedChanged. Since register-only has
                ' just been cleared, that handler hides the tag number box.
                chkRegisterOnly.Checked = False
                chkTransfer.Checked = False
            End If
        Catch ex As Exception
            LogError(Me, ex, True)
        End Try
    End Sub

    Private Sub mnuPrintOrderForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrintOrderForm.Click
        Try
            ' AcctNo is the account read from Setup by UpdateLabels, passed as the query value.
            LaunchBrowser("https://secure.tagorders.example/tagorder.asp?an=" & AcctNo)
        Catch ex As Exception
            LogError(Me, ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' The menu item and both order buttons share this handler; UpdateLabels shows the buttons when
    ''' any count is five or fewer.
    ''' </summary>
    Private Sub mnuMakePayment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMakePayment.Click, btnOrderNow.Click, btnOrderNow2.Click
        Try
            Dim payment As New frmMakePayment
            payment.ShowDialog(Me)
        Catch ex As Exception
            LogError(Me, ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Switches the report library's debug mode, which logs each report run to the files in its
    ''' log folder.
    ''' </summary>
    Private Sub mnuAppDebug_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAppDebug.Click
        Try
            Dim tcp As New TCPrint.TCPrintHelper
            ' The mode is read, set to the opposite, then read again, so the menu check and the
            ' message show the state the library reports.
            tcp.ToggleDebugMode(Not tcp.GetDebugMode())
            mnuAppDebug.Checked = tcp.GetDebugMode()
            MessageBox.Show("Application debugging is now " & If(tcp.GetDebugMode(), "ON", "OFF") & "." & vbNewLine & "The logs are kept in " & tcp.GetLogLocation(), "Application Debug", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            LogError(Me, ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Brings in a schema and data file of the kind dbschema.ini is: VerifyDatabase adds its tables
    ''' and fields and runs its commands, and the drop-downs are filled again.
    ''' </summary>
    Private Sub mnuImportData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImportData.Click
        Try
            Dim open As New OpenFileDialog
            open.Title = "Import Data"
            open.Filter = "Schema and data files (*.ini)|*.ini|All Files (*.*)|*.*"
            If open.ShowDialog(Me) = DialogResult.OK Then
                ' The chosen file overwrites dbschema.ini in the application folder before
                ' VerifyDatabase reads it.
                IO.File.Copy(open.FileName, IO.Path.Combine(ApplicationPath, "dbschema.ini"), True)
                VerifyDatabase()
                ' These eight lists are emptied before PopulateDropDown runs again; the suffix,
                ' sex and new/used combos are left as they are.
                For Each combo As ComboBox In New ComboBox() {cboMake, cboColor, cboType, cboBody, cboState, cboCounty, cboInsuranceCompany, cboInsuranceType}
                    combo.Items.Clear()
                Next
                PopulateDropDown()
                MessageBox.Show("The data has been imported.", "Import Data", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            ' Any failure, including the file copy, is logged and the success message is not
            ' shown.
            LogError(Me, ex, True)
        End Try
    End Sub

End Class
