Imports AutoETagLite.BelleRio
Imports System.Math
Imports TCSecurity.TCSecurityHelper

Public Class frmMakePayment
    ''' <summary>
    ''' When True, a successful payment sets DialogResult to Yes, which closes the form when it was
    ''' shown modally; otherwise the form refreshes and stays open.
    ''' </summary>
    Public CloseAfterPayment As Boolean = False
    Private Const MinFormHeight As Integer = 504
    Private Const MaxFormHeight As Integer = 691
    ''' <summary>
    ''' Holds the full stored card number while txtNewCCNumber shows only a masked copy. An empty
    ''' value means the text box holds the real number, and SaveCreditCardInfo, Validation and
    ''' btnProcess_Click all check this field first.
    ''' </summary>
    Private ActualCCNumber As String = ""
    ''' <summary>
    ''' True while the form itself is changing values, so change handlers that test it skip their
    ''' recalculation.
    ''' </summary>
    Private bInternal As Boolean = False

    ''' <summary>
    ''' This nested enum shares its name with BelleRio.PaymentTypes, so inside the class the bare
    ''' name resolves to this enum; the payment code therefore qualifies the imported type by
    ''' namespace.
    ''' </summary>
    Private Enum PaymentTypes
        CreditCard = 1
        ElectronicCheck = 2
        MailedCheck = 3
    End Enum

    ''' <summary>
    ''' Any key release drops the stored full number so the typed text is used from then on. The
    ''' first digit then guesses the card type, e.g. "4…" selects Visa and "3…" selects American
    ''' Express; other leading digits leave the type as it was.
    ''' </summary>
    Private Sub txtNewCCNumber_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ActualCCNumber = ""
        If (Me.txtNewCCNumber.Text.Length = 0) Then
            Exit Sub
        End If
        ' Safe to take one character because the empty case has already returned.
        Select Case Me.txtNewCCNumber.Text.Substring(0, 1)
            Case "3"
                Me.cboNewCCCardType.Text = "American Express"
            Case "4"
                Me.cboNewCCCardType.Text = "Visa"
            Case "5"
                Me.cboNewCCCardType.Text = "MasterCard"
            Case "6"
                Me.cboNewCCCardType.Text = "Discover"
        End Select
    End Sub
    Private Sub cboNewCCCardType_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboNewCCCardType.GotFocus
    End Sub
    ''' <summary>
    ''' Undoes the red highlight set by Validation by restoring the normal colour of the label whose
    ''' Name equals the sender's Tag. Only labels directly inside grpCreditCard are searched, and a
    ''' sender with no Tag changes nothing.
    ''' </summary>
    Private Sub ResetLabel(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboNewCCCardType.Leave, txtNewCCName.Leave, txtNewCCZip.Leave, txtNewCCExpireDate.Leave, txtNewCCCode.LocationChanged, txtNewCCCity.Leave, txtNewCCState.Leave, txtNewCCAddress.Leave
        Try
            Dim crl As Control
            For Each crl In Me.grpCreditCard.Controls()
                If TypeOf crl Is Label Then
                    If (Not (IsNothing(sender.Tag))) Then
                        If (crl.Name.ToString = sender.tag.ToString) Then
                            crl.ForeColor = Drawing.SystemColors.ControlText
                            Exit For
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "Internal Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Checks rules in a fixed order and returns False at the first failure, either with a message
    ''' box or by turning that field's label red; it returns True only when every rule passes. Card
    ''' and bank fields are checked only for their own pay method, so any other pay method skips
    ''' them. If an exception is caught the function falls through and returns the default False.
    ''' </summary>
    Private Function Validation() As Boolean
        Try
            If (Me.cboPaymentFor.Text = "") Then
                MessageBox.Show("You must specify what this payment is going towards", "No Payment Destination", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Validation = False
                Exit Function
            End If
            ' The total is parsed from its currency text, so "$0.00" or a negative amount is
            ' rejected here.
            If (Unformat(Me.txtTotal.Text) <= 0) Then
                MessageBox.Show("You have specified an invalid payment amount." + vbNewLine + "The payment amount must be greater than zero dollars", "Invalid Payment Amount", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.txtPODCar.Focus()
                Validation = False
                Exit Function
            End If
            ' These purchase types are refused unless the program runs with administrator rights.
            Select Case (Me.cboPaymentFor.Text)
                Case "Rental Payment", "Lease Payment", "TeraCash AVX Purchase", "TeraCash Lite Purchase", "New TeraCash AVX Rental", "New TeraCash AVX Lease", "New TeraCash LITE Lease"
                    If (mdlMain.IsUACAdmin = False) Then
                        MessageBox.Show("You must be running TeraCash in administrator mode in order to perform this operation." + vbNewLine + vbNewLine + "Close and re-launch TeraCash by right-clicking on the TeraCash icon and choosing Run as Administrator.", "Operation Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return False
                    End If
            End Select
            If (Me.cboPayVia.Text = "Credit Card") Then
                If ((Me.cboMonth.Text <> "") And (cboYear.Text <> "")) Then
                    ' Builds the first day of the chosen expiry month, e.g. month 3 and year 2030
                    ' give 3/1/2030. The card counts as expired once that date is today or
                    ' earlier, so a card expiring this month is rejected from the 1st onward.
                    If (CDate(Me.cboMonth.Text & "/1/" & Me.cboYear.Text) <= Today()) Then
                        MessageBox.Show("This credit card is already expired." & vbNewLine & "Please choose a valid credit card.", "Expired Credit Card", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Validation = False
                        Exit Function
                    End If
                Else
                    MessageBox.Show("You must specify a valid credit card expiration date.", "Expired Credit Card", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Validation = False
                    Exit Function
                End If
                If (Me.cboNewCCCardType.Text = "") Then
                    Me.lblNewCCCardType.ForeColor = Drawing.Color.Red
                    Validation = False
                    Exit Function
                Else
                    Me.lblNewCCCardType.ForeColor = Drawing.SystemColors.ControlText
                End If
                If (Me.txtNewCCName.Text = "") Then
                    Me.lblNewCCName.ForeColor = Drawing.Color.Red
                    Validation = False
                    Exit Function
                Else
                    Me.lblNewCCName.ForeColor = Drawing.SystemColors.ControlText
                End If
                If (Me.txtNewCCAddress.Text = "") Then
                    Me.lblNewCCAddress.ForeColor = Drawing.Color.Red
                    Validation = False
                    Exit Function
                Else
                    Me.lblNewCCAddress.ForeColor = Drawing.SystemColors.ControlText
                End If
                If (Me.txtNewCCCity.Text = "") Then
                    Me.lblNewCCCityStateZip.ForeColor = Drawing.Color.Red
                    Validation = False
                    Exit Function
                Else
                    Me.lblNewCCCityStateZip.ForeColor = Drawing.SystemColors.ControlText
                End If
                If (Me.txtNewCCState.Text = "") Then
                    Me.lblNewCCCityStateZip.ForeColor = Drawing.Color.Red
                    Validation = False
                    Exit Function
                Else
                    Me.lblNewCCCityStateZip.ForeColor = Drawing.SystemColors.ControlText
                End If
                If (Me.txtNewCCZip.Text = "") Then
                    Me.lblNewCCCityStateZip.ForeColor = Drawing.Color.Red
                    Validation = False
                    Exit Function
                Else
                    Me.lblNewCCCityStateZip.ForeColor = Drawing.SystemColors.ControlText
                End If
                ' The number passes if either the stored full number or typed text is present,
                ' which lets a restored, masked card through.
                If ((Me.ActualCCNumber = "") And (Me.txtNewCCNumber.Text = "")) Then
                    Me.lblNewCCNumber.ForeColor = Drawing.Color.Red
                    Validation = False
                    Exit Function
                Else
                    Me.lblNewCCNumber.ForeColor = Drawing.SystemColors.ControlText
                End If
                If (Me.txtNewCCExpireDate.Text = "") Then
                    Me.lblNewCCExpireDate.ForeColor = Drawing.Color.Red
                    Validation = False
                    Exit Function
                End If
                ' txtNewCCExpireDate holds the "MM/yy" text built by the month and year handlers,
                ' and it must parse as a date.
                If (Not (IsDate(Me.txtNewCCExpireDate.Text))) Then
                    Me.lblNewCCExpireDate.ForeColor = Drawing.Color.Red
                    Validation = False
                    Exit Function
                Else
                    Me.lblNewCCExpireDate.ForeColor = Drawing.SystemColors.ControlText
                End If
                ' Or evaluates all three tests; any numeric text of three or more characters
                ' passes.
                If ((Me.txtNewCCCode.Text = "") Or _
                    (Not (IsNumeric(Me.txtNewCCCode.Text))) Or _
                    (Me.txtNewCCCode.Text.Length < 3)) Then
                    Me.lblNewCCCode.ForeColor = Drawing.Color.Red
                    MessageBox.Show("You must provide a valid 3 or 4 digit CCV number.", "Invalid CVV Code", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.txtNewCCCode.Focus()
                    Validation = False
                    Exit Function
                Else
                    Me.lblNewCCCode.ForeColor = Drawing.SystemColors.ControlText
                End If
            ElseIf (Me.cboPayVia.Text = "Electronic Check") Then
                If (Me.txtBankCheckName.Text.Trim = "") Then
                    Me.lblBankCheckName.ForeColor = Drawing.Color.Red
                    Validation = False
                    Exit Function
                Else
                    Me.lblBankCheckName.ForeColor = Drawing.SystemColors.ControlText
                End If
                ' Only the routing number's length is checked; fewer than 9 characters fails. The
                ' account number is not checked here.
                If (Me.txtBankRoutingNo.Text.Length < 9) Then
                    Me.lblBankRoutingNo.ForeColor = Drawing.Color.Red
                    Validation = False
                    Exit Function
                Else
                    Me.lblBankRoutingNo.ForeColor = Drawing.SystemColors.ControlText
                End If
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "Internal Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Function
    ''' <summary>
    ''' The UPDATE has no WHERE clause, so the stored card details are blanked on every Setup row.
    ''' </summary>
    Private Sub ClearCreditCardInfo()
        Try
            data.ExecuteNonQuery(data.GetConnectionString, "UPDATE Setup SET CreditCardInfo = ''")
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "Internal Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Writes type|name|address|city|state|zip|number|expiry| and then, if an email is present,
    ''' |email. The slot after the expiry is therefore always empty and the email lands at index 9.
    ''' PopulateCreditCardInfo reads the fields by these exact positions, so the order must stay in
    ''' step with it.
    ''' </summary>
    Private Sub SaveCreditCardInfo()
        Try
            Dim objEHelper As New TCSecurityHelper
            Dim str As String = ""
            str = cboNewCCCardType.Text
            str = str & "|" & txtNewCCName.Text
            str = str & "|" & txtNewCCAddress.Text
            str = str & "|" & txtNewCCCity.Text
            str = str & "|" & txtNewCCState.Text
            str = str & "|" & txtNewCCZip.Text
            ' Prefers the stored full number over the masked text; the number is saved with
            ' whatever dashes the mask added.
            If (Me.ActualCCNumber <> "") Then
                str = str & "|" & Me.ActualCCNumber
            Else
                str = str & "|" & txtNewCCNumber.Text
            End If
            str = str & "|" & txtNewCCExpireDate.Text
            str = str & "|"
            If (txtEmailTo.Text <> "") Then
                str = str & "|" & txtEmailTo.Text
            End If
            ' The string always contains pipes at this point, so it is always encrypted.
            If (str <> "") Then
                str = objEHelper.Encrypt3DES(str)
            End If
            ' Doubling single quotes lets the encrypted text sit inside the SQL string literal.
            data.ExecuteNonQuery(data.GetConnectionString, "UPDATE Setup SET CreditCardInfo = '" & str.Replace("'", "''") & "'")
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "Internal Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the first Setup row, decrypts the card string and splits it by position. It then
    ''' selects Credit Card, ticks the save box and shows the number masked. A string with fewer
    ''' than nine fields raises an index error, which the handler reports. The empty slot written
    ''' after the expiry comes back into txtNewCCCode, so the CVV field is cleared on reload.
    ''' </summary>
    Private Sub PopulateCreditCardInfo()
        Try
            Dim objEHelper As New TCSecurityHelper
            Dim ds As New DataSet
            Dim str As String = ""
            ds = data.ExecuteDataset(data.GetConnectionString, "SELECT CreditCardInfo FROM Setup")
            If ds.Tables(0).Rows.Count > 0 Then
                If IsDBNull(ds.Tables(0).Rows(0).Item(0)) = False Then
                    str = ds.Tables(0).Rows(0).Item(0)
                End If
            End If
            If str <> "" Then
                str = objEHelper.Decrypt3DES(str)
                Dim sCCinfo() As String = str.Split("|"c)
                Me.cboPayVia.Text = "Credit Card"
                Me.cboNewCCCardType.Text = sCCinfo(0)
                Me.txtNewCCName.Text = sCCinfo(1)
                Me.txtNewCCAddress.Text = sCCinfo(2)
                Me.txtNewCCCity.Text = sCCinfo(3)
                Me.txtNewCCState.Text = sCCinfo(4)
                Me.txtNewCCZip.Text = sCCinfo(5)
                Me.ActualCCNumber = sCCinfo(6)
                Me.txtNewCCExpireDate.Text = sCCinfo(7)
                ' Splits the stored "MM/yy" expiry and prefixes the century, e.g. "07/31" gives
                ' month "07" and year "2031".
                Dim sDate() As String = sCCinfo(7).Split("/"c)
                Me.cboMonth.Text = sDate(0)
                Me.cboYear.Text = "20" & sDate(1)
                Me.txtNewCCCode.Text = sCCinfo(8)
                ' The email is read only when exactly ten fields exist, which matches the layout
                ' SaveCreditCardInfo writes when an email was present.
                If sCCinfo.GetUpperBound(0) = 9 Then
                    Me.txtEmailTo.Text = sCCinfo(9)
                End If
                Me.chkSaveCreditCard.Checked = True
                ' Masks all but the last four characters, e.g. "4111-1111-1111-1234" (19
                ' characters) becomes fifteen asterisks followed by "1234". A number shorter than
                ' four characters makes Substring throw.
                Dim strMasked As String = Me.ActualCCNumber.Substring(0, Me.ActualCCNumber.Length - 4)
                Dim strLast4 As String = Me.ActualCCNumber.Substring(strMasked.Length, 4)
                strMasked = Space(strMasked.Length)
                strMasked = strMasked.Replace(" ", "*")
                ' The mask is cleared first, because a digit mask would not accept the asterisks.
                Me.txtNewCCNumber.Mask = ""
                Me.txtNewCCNumber.Text = strMasked + strLast4
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "Internal Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Like ClearCreditCardInfo, this blanks the stored bank details on every Setup row.
    ''' </summary>
    Private Sub ClearBankInfo()
        Try
            data.ExecuteNonQuery(data.GetConnectionString, "UPDATE Setup SET BankInfo = ''")
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "Internal Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Layout is name|routing|account, plus |email when an email is present; PopulateBankInfo reads
    ''' the same positions.
    ''' </summary>
    Private Sub SaveBankInfo()
        Try
            Dim objEHelper As New TCSecurityHelper
            Dim str As String = ""
            str = txtBankCheckName.Text
            str = str & "|" & txtBankRoutingNo.Text
            str = str & "|" & txtBankAccountNo.Text
            If (txtEmailTo.Text <> "") Then
                str = str & "|" & txtEmailTo.Text
            End If
            If (str <> "") Then
                str = objEHelper.Encrypt3DES(str)
            End If
            data.ExecuteNonQuery(data.GetConnectionString, "UPDATE Setup SET BankInfo = '" & str.Replace("'", "''") & "'")
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "Internal Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Restores the saved bank details and selects Electronic Check. Load calls this before
    ''' PopulateCreditCardInfo, so when both are saved the pay method ends on Credit Card.
    ''' </summary>
    Private Sub PopulateBankInfo()
        Try
            Dim objEHelper As New TCSecurityHelper
            Dim ds As New DataSet
            Dim str As String = ""
            ds = data.ExecuteDataset(data.GetConnectionString, "SELECT BankInfo FROM Setup")
            If ds.Tables(0).Rows.Count > 0 Then
                If IsDBNull(ds.Tables(0).Rows(0).Item(0)) = False Then
                    str = ds.Tables(0).Rows(0).Item(0)
                End If
            End If
            If str <> "" Then
                str = objEHelper.Decrypt3DES(str)
                Dim sBankInfo() As String = str.Split("|"c)
                Me.cboPayVia.Text = "Electronic Check"
                Me.txtBankCheckName.Text = sBankInfo(0)
                Me.txtBankRoutingNo.Text = sBankInfo(1)
                Me.txtBankAccountNo.Text = sBankInfo(2)
                If sBankInfo.GetUpperBound(0) >= 3 Then
                    Me.txtEmailTo.Text = sBankInfo(3)
                End If
                Me.chkSaveBankInfo.Checked = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString, "Internal Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Raises bInternal and shows the busy cursor while it resets txtPODMC to zero in currency
    ''' format and rewrites the check-out label from the current total. The cursor and flag are
    ''' restored after the Try, so they also return to normal when an exception is caught.
    ''' </summary>
    Private Sub RefreshDetails(ByVal OverwritePaymentAmount As Boolean)
        bInternal = True
        Me.Cursor = Cursors.AppStarting
        Try
            Dim oProc As New Process
            Dim oInfo As New AccountInfo
            oInfo.AccountNumber = AcctNo
            If (OverwritePaymentAmount = True) Then
                Me.txtPODMC.Text = (0.0).ToString("C2")
            End If
            Select Case (Me.cboPaymentFor.Text)
                Case "Temp Tags & Lien Credits"
                Case "Other"
            End Select


            Me.lblMakeCheckOut.Text = "Make the check out in the amount of: " & Me.txtTotal.Text
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "Internal Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Me.Cursor = Cursors.Default
        bInternal = False
    End Sub

    Private Sub frmMakePayment_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        Help.ShowHelp(Me, "http://www.help.example", "MakePayment")
        ' Cancelling the event stops the form from entering its question-mark help mode after the
        ' help topic opens.
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' The order matters here. The combos are filled before indexes are selected, defaults are set
    ''' before the saved details are restored so the stored values win, and both save boxes are then
    ''' ticked whatever was restored.
    ''' </summary>
    Private Sub frmMakePayment_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim i As Integer = 0
            ' Adds fifteen years, from the current year through the current year plus 14.
            Do While (i <= 14)
                Me.cboYear.Items.Add(Today.Year + i)
                i = i + 1
            Loop
            ' Selecting these indexes fires the month and year handlers, which write the initial
            ' expiry text.
            Me.cboMonth.SelectedIndex = 0
            Me.cboYear.SelectedIndex = 0
            Me.cboPayVia.SelectedIndex = 0
            ' A purpose already chosen before Load is kept.
            If (Me.cboPaymentFor.Text = "") Then Me.cboPaymentFor.SelectedIndex = 0
            Me.PopulateBankInfo()
            Me.PopulateCreditCardInfo()

            Me.RefreshDetails(True)
            Me.chkSaveBankInfo.Checked = True
            Me.chkSaveCreditCard.Checked = True
            Dim strPayTo As String = "Example Payment Co., Inc." & vbNewLine
            strPayTo = strPayTo & "C/O: Payment Processing Department" & vbNewLine
            strPayTo = strPayTo & "100 Example Street" & vbNewLine
            strPayTo = strPayTo & "Suite 1" & vbNewLine
            strPayTo = strPayTo & "Sampletown, ST 00000"
            Me.lblPayTo.Text = strPayTo

            ' This overwrites the check-out text that RefreshDetails just set.
            Me.lblMakeCheckOut.Text = "Make the check out in the amount of: Example Payment Co., Inc."
            Me.lblWarning.Text = "*** NOTE: Be sure to include your account number (" & AcctNo & ") and your phone number on your check or money order!"
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "Internal Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Flow: validate, confirm, fill CardData or CheckData, call ProcessPayment, then act on the
    ''' status. The early exits reset the cursor themselves, because they skip the reset at the end
    ''' of the method.
    ''' </summary>
    Private Sub btnProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProcess.Click
        Me.Cursor = Cursors.AppStarting
        Dim pf As New PF_Results
        Dim bSuccess As Boolean
        bSuccess = False
        Try
            Dim oProc As New Process
            Dim decAmount As Single = Unformat(Me.txtTotal.Text)
            ' Uses banker's rounding to cents, e.g. 2.125 rounds to 2.12 and 2.135 rounds to 2.14.
            decAmount = Math.Round(decAmount, 2, MidpointRounding.ToEven)

            ' Validation runs before any prompt, so a failure never shows the confirmation dialog.
            If (Me.Validation = True) Then
                ' For "Other" the prompt shows a fixed description in place of the payment type
                ' name.
                If (Me.cboPaymentFor.Text = "Other") Then
                    If (Me.cboPayVia.Text = "Credit Card") Then
                        If (MessageBox.Show("Are you sure you wish to make a payment on your " & Me.cboNewCCCardType.Text & " for the amount of " & decAmount.ToString("C2") & " for <UNKNOWN>?", "Confirm Payment", MessageBoxButtons.YesNo, _
                            MessageBoxIcon.Question) = Windows.Forms.DialogResult.No) Then
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If
                    Else
                        If (MessageBox.Show("Are you sure you wish to make a electronic check payment for the amount of " & decAmount.ToString("C2") & " for <UNKNOWN>?", "Confirm Payment", MessageBoxButtons.YesNo, _
                            MessageBoxIcon.Question) = Windows.Forms.DialogResult.No) Then
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If
                    End If
                Else
                    ' Every pay method other than Credit Card, Mail Check included, takes the
                    ' check wording here and the check path below.
                    If (Me.cboPayVia.Text = "Credit Card") Then
                        If (MessageBox.Show("Are you sure you wish to make a payment on your " & Me.cboNewCCCardType.Text & " for the amount of " & decAmount.ToString("C2") & " for " & Me.cboPaymentFor.Text & "?", "Confirm Payment", MessageBoxButtons.YesNo, _
                            MessageBoxIcon.Question) = Windows.Forms.DialogResult.No) Then
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If
                    Else
                        If (MessageBox.Show("Are you sure you wish to make a electronic check payment for the amount of " & decAmount.ToString("C2") & " for " & Me.cboPaymentFor.Text & "?", "Confirm Payment", MessageBoxButtons.YesNo, _
                            MessageBoxIcon.Question) = Windows.Forms.DialogResult.No) Then
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If
                    End If
                End If

                ' Both data objects are always created and passed; PayMeth tells ProcessPayment
                ' which one is filled.
                Dim AccountInfo As New AccountInfo()
                Dim CardData As New CardData()
                Dim CheckData As New CheckData()
                AccountInfo.AccountNumber = AcctNo
                Dim PayMeth As PaymentMethods
                If (Me.cboPayVia.Text = "Credit Card") Then
                    ' A card type text that matches none of these leaves CardType at its default
                    ' value.
                    Select Case Me.cboNewCCCardType.Text
                        Case "Visa"
                            CardData.CardType = CardTypes.VISA
                        Case "MasterCard"
                            CardData.CardType = CardTypes.MC
                        Case "Discover"
                            CardData.CardType = CardTypes.DISC
                        Case "American Express"
                            CardData.CardType = CardTypes.AMEX
                    End Select
                    CardData.ChargeAmount = Round(decAmount, 2)
                    CardData.CardHolderName = Me.txtNewCCName.Text
                    CardData.BillingAddress = Me.txtNewCCAddress.Text
                    CardData.BillingCity = Me.txtNewCCCity.Text
                    CardData.BillingState = Me.txtNewCCState.Text
                    CardData.BillingZip = Me.txtNewCCZip.Text
                    ' Strips the mask dashes before converting, e.g. "4111-1111-1111-1234" becomes
                    ' 4111111111111234, which fits a Long. Masked or other non-digit text makes
                    ' CLng throw, and the outer handler reports it.
                    If (Me.ActualCCNumber <> "") Then
                        CardData.CardNumber = CLng(Me.ActualCCNumber.Replace("-", ""))
                    Else

                        CardData.CardNumber = CLng(Me.txtNewCCNumber.Text.Replace("-", ""))
                    End If
                    CardData.CardExpDate = Me.txtNewCCExpireDate.Text
                    CardData.CardCVVCode = Me.txtNewCCCode.Text
                    CardData.EmailAddress = Me.txtEmailTo.Text
                    PayMeth = PaymentMethods.CreditCard
                Else
                    CheckData.CheckingAccountName = Me.txtBankCheckName.Text
                    CheckData.RoutingNumber = Me.txtBankRoutingNo.Text
                    CheckData.AccountNumber = Me.txtBankAccountNo.Text
                    CheckData.BillingAddress = ""
                    CheckData.BillingCity = ""
                    CheckData.BillingState = ""
                    CheckData.BillingZip = ""
                    CheckData.CheckNumber = ""
                    CheckData.CheckType = CheckTypes.CompanyCheck
                    CheckData.AccountType = AccountTypes.Checking
                    CheckData.AuthType = 0
                    CheckData.EntryClass = EntryClasses.CCD
                    CheckData.ChargeAmount = Unformat(decAmount)
                    CheckData.ReferenceNo = ""
                    CheckData.EmailAddress = Me.txtEmailTo.Text
                    PayMeth = PaymentMethods.Check
                End If
                ' Any purpose other than the two cases below keeps the TagsAndLiens default and an
                ' empty description.
                Dim payType As BelleRio.PaymentTypes = BelleRio.PaymentTypes.TagsAndLiens
                Dim PaymentDesc As String = ""
                Select Case Me.cboPaymentFor.Text
                    Case "Temp Tags & Lien Credits"
                        payType = BelleRio.PaymentTypes.TagsAndLiens
                        PaymentDesc = "Temp Tags & Lien Credits"
                    Case "Other"
                        payType = BelleRio.PaymentTypes.Other
                        PaymentDesc = "<UNKNOWN>"
                End Select

                ' The five quantity fields are sent as whole numbers alongside the rounded amount.
                pf = oProc.ProcessPayment(PayMeth, AccountInfo, CardData, CheckData, payType, decAmount, "Temp Tags & Lien Credits", PaymentDesc, Convert.ToInt32(Me.txtPODCar.Value), Convert.ToInt32(Me.txtPODMC.Value), Convert.ToInt32(Me.txtREG.Value), Convert.ToInt32(Me.txtXFER.Value), Convert.ToInt32(Me.txtELT.Value))
                ' "A" is the only status treated as success; any other status shows the card error
                ' message, even for a check.
                If (pf.Overview_TransactionStatus = "A") Then
                    ' Details are saved or cleared only after a successful payment, so a failed
                    ' attempt leaves the stored data untouched.
                    If (Me.chkSaveCreditCard.Checked = True) Then
                        SaveCreditCardInfo()
                    Else
                        ClearCreditCardInfo()
                    End If
                    If (Me.chkSaveBankInfo.Checked = True) Then
                        SaveBankInfo()
                    Else
                        ClearBankInfo()
                    End If
                    Select Case Me.cboPaymentFor.Text
                        Case "Temp Tags & Lien Credits"
                            MessageBox.Show("Your order has been placed successfully!", "Tag/Lien Purchase Successfully", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            frmAutoETag.UpdateLabels()
                        Case "Other"
                            MessageBox.Show("Payment Posted Successfully!" & vbNewLine & "Please contact Example Payment Co. with your authorization code: " & pf.Overview_AuthCode, "Other Purchase", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End Select
                    If MessageBox.Show("Would you like to print a receipt for this transaction?", "Print Recceipt", _
                    MessageBoxButtons.YesNo, _
                    MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        ' Names and values are parallel ten-element arrays, and entry i of one
                        ' pairs with entry i of the other.
                        Dim str(9) As String
                        Dim strVal(9) As String
                        str(0) = "ReceiptFor"
                        str(1) = "PaidVia"
                        str(2) = "AuthNo"
                        str(3) = "Payment"
                        str(4) = "Balance"
                        str(5) = "Description"
                        str(6) = "ReceiptDate"
                        str(7) = "Notes"
                        str(8) = "OrderID"
                        str(9) = "InvoiceNo"
                        strVal(0) = Me.cboPaymentFor.Text
                        strVal(1) = Me.cboPayVia.Text
                        ' IIf evaluates both branches before choosing, and "N/A" replaces a
                        ' missing value.
                        strVal(2) = IIf(IsNothing(pf.Overview_AuthCode), "N/A", pf.Overview_AuthCode)
                        strVal(3) = IIf(IsNothing(pf.CurrentTotals_Total), "N/A", pf.CurrentTotals_Total)
                        strVal(4) = (0.0).ToString("C2")
                        strVal(5) = PaymentDesc
                        strVal(6) = Today()
                        strVal(7) = "Thank you for purchasing from Example Payment Co.!"
                        strVal(8) = IIf(IsNothing(pf.Overview_OrderID), "N/A", pf.Overview_OrderID)
                        strVal(9) = pf.ExtraData_InvoiceNo.ToString
                        PrintDSReceipt(str, strVal)
                    End If
                    Me.Cursor = Cursors.Default
                    If (Me.CloseAfterPayment = True) Then
                        Me.DialogResult = Windows.Forms.DialogResult.Yes
                    Else
                        Me.RefreshDetails(True)
                    End If
                Else
                    MessageBox.Show("The card did not process properly." + vbNewLine + "The error returned was: " + pf.CardProcResp_CcReturnMsg + vbNewLine + vbNewLine + "Please verify the information and try again.", "Error Processing Card", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Catch ex As Exception
            ' pf exists from the start of the method, so a server error text reported by the
            ' processor takes priority over the raw exception.
            If (pf.ExtraData_ServerError <> "") Then
                MessageBox.Show(pf.ExtraData_ServerError)
            Else
                MessageBox.Show(ex.ToString, "Internal Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Shows only the group for the chosen pay method; unlisted text leaves visibility as it is.
    ''' </summary>
    Private Sub cboPayVia_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPayVia.SelectedIndexChanged
        Try
            Select Case Me.cboPayVia.Text
                Case "Credit Card"
                    Me.grpECheck.Visible = False
                    Me.grpCheck.Visible = False
                    Me.grpCreditCard.Visible = True
                Case "Electronic Check"
                    Me.grpECheck.Visible = True
                    Me.grpCheck.Visible = False
                    Me.grpCreditCard.Visible = False
                Case "Mail Check"
                    Me.grpECheck.Visible = False
                    Me.grpCheck.Visible = True
                    Me.grpCreditCard.Visible = False
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "Internal Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Me.RefreshDetails(True)
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "Internal Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dtExpirationDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Rebuilds the expiry as month plus two-digit year, e.g. month "07" and year "2031" give
    ''' "07/31". The year handler below does the same, so changing either combo updates it.
    ''' </summary>
    Private Sub cboMonth_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMonth.SelectedValueChanged
        Try
            If (Me.cboYear.Text.Length > 0) Then
                Me.txtNewCCExpireDate.Text = Me.cboMonth.Text & "/" & Me.cboYear.Text.Substring(2)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "Internal Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cboYear_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboYear.SelectedIndexChanged
        Try
            If (Me.cboYear.Text.Length > 0) Then
                Me.txtNewCCExpireDate.Text = Me.cboMonth.Text & "/" & Me.cboYear.Text.Substring(2)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "Internal Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Changing the purpose resets the details through RefreshDetails.
    ''' </summary>
    Private Sub cboPaymentFor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPaymentFor.SelectedIndexChanged
        Me.RefreshDetails(True)
    End Sub


    ''' <summary>
    ''' On focus, the currency formatting is stripped and the whole value selected, with bInternal
    ''' raised so change handlers ignore the edit.
    ''' </summary>
    Private Sub txtPayAmount_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        bInternal = True
        sender.Text = Unformat(sender.Text)
        sender.SelectionStart = 0
        sender.SelectionLength = sender.Text.Length
        bInternal = False
    End Sub

    ''' <summary>
    ''' bInternal stays raised from key down until the matching key up, so change handlers skip user
    ''' keystrokes in progress.
    ''' </summary>
    Private Sub txtPayAmount_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        bInternal = True
    End Sub

    Private Sub txtPayAmount_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        bInternal = False
    End Sub

    ''' <summary>
    ''' American Express uses a 4-6-5 grouping (15 digits), any other named type uses 4-4-4-4 (16
    ''' digits), and no type removes the mask.
    ''' </summary>
    Private Sub cboNewCCCardType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboNewCCCardType.SelectedIndexChanged
        Select Case Me.cboNewCCCardType.Text
            Case "American Express"
                Me.txtNewCCNumber.Mask = "0000-000000-00000"
            Case ""
                Me.txtNewCCNumber.Mask = ""
            Case Else
                Me.txtNewCCNumber.Mask = "0000-0000-0000-0000"
        End Select
    End Sub

    ''' <summary>
    ''' Places the caret at the start so masked input fills from the first position.
    ''' </summary>
    Private Sub txtNewCCNumber_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNewCCNumber.GotFocus
        Me.txtNewCCNumber.SelectionStart = 0
    End Sub

    Private Sub cboOther_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Recalculates only for user changes, not while the form is setting values itself.
        If Not (bInternal) Then
            Me.RefreshDetails(True)
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
            Help.ShowHelp(Me, "http://www.help.example", "MakePayment")
    End Sub

    ''' <summary>
    ''' Prices the order at 5 for each unit of txtPODCar and txtPODMC, 2 for each txtREG, and 4 each
    ''' for txtXFER and txtELT. A flat 5 shipping charge applies when either of the first two is
    ''' above zero. E.g. 2 txtPODCar and 1 txtREG give a subtotal of 10 + 2 = $12.00 and a total of
    ''' $17.00.
    ''' </summary>
    Private Sub txtPODCar_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPODCar.ValueChanged, txtPODMC.ValueChanged, txtREG.ValueChanged, txtXFER.ValueChanged, txtELT.ValueChanged

        Dim dPoD As Double = Convert.ToDouble(5D * (Me.txtPODCar.Value + Me.txtPODMC.Value))
        Dim dReg As Double = Convert.ToDouble(2D * (Me.txtREG.Value))
        Dim dXfer As Double = Convert.ToDouble(4D * (Me.txtXFER.Value))
        Dim dElt As Double = Convert.ToDouble(4D * (Me.txtELT.Value))
        Me.txtSubTotal.Text = (dPoD + dReg + dXfer + dElt).ToString("C2")
        If ((Me.txtPODCar.Value > 0) Or (Me.txtPODMC.Value > 0)) Then
            'Multiple Tag Shipping
            Me.txtShipping.Text = (5.0).ToString("C2")
        Else
            Me.txtShipping.Text = (0.0).ToString("C2")
        End If

        ' Shipping is read back from its displayed text, so the total uses exactly the amount
        ' shown.
        Dim dShipping As Double = Unformat(Me.txtShipping.Text)
        Me.txtTotal.Text = (dPoD + dReg + dXfer + dElt + dShipping).ToString("C2")
    End Sub
End Class
