Partial Public Class frmAutoETag
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the eight lookup combo boxes from their tables. Each gets a blank first entry, then
    ''' the rows whose AllowUse is true, in sorted order. Items are appended without clearing the
    ''' lists, so this must run once per form; frmAutoETag_Load calls it right after the login
    ''' status is sent. A failed query is logged, and the lists after it stay unfilled.
    ''' </summary>
    Private Sub PopulateDropDown()
        Try
            Dim SelectStatement As String
            SelectStatement = "SELECT MakeValue FROM Makes WHERE AllowUse = True ORDER BY MakeValue"
            Dim dsSelect As New DataSet
            Dim i As Integer
            dsSelect = data.ExecuteDataset(data.GetConnectionString(), SelectStatement)
            ' The blank item goes in before the rows, so SelectedIndex 0 below leaves the field
            ' empty even when the table has no usable rows.
            cboMake.Items.Add("")
            If dsSelect.Tables(0).Rows.Count > 0 Then
                For i = 0 To dsSelect.Tables(0).Rows.Count - 1
                    cboMake.Items.Add(dsSelect.Tables(0).Rows(i).Item(0))
                    ' DoEvents lets the window repaint and take input while a long list loads;
                    ' every added item in the lists below does the same.
                    Application.DoEvents()
                Next
            End If
            cboMake.SelectedIndex = 0

            SelectStatement = "SELECT ColorValue FROM Colors WHERE AllowUse = True ORDER BY ColorValue"
            dsSelect = data.ExecuteDataset(data.GetConnectionString(), SelectStatement)
            cboColor.Items.Add("")
            If dsSelect.Tables(0).Rows.Count > 0 Then
                For i = 0 To dsSelect.Tables(0).Rows.Count - 1
                    cboColor.Items.Add(dsSelect.Tables(0).Rows(i).Item(0))
                    Application.DoEvents()
                Next
            End If
            cboColor.SelectedIndex = 0

            SelectStatement = "SELECT TypeValue FROM Types WHERE AllowUse = True ORDER BY TypeValue"
            dsSelect = data.ExecuteDataset(data.GetConnectionString(), SelectStatement)
            cboType.Items.Add("")
            If dsSelect.Tables(0).Rows.Count > 0 Then
                For i = 0 To dsSelect.Tables(0).Rows.Count - 1
                    cboType.Items.Add(dsSelect.Tables(0).Rows(i).Item(0))
                    Application.DoEvents()
                Next
            End If
            cboType.SelectedIndex = 0

            SelectStatement = "SELECT BodyValue from Body WHERE AllowUse = True ORDER BY BodyValue"
            dsSelect = data.ExecuteDataset(data.GetConnectionString, SelectStatement)
            cboBody.Items.Add("")
            If dsSelect.Tables(0).Rows.Count > 0 Then
                For i = 0 To dsSelect.Tables(0).Rows.Count - 1
                    cboBody.Items.Add(dsSelect.Tables(0).Rows(i).Item(0))
                    Application.DoEvents()
                Next
            End If
            cboBody.SelectedIndex = 0

            SelectStatement = "SELECT StateValue from States WHERE AllowUse = True ORDER BY StateValue"
            dsSelect = data.ExecuteDataset(data.GetConnectionString, SelectStatement)
            cboState.Items.Add("")
            If dsSelect.Tables(0).Rows.Count > 0 Then
                For i = 0 To dsSelect.Tables(0).Rows.Count - 1
                    cboState.Items.Add(dsSelect.Tables(0).Rows(i).Item(0))
                    Application.DoEvents()
                Next
            End If
            cboState.SelectedIndex = 0

            SelectStatement = "SELECT CountyValue from Counties WHERE AllowUse = True ORDER BY CountyValue"
            dsSelect = data.ExecuteDataset(data.GetConnectionString, SelectStatement)
            cboCounty.Items.Add("")
            If dsSelect.Tables(0).Rows.Count > 0 Then
                For i = 0 To dsSelect.Tables(0).Rows.Count - 1
                    cboCounty.Items.Add(dsSelect.Tables(0).Rows(i).Item(0))
                    Application.DoEvents()
                Next
            End If
            cboCounty.SelectedIndex = 0

            SelectStatement = "SELECT InsuranceValue from Insurance WHERE AllowUse = True ORDER BY InsuranceValue"
            dsSelect = data.ExecuteDataset(data.GetConnectionString, SelectStatement)
            cboInsuranceCompany.Items.Add("")
            If dsSelect.Tables(0).Rows.Count > 0 Then
                For i = 0 To dsSelect.Tables(0).Rows.Count - 1
                    cboInsuranceCompany.Items.Add(dsSelect.Tables(0).Rows(i).Item(0))
                    Application.DoEvents()
                Next
            End If
            cboInsuranceCompany.SelectedIndex = 0

            SelectStatement = "SELECT TypeValue from InsuranceTypes WHERE AllowUse = True ORDER BY TypeValue"
            dsSelect = data.ExecuteDataset(data.GetConnectionString, SelectStatement)
            cboInsuranceType.Items.Add("")
            If dsSelect.Tables(0).Rows.Count > 0 Then
                For i = 0 To dsSelect.Tables(0).Rows.Count - 1
                    cboInsuranceType.Items.Add(dsSelect.Tables(0).Rows(i).Item(0))
                    Application.DoEvents()
                Next
            End If
            cboInsuranceType.SelectedIndex = 0

            ' Only editable combo boxes inside g2 (DropDown style) get suggest-and-append
            ' completion drawn from their own loaded items. DropDownList boxes take no typed text
            ' and are left as they are, as are combo boxes outside g2.
            For Each ctrl As Object In g2.Controls
                If TypeOf ctrl Is ComboBox Then
                    If DirectCast(ctrl, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then
                        DirectCast(ctrl, ComboBox).AutoCompleteMode = AutoCompleteMode.SuggestAppend
                        DirectCast(ctrl, ComboBox).AutoCompleteSource = AutoCompleteSource.ListItems
                    End If
                End If
                Application.DoEvents()
            Next
        Catch ex As Exception
            LogError(Me, ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the per-transaction state before a new lookup: the module-level transaction, control,
    ''' vehicle and address strings, every customer, vehicle and insurance field, the plate type,
    ''' the printed flags and the required-field label colours. With IncludeSearchScreen False the
    ''' DL and VIN search boxes survive. The find-by-name menus need this, because they clear the
    ''' form just after making sure a VIN was entered.
    ''' </summary>
    Private Sub ClearAll(ByVal IncludeSearchScreen As Boolean)
        Try
            strDlrLogNumber = ""
            strAddressUpdateCode = ""
            strColorUpdateFlag = ""
            strTransactionNumber = ""
            strControlNumber = ""
            strVehicleNumber = ""
            strTransactionNo = ""
            strAddress = ""
            tmpDLSearch = ""
            strAddressNumber = ""
            If IncludeSearchScreen = True Then
                txtDLSearch.Text = ""
                txtVINSearch.Text = ""
            End If
            txtCustomerNumber.Text = ""
            txtTagNo.Text = ""
            txtDLNumber.Text = ""
            ' The plate type goes back to regular, so btnPrint uses the standard tag layout until
            ' something sets the motorcycle type again.
            intTagType = PlateType.Regular
            txtFirst.Text = ""
            txtMiddle.Text = ""
            txtLast.Text = ""
            cboSuffix.Text = ""
            cboSex.Text = ""
            txtDOB.Text = ""
            txtAddress.Text = ""
            txtCity.Text = ""
            cboState.Text = ""
            txtZip.Text = ""
            cboCounty.Text = ""
            txtVINNumber.Text = ""
            txtYear.Text = ""
            cboMake.Text = ""
            cboBody.Text = ""
            cboColor.Text = ""
            cboType.Text = ""
            txtNetWeight.Text = ""
            txtGVW.Text = ""
            lblTagIssued.Text = ""
            cboInsuranceCompany.Text = ""
            cboInsuranceType.Text = ""
            txtPolicyNo.Text = ""
            ' Both print buttons are shown again. Each still checks the Results row for a voided
            ' status before it prints.
            btnPrint.Visible = True
            btnPrintRegistration.Visible = True
            CustomerFound = False
            ' Labels return to black, the same baseline that cboType_SelectedIndexChanged sets
            ' before it marks a type's required fields red.
            lblColor.ForeColor = Color.Black
            lblNetWeight.ForeColor = Color.Black
            lblGVW.ForeColor = Color.Black
            lblLength.ForeColor = Color.Black
            lblHP.ForeColor = Color.Black
            lblCM.ForeColor = Color.Black
            lblClickHere.Visible = False
            ' A fresh transaction starts as unprinted; only the two print handlers set these flags
            ' back to True.
            IsTagPrinted = False
            IsRegistrationPrinted = False
            UpdateLabels()
            ' This step only makes the tag number visible, for register-only or transfer work.
            ' Hiding it is left to chkRegisterOnly_CheckedChanged.
            If chkRegisterOnly.Checked = True Or chkTransfer.Checked = True Then
                lblTagNo.Visible = True
                txtTagNo.Visible = True
            End If
        Catch ex As Exception
            LogError(Me, ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Checks the search screen before a query and returns True only when every rule below passes.
    ''' Each failure shows its own message or opens setup, then returns False; an unexpected
    ''' exception is logged and also gives False. The search boxes are cleaned in place, so callers
    ''' read the normalised text afterwards.
    ''' </summary>
    Private Function ValidateQuery() As Boolean
        Try
            ' The status code is sent on every attempt, before any check, so failed validations
            ' are reported as well.
            SendStatusCode(StatusCodes.ValidateQuery)
            ' A setup problem shown in lblPOD opens the setup dialog instead of running the query.
            ' The query still fails, so the user searches again after setup closes.
            If lblPOD.Text = "Run Setup First" Then
                mnuSetup_Click(Nothing, Nothing)
                Return False
            End If
            If lblPOD.Text.Contains("Invalid") Then
                mnuSetup_Click(Nothing, Nothing)
                Return False
            End If
            ' Dashes are removed before the length checks, so "A123-456-78-901-2" becomes
            ' "A123456789012": 13 characters, starting with a letter, which passes.
            txtDLSearch.Text = txtDLSearch.Text.Replace("-", "")
            txtDLSearch.Text = txtDLSearch.Text.Trim()
            txtVINSearch.Text = txtVINSearch.Text.Trim()
            ' Outside a transfer the DL box may be empty. When it is filled, individuals and
            ' companies get different limits, chosen by optIndividual.
            If chkTransfer.Checked = False Then
                If optIndividual.Checked = True Then
                    If txtDLSearch.Text <> "" Then
                        If txtDLSearch.Text.Length > 13 Then
                            MessageBox.Show("The Drivers License for a customer MUST NOT exceed 13 characters.", "Invalid Drivers License", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtDLSearch.Focus()
                            Return False
                        End If
                        ' Substring(0, 1) needs at least one character, which the non-empty test
                        ' above guarantees. An entry such as "1234567" is rejected here.
                        If IsNumeric(txtDLSearch.Text.Substring(0, 1)) Then
                            MessageBox.Show("The Drivers License cannot start with a number.", "Invalid Drivers License", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtDLSearch.Focus()
                            Return False
                        End If
                    End If
                Else
                    If txtDLSearch.Text <> "" Then
                        ' A company's FEID is capped at 9 characters after dash removal, so
                        ' "12-3456789" counts as 9 and passes.
                        If txtDLSearch.Text.Length > 9 Then
                            MessageBox.Show("The FEID number for a company MUST NOT exceed 9 characters.", "Invalid FEID Number", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtDLSearch.Focus()
                            Return False
                        End If
                    End If
                End If
            Else
                ' A transfer needs the DL or FEID box filled, whichever customer type is selected.
                If txtDLSearch.Text.Trim = "" Then
                    MessageBox.Show("You must have a valid customer in order to transfer a metal plate.", "Invalid Query", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDLSearch.Focus()
                    Return False
                End If
            End If

            ' The VIN is required in every mode, transfer or not.
            If txtVINSearch.Text = "" Then
                MessageBox.Show("You must have both a Drivers License Number (if State of Florida) and a VIN in order to continue.", "Invalid Query", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            ' These three parts are filled at startup only when the stored dealer licence splits
            ' into exactly three pieces. Any other form ends up here and reopens setup.
            If strLicenseNumber.Trim = "" Or strLicenseTypeCode.Trim = "" Or strLicenseSuffix.Trim = "" Then
                MessageBox.Show("Your dealer license number is invalid." & vbNewLine & vbNewLine & "It can ONLY contain letters, numbers and dashes" & vbNewLine & vbNewLine & "NO spaces, slashes or other foreign characters are accepted." & vbNewLine & vbNewLine & "(i.e - VI-1234567-1)", "Invalid Dealer License Number", MessageBoxButtons.OK, MessageBoxIcon.Error)
                mnuSetup_Click(Nothing, Nothing)
                Return False
            End If

            ' Any reply other than the exact text "True" rejects the VIN. An exception from the
            ' call is swallowed, so when the web service cannot be reached the VIN check is
            ' skipped and validation goes on to pass.
            Try
                If aetws.VerifyVIN(AcctNo, Pwd, txtVINSearch.Text) <> "True" Then
                    MessageBox.Show("You must have a valid VIN in order to continue.", "Invalid Query", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            Catch
            End Try

            Return True
        Catch ex As Exception
            LogError(Me, ex, True)
            Return False
        End Try
    End Function
End Class
