<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMakePayment
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMakePayment))
        Me.cboPayVia = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnProcess = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboPaymentFor = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.grpCreditCard = New System.Windows.Forms.GroupBox()
        Me.txtNewCCNumber = New System.Windows.Forms.MaskedTextBox()
        Me.cboYear = New System.Windows.Forms.ComboBox()
        Me.cboMonth = New System.Windows.Forms.ComboBox()
        Me.chkSaveCreditCard = New System.Windows.Forms.CheckBox()
        Me.lblNewCCCode = New System.Windows.Forms.Label()
        Me.cboNewCCCardType = New System.Windows.Forms.ComboBox()
        Me.lblNewCCExpireDate = New System.Windows.Forms.Label()
        Me.txtNewCCCode = New System.Windows.Forms.TextBox()
        Me.txtNewCCExpireDate = New System.Windows.Forms.TextBox()
        Me.lblNewCCNumber = New System.Windows.Forms.Label()
        Me.txtNewCCZip = New System.Windows.Forms.TextBox()
        Me.txtNewCCState = New System.Windows.Forms.TextBox()
        Me.lblNewCCCityStateZip = New System.Windows.Forms.Label()
        Me.txtNewCCCity = New System.Windows.Forms.TextBox()
        Me.lblNewCCAddress = New System.Windows.Forms.Label()
        Me.txtNewCCAddress = New System.Windows.Forms.TextBox()
        Me.lblNewCCName = New System.Windows.Forms.Label()
        Me.txtNewCCName = New System.Windows.Forms.TextBox()
        Me.lblNewCCCardType = New System.Windows.Forms.Label()
        Me.grpCheck = New System.Windows.Forms.GroupBox()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.lblMakeCheckOut = New System.Windows.Forms.Label()
        Me.lblPayTo = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.tt1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.txtBankAccountNo = New System.Windows.Forms.TextBox()
        Me.txtBankRoutingNo = New System.Windows.Forms.TextBox()
        Me.txtBankCheckName = New System.Windows.Forms.TextBox()
        Me.txtEmailTo = New System.Windows.Forms.TextBox()
        Me.lblRetention = New System.Windows.Forms.Label()
        Me.grpECheck = New System.Windows.Forms.GroupBox()
        Me.chkSaveBankInfo = New System.Windows.Forms.CheckBox()
        Me.lblBankAccountNo = New System.Windows.Forms.Label()
        Me.lblBankRoutingNo = New System.Windows.Forms.Label()
        Me.lblBankCheckName = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtSubTotal = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtShipping = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtTotal = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtPODCar = New System.Windows.Forms.NumericUpDown()
        Me.txtPODMC = New System.Windows.Forms.NumericUpDown()
        Me.txtREG = New System.Windows.Forms.NumericUpDown()
        Me.txtXFER = New System.Windows.Forms.NumericUpDown()
        Me.txtELT = New System.Windows.Forms.NumericUpDown()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.grpCreditCard.SuspendLayout()
        Me.grpCheck.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpECheck.SuspendLayout()
        CType(Me.txtPODCar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPODMC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtREG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtXFER, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtELT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cboPayVia
        '
        Me.cboPayVia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPayVia.FormattingEnabled = True
        Me.cboPayVia.Items.AddRange(New Object() {"Credit Card", "Electronic Check", "Mail Check"})
        Me.cboPayVia.Location = New System.Drawing.Point(270, 80)
        Me.cboPayVia.Margin = New System.Windows.Forms.Padding(4)
        Me.cboPayVia.Name = "cboPayVia"
        Me.cboPayVia.Size = New System.Drawing.Size(193, 24)
        Me.cboPayVia.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 81)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(129, 17)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Make Payment Via:"
        '
        'btnProcess
        '
        Me.btnProcess.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold)
        Me.btnProcess.ForeColor = System.Drawing.Color.Red
        Me.btnProcess.Location = New System.Drawing.Point(428, 613)
        Me.btnProcess.Margin = New System.Windows.Forms.Padding(4)
        Me.btnProcess.Name = "btnProcess"
        Me.btnProcess.Size = New System.Drawing.Size(100, 28)
        Me.btnProcess.TabIndex = 20
        Me.btnProcess.Text = "Process"
        Me.btnProcess.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.CausesValidation = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(8, 613)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(100, 28)
        Me.btnCancel.TabIndex = 23
        Me.btnCancel.Text = "Close"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(4, 50)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(130, 17)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "Make Payment For:"
        '
        'cboPaymentFor
        '
        Me.cboPaymentFor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPaymentFor.FormattingEnabled = True
        Me.cboPaymentFor.Items.AddRange(New Object() {"Temp Tags & Lien Credits"})
        Me.cboPaymentFor.Location = New System.Drawing.Point(270, 47)
        Me.cboPaymentFor.Margin = New System.Windows.Forms.Padding(4)
        Me.cboPaymentFor.Name = "cboPaymentFor"
        Me.cboPaymentFor.Size = New System.Drawing.Size(193, 24)
        Me.cboPaymentFor.TabIndex = 1
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.Location = New System.Drawing.Point(5, 114)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(112, 17)
        Me.Label9.TabIndex = 522
        Me.Label9.Text = "Paper Car Tags:"
        '
        'grpCreditCard
        '
        Me.grpCreditCard.Controls.Add(Me.txtNewCCNumber)
        Me.grpCreditCard.Controls.Add(Me.cboYear)
        Me.grpCreditCard.Controls.Add(Me.cboMonth)
        Me.grpCreditCard.Controls.Add(Me.chkSaveCreditCard)
        Me.grpCreditCard.Controls.Add(Me.lblNewCCCode)
        Me.grpCreditCard.Controls.Add(Me.cboNewCCCardType)
        Me.grpCreditCard.Controls.Add(Me.lblNewCCExpireDate)
        Me.grpCreditCard.Controls.Add(Me.txtNewCCCode)
        Me.grpCreditCard.Controls.Add(Me.txtNewCCExpireDate)
        Me.grpCreditCard.Controls.Add(Me.lblNewCCNumber)
        Me.grpCreditCard.Controls.Add(Me.txtNewCCZip)
        Me.grpCreditCard.Controls.Add(Me.txtNewCCState)
        Me.grpCreditCard.Controls.Add(Me.lblNewCCCityStateZip)
        Me.grpCreditCard.Controls.Add(Me.txtNewCCCity)
        Me.grpCreditCard.Controls.Add(Me.lblNewCCAddress)
        Me.grpCreditCard.Controls.Add(Me.txtNewCCAddress)
        Me.grpCreditCard.Controls.Add(Me.lblNewCCName)
        Me.grpCreditCard.Controls.Add(Me.txtNewCCName)
        Me.grpCreditCard.Controls.Add(Me.lblNewCCCardType)
        Me.grpCreditCard.Location = New System.Drawing.Point(8, 340)
        Me.grpCreditCard.Margin = New System.Windows.Forms.Padding(4)
        Me.grpCreditCard.Name = "grpCreditCard"
        Me.grpCreditCard.Padding = New System.Windows.Forms.Padding(4)
        Me.grpCreditCard.Size = New System.Drawing.Size(528, 224)
        Me.grpCreditCard.TabIndex = 6
        Me.grpCreditCard.TabStop = False
        Me.grpCreditCard.Text = "Payment via Credit Card"
        '
        'txtNewCCNumber
        '
        Me.txtNewCCNumber.CutCopyMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.txtNewCCNumber.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtNewCCNumber.Location = New System.Drawing.Point(178, 137)
        Me.txtNewCCNumber.Name = "txtNewCCNumber"
        Me.txtNewCCNumber.Size = New System.Drawing.Size(176, 22)
        Me.txtNewCCNumber.TabIndex = 14
        '
        'cboYear
        '
        Me.cboYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboYear.FormattingEnabled = True
        Me.cboYear.Location = New System.Drawing.Point(253, 164)
        Me.cboYear.Margin = New System.Windows.Forms.Padding(4)
        Me.cboYear.Name = "cboYear"
        Me.cboYear.Size = New System.Drawing.Size(101, 24)
        Me.cboYear.TabIndex = 16
        '
        'cboMonth
        '
        Me.cboMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMonth.FormattingEnabled = True
        Me.cboMonth.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12"})
        Me.cboMonth.Location = New System.Drawing.Point(178, 164)
        Me.cboMonth.Margin = New System.Windows.Forms.Padding(4)
        Me.cboMonth.Name = "cboMonth"
        Me.cboMonth.Size = New System.Drawing.Size(67, 24)
        Me.cboMonth.TabIndex = 15
        '
        'chkSaveCreditCard
        '
        Me.chkSaveCreditCard.AutoSize = True
        Me.chkSaveCreditCard.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSaveCreditCard.ForeColor = System.Drawing.Color.Blue
        Me.chkSaveCreditCard.Location = New System.Drawing.Point(285, 193)
        Me.chkSaveCreditCard.Margin = New System.Windows.Forms.Padding(4)
        Me.chkSaveCreditCard.Name = "chkSaveCreditCard"
        Me.chkSaveCreditCard.Size = New System.Drawing.Size(229, 21)
        Me.chkSaveCreditCard.TabIndex = 18
        Me.chkSaveCreditCard.Text = "Save my credit card information"
        Me.chkSaveCreditCard.UseVisualStyleBackColor = True
        '
        'lblNewCCCode
        '
        Me.lblNewCCCode.AutoSize = True
        Me.lblNewCCCode.Location = New System.Drawing.Point(5, 197)
        Me.lblNewCCCode.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNewCCCode.Name = "lblNewCCCode"
        Me.lblNewCCCode.Size = New System.Drawing.Size(72, 17)
        Me.lblNewCCCode.TabIndex = 524
        Me.lblNewCCCode.Text = "CVV Code"
        '
        'cboNewCCCardType
        '
        Me.cboNewCCCardType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNewCCCardType.FormattingEnabled = True
        Me.cboNewCCCardType.Items.AddRange(New Object() {"American Express", "Discover", "MasterCard", "Visa"})
        Me.cboNewCCCardType.Location = New System.Drawing.Point(176, 25)
        Me.cboNewCCCardType.Margin = New System.Windows.Forms.Padding(4)
        Me.cboNewCCCardType.Name = "cboNewCCCardType"
        Me.cboNewCCCardType.Size = New System.Drawing.Size(177, 24)
        Me.cboNewCCCardType.TabIndex = 8
        '
        'lblNewCCExpireDate
        '
        Me.lblNewCCExpireDate.AutoSize = True
        Me.lblNewCCExpireDate.Location = New System.Drawing.Point(5, 170)
        Me.lblNewCCExpireDate.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNewCCExpireDate.Name = "lblNewCCExpireDate"
        Me.lblNewCCExpireDate.Size = New System.Drawing.Size(104, 17)
        Me.lblNewCCExpireDate.TabIndex = 515
        Me.lblNewCCExpireDate.Text = "Expiration Date"
        '
        'txtNewCCCode
        '
        Me.txtNewCCCode.Location = New System.Drawing.Point(176, 193)
        Me.txtNewCCCode.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNewCCCode.MaxLength = 4
        Me.txtNewCCCode.Name = "txtNewCCCode"
        Me.txtNewCCCode.Size = New System.Drawing.Size(97, 22)
        Me.txtNewCCCode.TabIndex = 17
        Me.txtNewCCCode.Tag = "lblNewCCCode"
        '
        'txtNewCCExpireDate
        '
        Me.txtNewCCExpireDate.Location = New System.Drawing.Point(415, 137)
        Me.txtNewCCExpireDate.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNewCCExpireDate.Name = "txtNewCCExpireDate"
        Me.txtNewCCExpireDate.Size = New System.Drawing.Size(97, 22)
        Me.txtNewCCExpireDate.TabIndex = 522
        Me.txtNewCCExpireDate.Tag = "lblNewCCExpireDate"
        Me.txtNewCCExpireDate.Visible = False
        '
        'lblNewCCNumber
        '
        Me.lblNewCCNumber.AutoSize = True
        Me.lblNewCCNumber.Location = New System.Drawing.Point(5, 142)
        Me.lblNewCCNumber.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNewCCNumber.Name = "lblNewCCNumber"
        Me.lblNewCCNumber.Size = New System.Drawing.Size(96, 17)
        Me.lblNewCCNumber.TabIndex = 514
        Me.lblNewCCNumber.Tag = "lblNewCCNumber"
        Me.lblNewCCNumber.Text = "Card Number:"
        '
        'txtNewCCZip
        '
        Me.txtNewCCZip.Location = New System.Drawing.Point(423, 111)
        Me.txtNewCCZip.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNewCCZip.Name = "txtNewCCZip"
        Me.txtNewCCZip.Size = New System.Drawing.Size(89, 22)
        Me.txtNewCCZip.TabIndex = 13
        Me.txtNewCCZip.Tag = "lblNewCCCityStateZip"
        '
        'txtNewCCState
        '
        Me.txtNewCCState.Location = New System.Drawing.Point(360, 111)
        Me.txtNewCCState.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNewCCState.Name = "txtNewCCState"
        Me.txtNewCCState.Size = New System.Drawing.Size(53, 22)
        Me.txtNewCCState.TabIndex = 12
        Me.txtNewCCState.Tag = "lblNewCCCityStateZip"
        '
        'lblNewCCCityStateZip
        '
        Me.lblNewCCCityStateZip.AutoSize = True
        Me.lblNewCCCityStateZip.Location = New System.Drawing.Point(5, 114)
        Me.lblNewCCCityStateZip.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNewCCCityStateZip.Name = "lblNewCCCityStateZip"
        Me.lblNewCCCityStateZip.Size = New System.Drawing.Size(145, 17)
        Me.lblNewCCCityStateZip.TabIndex = 512
        Me.lblNewCCCityStateZip.Text = "Billing City, State, Zip:"
        '
        'txtNewCCCity
        '
        Me.txtNewCCCity.Location = New System.Drawing.Point(176, 111)
        Me.txtNewCCCity.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNewCCCity.Name = "txtNewCCCity"
        Me.txtNewCCCity.Size = New System.Drawing.Size(177, 22)
        Me.txtNewCCCity.TabIndex = 11
        Me.txtNewCCCity.Tag = "lblNewCCCityStateZip"
        '
        'lblNewCCAddress
        '
        Me.lblNewCCAddress.AutoSize = True
        Me.lblNewCCAddress.Location = New System.Drawing.Point(5, 87)
        Me.lblNewCCAddress.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNewCCAddress.Name = "lblNewCCAddress"
        Me.lblNewCCAddress.Size = New System.Drawing.Size(105, 17)
        Me.lblNewCCAddress.TabIndex = 511
        Me.lblNewCCAddress.Text = "Billing Address:"
        '
        'txtNewCCAddress
        '
        Me.txtNewCCAddress.Location = New System.Drawing.Point(176, 84)
        Me.txtNewCCAddress.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNewCCAddress.Name = "txtNewCCAddress"
        Me.txtNewCCAddress.Size = New System.Drawing.Size(336, 22)
        Me.txtNewCCAddress.TabIndex = 10
        Me.txtNewCCAddress.Tag = "lblNewCCAddress"
        '
        'lblNewCCName
        '
        Me.lblNewCCName.AutoSize = True
        Me.lblNewCCName.Location = New System.Drawing.Point(4, 62)
        Me.lblNewCCName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNewCCName.Name = "lblNewCCName"
        Me.lblNewCCName.Size = New System.Drawing.Size(123, 17)
        Me.lblNewCCName.TabIndex = 510
        Me.lblNewCCName.Text = "Cardholder Name:"
        '
        'txtNewCCName
        '
        Me.txtNewCCName.Location = New System.Drawing.Point(176, 58)
        Me.txtNewCCName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNewCCName.Name = "txtNewCCName"
        Me.txtNewCCName.Size = New System.Drawing.Size(337, 22)
        Me.txtNewCCName.TabIndex = 9
        Me.txtNewCCName.Tag = "lblNewCCName"
        '
        'lblNewCCCardType
        '
        Me.lblNewCCCardType.AutoSize = True
        Me.lblNewCCCardType.Location = New System.Drawing.Point(5, 28)
        Me.lblNewCCCardType.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNewCCCardType.Name = "lblNewCCCardType"
        Me.lblNewCCCardType.Size = New System.Drawing.Size(78, 17)
        Me.lblNewCCCardType.TabIndex = 508
        Me.lblNewCCCardType.Text = "Card Type:"
        '
        'grpCheck
        '
        Me.grpCheck.Controls.Add(Me.lblWarning)
        Me.grpCheck.Controls.Add(Me.lblMakeCheckOut)
        Me.grpCheck.Controls.Add(Me.lblPayTo)
        Me.grpCheck.Controls.Add(Me.Label11)
        Me.grpCheck.Location = New System.Drawing.Point(8, 340)
        Me.grpCheck.Margin = New System.Windows.Forms.Padding(4)
        Me.grpCheck.Name = "grpCheck"
        Me.grpCheck.Padding = New System.Windows.Forms.Padding(4)
        Me.grpCheck.Size = New System.Drawing.Size(528, 224)
        Me.grpCheck.TabIndex = 524
        Me.grpCheck.TabStop = False
        Me.grpCheck.Text = "Payment via Check"
        '
        'lblWarning
        '
        Me.lblWarning.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWarning.ForeColor = System.Drawing.Color.Red
        Me.lblWarning.Location = New System.Drawing.Point(9, 177)
        Me.lblWarning.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(503, 43)
        Me.lblWarning.TabIndex = 3
        Me.lblWarning.Text = "*** NOTE: Be sure to include your account number (123456789) on your check!"
        Me.lblWarning.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMakeCheckOut
        '
        Me.lblMakeCheckOut.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMakeCheckOut.Location = New System.Drawing.Point(6, 154)
        Me.lblMakeCheckOut.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMakeCheckOut.Name = "lblMakeCheckOut"
        Me.lblMakeCheckOut.Size = New System.Drawing.Size(517, 18)
        Me.lblMakeCheckOut.TabIndex = 2
        Me.lblMakeCheckOut.Text = "Make the check out in the amount of: $0.00"
        Me.lblMakeCheckOut.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblPayTo
        '
        Me.lblPayTo.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPayTo.ForeColor = System.Drawing.Color.Blue
        Me.lblPayTo.Location = New System.Drawing.Point(9, 44)
        Me.lblPayTo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPayTo.Name = "lblPayTo"
        Me.lblPayTo.Size = New System.Drawing.Size(503, 97)
        Me.lblPayTo.TabIndex = 1
        Me.lblPayTo.Text = "Example Payment Co., Inc."
        Me.lblPayTo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(37, 22)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(406, 17)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "To pay by check, please make out your check to the following:"
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Blue
        Me.Label12.Location = New System.Drawing.Point(4, 9)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(539, 18)
        Me.Label12.TabIndex = 527
        Me.Label12.Text = "*** All payments are secured via 128-bit digital encryption ***"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tt1
        '
        Me.tt1.IsBalloon = True
        Me.tt1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.tt1.ToolTipTitle = "What's This?"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        Me.ErrorProvider1.Icon = CType(resources.GetObject("ErrorProvider1.Icon"), System.Drawing.Icon)
        '
        'txtBankAccountNo
        '
        Me.txtBankAccountNo.Location = New System.Drawing.Point(175, 133)
        Me.txtBankAccountNo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtBankAccountNo.Name = "txtBankAccountNo"
        Me.txtBankAccountNo.Size = New System.Drawing.Size(177, 22)
        Me.txtBankAccountNo.TabIndex = 9
        Me.txtBankAccountNo.Tag = "lblNewCCCityStateZip"
        '
        'txtBankRoutingNo
        '
        Me.txtBankRoutingNo.Location = New System.Drawing.Point(175, 106)
        Me.txtBankRoutingNo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtBankRoutingNo.MaxLength = 9
        Me.txtBankRoutingNo.Name = "txtBankRoutingNo"
        Me.txtBankRoutingNo.Size = New System.Drawing.Size(177, 22)
        Me.txtBankRoutingNo.TabIndex = 8
        Me.txtBankRoutingNo.Tag = "lblNewCCAddress"
        '
        'txtBankCheckName
        '
        Me.txtBankCheckName.Location = New System.Drawing.Point(175, 80)
        Me.txtBankCheckName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtBankCheckName.Name = "txtBankCheckName"
        Me.txtBankCheckName.Size = New System.Drawing.Size(336, 22)
        Me.txtBankCheckName.TabIndex = 7
        Me.txtBankCheckName.Tag = "lblNewCCName"
        '
        'txtEmailTo
        '
        Me.txtEmailTo.Location = New System.Drawing.Point(179, 572)
        Me.txtEmailTo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEmailTo.Name = "txtEmailTo"
        Me.txtEmailTo.Size = New System.Drawing.Size(340, 22)
        Me.txtEmailTo.TabIndex = 19
        '
        'lblRetention
        '
        Me.lblRetention.AutoSize = True
        Me.lblRetention.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRetention.ForeColor = System.Drawing.Color.Blue
        Me.lblRetention.Location = New System.Drawing.Point(5, 143)
        Me.lblRetention.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRetention.Name = "lblRetention"
        Me.lblRetention.Size = New System.Drawing.Size(158, 17)
        Me.lblRetention.TabIndex = 529
        Me.lblRetention.Text = "Paper Motorcycle Tags:"
        Me.lblRetention.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'grpECheck
        '
        Me.grpECheck.Controls.Add(Me.chkSaveBankInfo)
        Me.grpECheck.Controls.Add(Me.lblBankAccountNo)
        Me.grpECheck.Controls.Add(Me.txtBankAccountNo)
        Me.grpECheck.Controls.Add(Me.lblBankRoutingNo)
        Me.grpECheck.Controls.Add(Me.txtBankRoutingNo)
        Me.grpECheck.Controls.Add(Me.lblBankCheckName)
        Me.grpECheck.Controls.Add(Me.txtBankCheckName)
        Me.grpECheck.Location = New System.Drawing.Point(8, 340)
        Me.grpECheck.Margin = New System.Windows.Forms.Padding(4)
        Me.grpECheck.Name = "grpECheck"
        Me.grpECheck.Padding = New System.Windows.Forms.Padding(4)
        Me.grpECheck.Size = New System.Drawing.Size(528, 224)
        Me.grpECheck.TabIndex = 6
        Me.grpECheck.TabStop = False
        Me.grpECheck.Text = "Payment via Electronic Check"
        '
        'chkSaveBankInfo
        '
        Me.chkSaveBankInfo.AutoSize = True
        Me.chkSaveBankInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSaveBankInfo.ForeColor = System.Drawing.Color.Blue
        Me.chkSaveBankInfo.Location = New System.Drawing.Point(175, 165)
        Me.chkSaveBankInfo.Margin = New System.Windows.Forms.Padding(4)
        Me.chkSaveBankInfo.Name = "chkSaveBankInfo"
        Me.chkSaveBankInfo.Size = New System.Drawing.Size(193, 21)
        Me.chkSaveBankInfo.TabIndex = 16
        Me.chkSaveBankInfo.Text = "Save my bank information"
        Me.chkSaveBankInfo.UseVisualStyleBackColor = True
        '
        'lblBankAccountNo
        '
        Me.lblBankAccountNo.AutoSize = True
        Me.lblBankAccountNo.Location = New System.Drawing.Point(4, 136)
        Me.lblBankAccountNo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBankAccountNo.Name = "lblBankAccountNo"
        Me.lblBankAccountNo.Size = New System.Drawing.Size(117, 17)
        Me.lblBankAccountNo.TabIndex = 512
        Me.lblBankAccountNo.Text = "Account Number:"
        '
        'lblBankRoutingNo
        '
        Me.lblBankRoutingNo.AutoSize = True
        Me.lblBankRoutingNo.Location = New System.Drawing.Point(4, 109)
        Me.lblBankRoutingNo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBankRoutingNo.Name = "lblBankRoutingNo"
        Me.lblBankRoutingNo.Size = New System.Drawing.Size(115, 17)
        Me.lblBankRoutingNo.TabIndex = 511
        Me.lblBankRoutingNo.Text = "Routing Number:"
        '
        'lblBankCheckName
        '
        Me.lblBankCheckName.AutoSize = True
        Me.lblBankCheckName.Location = New System.Drawing.Point(3, 84)
        Me.lblBankCheckName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBankCheckName.Name = "lblBankCheckName"
        Me.lblBankCheckName.Size = New System.Drawing.Size(112, 17)
        Me.lblBankCheckName.TabIndex = 510
        Me.lblBankCheckName.Text = "Name on Check:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 576)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(119, 17)
        Me.Label2.TabIndex = 533
        Me.Label2.Tag = ""
        Me.Label2.Text = "Email Receipt To:"
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(222, 613)
        Me.btnHelp.Margin = New System.Windows.Forms.Padding(4)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(100, 28)
        Me.btnHelp.TabIndex = 21
        Me.btnHelp.Text = "Help"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(5, 174)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(255, 17)
        Me.Label3.TabIndex = 534
        Me.Label3.Text = "Register Paper Tag Bought From DMV:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(4, 205)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(259, 17)
        Me.Label4.TabIndex = 535
        Me.Label4.Text = "Transfer Customer's Existing Metal Tag:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(5, 236)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(178, 17)
        Me.Label5.TabIndex = 538
        Me.Label5.Text = "Electronic Liens and Titles:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtSubTotal
        '
        Me.txtSubTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSubTotal.Location = New System.Drawing.Point(82, 292)
        Me.txtSubTotal.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSubTotal.Name = "txtSubTotal"
        Me.txtSubTotal.ReadOnly = True
        Me.txtSubTotal.Size = New System.Drawing.Size(99, 23)
        Me.txtSubTotal.TabIndex = 543
        Me.txtSubTotal.Text = "$0.00"
        Me.txtSubTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(5, 295)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(69, 17)
        Me.Label6.TabIndex = 542
        Me.Label6.Text = "SubTotal:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtShipping
        '
        Me.txtShipping.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtShipping.Location = New System.Drawing.Point(268, 292)
        Me.txtShipping.Margin = New System.Windows.Forms.Padding(4)
        Me.txtShipping.Name = "txtShipping"
        Me.txtShipping.ReadOnly = True
        Me.txtShipping.Size = New System.Drawing.Size(99, 23)
        Me.txtShipping.TabIndex = 545
        Me.txtShipping.Text = "$0.00"
        Me.txtShipping.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Red
        Me.Label7.Location = New System.Drawing.Point(191, 295)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(67, 17)
        Me.Label7.TabIndex = 544
        Me.Label7.Text = "Shipping:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtTotal
        '
        Me.txtTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotal.Location = New System.Drawing.Point(429, 292)
        Me.txtTotal.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.ReadOnly = True
        Me.txtTotal.Size = New System.Drawing.Size(99, 23)
        Me.txtTotal.TabIndex = 547
        Me.txtTotal.Text = "$0.00"
        Me.txtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Red
        Me.Label10.Location = New System.Drawing.Point(375, 295)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(44, 17)
        Me.Label10.TabIndex = 546
        Me.Label10.Text = "Total:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtPODCar
        '
        Me.txtPODCar.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPODCar.Location = New System.Drawing.Point(271, 113)
        Me.txtPODCar.Name = "txtPODCar"
        Me.txtPODCar.Size = New System.Drawing.Size(99, 22)
        Me.txtPODCar.TabIndex = 548
        Me.txtPODCar.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPODMC
        '
        Me.txtPODMC.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPODMC.Location = New System.Drawing.Point(271, 143)
        Me.txtPODMC.Name = "txtPODMC"
        Me.txtPODMC.Size = New System.Drawing.Size(99, 22)
        Me.txtPODMC.TabIndex = 549
        Me.txtPODMC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtREG
        '
        Me.txtREG.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtREG.Location = New System.Drawing.Point(271, 173)
        Me.txtREG.Name = "txtREG"
        Me.txtREG.Size = New System.Drawing.Size(99, 22)
        Me.txtREG.TabIndex = 550
        Me.txtREG.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtXFER
        '
        Me.txtXFER.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtXFER.Location = New System.Drawing.Point(270, 204)
        Me.txtXFER.Name = "txtXFER"
        Me.txtXFER.Size = New System.Drawing.Size(99, 22)
        Me.txtXFER.TabIndex = 551
        Me.txtXFER.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtELT
        '
        Me.txtELT.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtELT.Location = New System.Drawing.Point(271, 235)
        Me.txtELT.Name = "txtELT"
        Me.txtELT.Size = New System.Drawing.Size(99, 22)
        Me.txtELT.TabIndex = 552
        Me.txtELT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(377, 115)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(89, 17)
        Me.Label13.TabIndex = 553
        Me.Label13.Text = "($5.00 each)"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(377, 145)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(89, 17)
        Me.Label14.TabIndex = 554
        Me.Label14.Text = "($5.00 each)"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(377, 175)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(89, 17)
        Me.Label15.TabIndex = 555
        Me.Label15.Text = "($2.00 each)"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(377, 206)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(89, 17)
        Me.Label16.TabIndex = 556
        Me.Label16.Text = "($4.00 each)"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(377, 237)
        Me.Label17.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(89, 17)
        Me.Label17.TabIndex = 557
        Me.Label17.Text = "($4.00 each)"
        '
        'frmMakePayment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(544, 654)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txtELT)
        Me.Controls.Add(Me.txtXFER)
        Me.Controls.Add(Me.txtREG)
        Me.Controls.Add(Me.txtPODMC)
        Me.Controls.Add(Me.txtPODCar)
        Me.Controls.Add(Me.txtTotal)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtShipping)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtSubTotal)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtEmailTo)
        Me.Controls.Add(Me.lblRetention)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.cboPaymentFor)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnProcess)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboPayVia)
        Me.Controls.Add(Me.grpCreditCard)
        Me.Controls.Add(Me.grpCheck)
        Me.Controls.Add(Me.grpECheck)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(10, 504)
        Me.Name = "frmMakePayment"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Make Payment"
        Me.grpCreditCard.ResumeLayout(False)
        Me.grpCreditCard.PerformLayout()
        Me.grpCheck.ResumeLayout(False)
        Me.grpCheck.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpECheck.ResumeLayout(False)
        Me.grpECheck.PerformLayout()
        CType(Me.txtPODCar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPODMC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtREG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtXFER, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtELT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboPayVia As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnProcess As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cboPaymentFor As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents grpCreditCard As System.Windows.Forms.GroupBox
    Friend WithEvents chkSaveCreditCard As System.Windows.Forms.CheckBox
    Friend WithEvents lblNewCCCode As System.Windows.Forms.Label
    Friend WithEvents cboNewCCCardType As System.Windows.Forms.ComboBox
    Friend WithEvents lblNewCCExpireDate As System.Windows.Forms.Label
    Friend WithEvents txtNewCCCode As System.Windows.Forms.TextBox
    Friend WithEvents txtNewCCExpireDate As System.Windows.Forms.TextBox
    Friend WithEvents lblNewCCNumber As System.Windows.Forms.Label
    Friend WithEvents txtNewCCZip As System.Windows.Forms.TextBox
    Friend WithEvents txtNewCCState As System.Windows.Forms.TextBox
    Friend WithEvents lblNewCCCityStateZip As System.Windows.Forms.Label
    Friend WithEvents txtNewCCCity As System.Windows.Forms.TextBox
    Friend WithEvents lblNewCCAddress As System.Windows.Forms.Label
    Friend WithEvents txtNewCCAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblNewCCName As System.Windows.Forms.Label
    Friend WithEvents txtNewCCName As System.Windows.Forms.TextBox
    Friend WithEvents lblNewCCCardType As System.Windows.Forms.Label
    Friend WithEvents grpCheck As System.Windows.Forms.GroupBox
    Friend WithEvents lblPayTo As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblMakeCheckOut As System.Windows.Forms.Label
    Friend WithEvents lblWarning As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cboYear As System.Windows.Forms.ComboBox
    Friend WithEvents cboMonth As System.Windows.Forms.ComboBox
    Friend WithEvents tt1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtNewCCNumber As System.Windows.Forms.MaskedTextBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents lblRetention As System.Windows.Forms.Label
    Friend WithEvents grpECheck As System.Windows.Forms.GroupBox
    Friend WithEvents chkSaveBankInfo As System.Windows.Forms.CheckBox
    Friend WithEvents lblBankAccountNo As System.Windows.Forms.Label
    Friend WithEvents txtBankAccountNo As System.Windows.Forms.TextBox
    Friend WithEvents lblBankRoutingNo As System.Windows.Forms.Label
    Friend WithEvents txtBankRoutingNo As System.Windows.Forms.TextBox
    Friend WithEvents lblBankCheckName As System.Windows.Forms.Label
    Friend WithEvents txtBankCheckName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtEmailTo As System.Windows.Forms.TextBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtTotal As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtShipping As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtSubTotal As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtELT As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtXFER As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtREG As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtPODMC As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtPODCar As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
End Class
