Partial Class frmAutoETag
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAutoETag))
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.g1 = New System.Windows.Forms.GroupBox()
        Me.chkPrintPaperTag = New System.Windows.Forms.CheckBox()
        Me.txtTitleNo = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.lblXFER = New System.Windows.Forms.Label()
        Me.chkTransfer = New System.Windows.Forms.CheckBox()
        Me.btnOrderNow2 = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.chkRegisterOnly = New System.Windows.Forms.CheckBox()
        Me.lblReg = New System.Windows.Forms.Label()
        Me.lblPOD = New System.Windows.Forms.Label()
        Me.optCompany = New System.Windows.Forms.RadioButton()
        Me.optIndividual = New System.Windows.Forms.RadioButton()
        Me.txtVINSearch = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtDLSearch = New System.Windows.Forms.TextBox()
        Me.lblDLNumber = New System.Windows.Forms.Label()
        Me.g2 = New System.Windows.Forms.GroupBox()
        Me.dtEffectiveDate = New System.Windows.Forms.DateTimePicker()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cboNewUsed = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtPolicyNo = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cboInsuranceType = New System.Windows.Forms.ComboBox()
        Me.cboInsuranceCompany = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtCM = New System.Windows.Forms.TextBox()
        Me.lblCM = New System.Windows.Forms.Label()
        Me.txtHP = New System.Windows.Forms.TextBox()
        Me.lblHP = New System.Windows.Forms.Label()
        Me.txtLength = New System.Windows.Forms.TextBox()
        Me.lblLength = New System.Windows.Forms.Label()
        Me.txtTagNo = New System.Windows.Forms.TextBox()
        Me.lblTagNo = New System.Windows.Forms.Label()
        Me.txtDOB = New System.Windows.Forms.TextBox()
        Me.txtGVW = New System.Windows.Forms.TextBox()
        Me.lblGVW = New System.Windows.Forms.Label()
        Me.txtNetWeight = New System.Windows.Forms.TextBox()
        Me.lblNetWeight = New System.Windows.Forms.Label()
        Me.cboState = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cboCounty = New System.Windows.Forms.ComboBox()
        Me.cboType = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtAddressNo = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cboSex = New System.Windows.Forms.ComboBox()
        Me.cboSuffix = New System.Windows.Forms.ComboBox()
        Me.cboColor = New System.Windows.Forms.ComboBox()
        Me.cboBody = New System.Windows.Forms.ComboBox()
        Me.cboMake = New System.Windows.Forms.ComboBox()
        Me.txtAddress = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtZip = New System.Windows.Forms.TextBox()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblColor = New System.Windows.Forms.Label()
        Me.txtYear = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtLast = New System.Windows.Forms.TextBox()
        Me.txtMiddle = New System.Windows.Forms.TextBox()
        Me.txtFirst = New System.Windows.Forms.TextBox()
        Me.lblName = New System.Windows.Forms.Label()
        Me.txtCustomerNumber = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtVINNumber = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtDLNumber = New System.Windows.Forms.TextBox()
        Me.lblIDName = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFind = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFindCompanyByName = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFindCustomerByName = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPrintBlankReg = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPrintReports = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuImportData = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTools = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuViewTags = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPrintOrderForm = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMakePayment = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.VisitWwwbellazocomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.Support4075632820ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDebug = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAppDebug = New System.Windows.Forms.ToolStripMenuItem()
        Me.g3 = New System.Windows.Forms.GroupBox()
        Me.txtReceived = New System.Windows.Forms.TextBox()
        Me.txtSent = New System.Windows.Forms.TextBox()
        Me.g4 = New System.Windows.Forms.GroupBox()
        Me.lblXFER2 = New System.Windows.Forms.Label()
        Me.btnOrderNow = New System.Windows.Forms.Button()
        Me.lblReg2 = New System.Windows.Forms.Label()
        Me.lblPOD2 = New System.Windows.Forms.Label()
        Me.chkPreview = New System.Windows.Forms.CheckBox()
        Me.lblTagIssued = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnPrintRegistration = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.lblClickHere = New System.Windows.Forms.Label()
        Me.StatesBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.p1 = New System.Windows.Forms.ProgressBar()
        Me.lblp1 = New System.Windows.Forms.Label()
        Me.g1.SuspendLayout()
        Me.g2.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.g3.SuspendLayout()
        Me.g4.SuspendLayout()
        CType(Me.StatesBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnNext
        '
        Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNext.Location = New System.Drawing.Point(394, 512)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(75, 23)
        Me.btnNext.TabIndex = 4
        Me.btnNext.Text = "Next >>"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(203, 512)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnBack
        '
        Me.btnBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnBack.Location = New System.Drawing.Point(4, 512)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(75, 23)
        Me.btnBack.TabIndex = 6
        Me.btnBack.Text = "<< Back"
        Me.btnBack.UseVisualStyleBackColor = True
        '
        'g1
        '
        Me.g1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.g1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.g1.Controls.Add(Me.chkPrintPaperTag)
        Me.g1.Controls.Add(Me.txtTitleNo)
        Me.g1.Controls.Add(Me.Label21)
        Me.g1.Controls.Add(Me.lblXFER)
        Me.g1.Controls.Add(Me.chkTransfer)
        Me.g1.Controls.Add(Me.btnOrderNow2)
        Me.g1.Controls.Add(Me.Label13)
        Me.g1.Controls.Add(Me.chkRegisterOnly)
        Me.g1.Controls.Add(Me.lblReg)
        Me.g1.Controls.Add(Me.lblPOD)
        Me.g1.Controls.Add(Me.optCompany)
        Me.g1.Controls.Add(Me.optIndividual)
        Me.g1.Controls.Add(Me.txtVINSearch)
        Me.g1.Controls.Add(Me.Label2)
        Me.g1.Controls.Add(Me.txtDLSearch)
        Me.g1.Controls.Add(Me.lblDLNumber)
        Me.g1.Location = New System.Drawing.Point(7, 27)
        Me.g1.Name = "g1"
        Me.g1.Size = New System.Drawing.Size(465, 479)
        Me.g1.TabIndex = 7
        Me.g1.TabStop = False
        Me.g1.Tag = "0"
        '
        'chkPrintPaperTag
        '
        Me.chkPrintPaperTag.AutoSize = True
        Me.chkPrintPaperTag.Checked = True
        Me.chkPrintPaperTag.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPrintPaperTag.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPrintPaperTag.ForeColor = System.Drawing.Color.Black
        Me.chkPrintPaperTag.Location = New System.Drawing.Point(160, 201)
        Me.chkPrintPaperTag.Name = "chkPrintPaperTag"
        Me.chkPrintPaperTag.Size = New System.Drawing.Size(152, 24)
        Me.chkPrintPaperTag.TabIndex = 20
        Me.chkPrintPaperTag.Text = "Print Paper Tag"
        Me.chkPrintPaperTag.UseVisualStyleBackColor = True
        '
        'txtTitleNo
        '
        Me.txtTitleNo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtTitleNo.Location = New System.Drawing.Point(209, 160)
        Me.txtTitleNo.MaxLength = 21
        Me.txtTitleNo.Name = "txtTitleNo"
        Me.txtTitleNo.Size = New System.Drawing.Size(134, 20)
        Me.txtTitleNo.TabIndex = 19
        Me.txtTitleNo.TabStop = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(72, 163)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(113, 13)
        Me.Label21.TabIndex = 18
        Me.Label21.Text = "Title Number (optional)"
        '
        'lblXFER
        '
        Me.lblXFER.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblXFER.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblXFER.Location = New System.Drawing.Point(2, 379)
        Me.lblXFER.Name = "lblXFER"
        Me.lblXFER.Size = New System.Drawing.Size(459, 17)
        Me.lblXFER.TabIndex = 17
        Me.lblXFER.Text = "Remaining Plates Available:"
        Me.lblXFER.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkTransfer
        '
        Me.chkTransfer.AutoSize = True
        Me.chkTransfer.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTransfer.ForeColor = System.Drawing.Color.DarkViolet
        Me.chkTransfer.Location = New System.Drawing.Point(113, 241)
        Me.chkTransfer.Name = "chkTransfer"
        Me.chkTransfer.Size = New System.Drawing.Size(247, 24)
        Me.chkTransfer.TabIndex = 16
        Me.chkTransfer.Text = "Transfer Existing Metal Tag"
        Me.chkTransfer.UseVisualStyleBackColor = True
        '
        'btnOrderNow2
        '
        Me.btnOrderNow2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOrderNow2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOrderNow2.ForeColor = System.Drawing.Color.Red
        Me.btnOrderNow2.Location = New System.Drawing.Point(113, 423)
        Me.btnOrderNow2.Name = "btnOrderNow2"
        Me.btnOrderNow2.Size = New System.Drawing.Size(233, 28)
        Me.btnOrderNow2.TabIndex = 15
        Me.btnOrderNow2.Text = "Order More Tags Now!"
        Me.btnOrderNow2.UseVisualStyleBackColor = True
        Me.btnOrderNow2.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Yellow
        Me.Label13.Location = New System.Drawing.Point(72, 65)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(346, 16)
        Me.Label13.TabIndex = 13
        Me.Label13.Text = "(If not FL Drivers License Number LEAVE BLANK)"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'chkRegisterOnly
        '
        Me.chkRegisterOnly.AutoSize = True
        Me.chkRegisterOnly.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRegisterOnly.ForeColor = System.Drawing.Color.Green
        Me.chkRegisterOnly.Location = New System.Drawing.Point(66, 276)
        Me.chkRegisterOnly.Name = "chkRegisterOnly"
        Me.chkRegisterOnly.Size = New System.Drawing.Size(347, 24)
        Me.chkRegisterOnly.TabIndex = 12
        Me.chkRegisterOnly.Text = "Register Paper Plate Bought From DMV"
        Me.chkRegisterOnly.UseVisualStyleBackColor = True
        '
        'lblReg
        '
        Me.lblReg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReg.ForeColor = System.Drawing.Color.Blue
        Me.lblReg.Location = New System.Drawing.Point(2, 351)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(459, 17)
        Me.lblReg.TabIndex = 11
        Me.lblReg.Text = "Remaining Plates Available:"
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPOD
        '
        Me.lblPOD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPOD.ForeColor = System.Drawing.Color.Red
        Me.lblPOD.Location = New System.Drawing.Point(2, 321)
        Me.lblPOD.Name = "lblPOD"
        Me.lblPOD.Size = New System.Drawing.Size(459, 17)
        Me.lblPOD.TabIndex = 10
        Me.lblPOD.Text = "Remaining Plates Available:"
        Me.lblPOD.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'optCompany
        '
        Me.optCompany.AutoSize = True
        Me.optCompany.Location = New System.Drawing.Point(273, 37)
        Me.optCompany.Name = "optCompany"
        Me.optCompany.Size = New System.Drawing.Size(69, 17)
        Me.optCompany.TabIndex = 9
        Me.optCompany.Text = "Company"
        Me.optCompany.UseVisualStyleBackColor = True
        '
        'optIndividual
        '
        Me.optIndividual.AutoSize = True
        Me.optIndividual.Checked = True
        Me.optIndividual.Location = New System.Drawing.Point(75, 37)
        Me.optIndividual.Name = "optIndividual"
        Me.optIndividual.Size = New System.Drawing.Size(70, 17)
        Me.optIndividual.TabIndex = 8
        Me.optIndividual.TabStop = True
        Me.optIndividual.Text = "Individual"
        Me.optIndividual.UseVisualStyleBackColor = True
        '
        'txtVINSearch
        '
        Me.txtVINSearch.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtVINSearch.Location = New System.Drawing.Point(210, 134)
        Me.txtVINSearch.MaxLength = 21
        Me.txtVINSearch.Name = "txtVINSearch"
        Me.txtVINSearch.Size = New System.Drawing.Size(134, 20)
        Me.txtVINSearch.TabIndex = 7
        Me.txtVINSearch.Text = "1ABCD23E4FG567890"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(73, 137)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "VIN Number"
        '
        'txtDLSearch
        '
        Me.txtDLSearch.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDLSearch.Location = New System.Drawing.Point(210, 91)
        Me.txtDLSearch.MaxLength = 13
        Me.txtDLSearch.Name = "txtDLSearch"
        Me.txtDLSearch.Size = New System.Drawing.Size(134, 20)
        Me.txtDLSearch.TabIndex = 5
        Me.txtDLSearch.Text = "A123456789012"
        '
        'lblDLNumber
        '
        Me.lblDLNumber.AutoSize = True
        Me.lblDLNumber.Location = New System.Drawing.Point(73, 94)
        Me.lblDLNumber.Name = "lblDLNumber"
        Me.lblDLNumber.Size = New System.Drawing.Size(130, 13)
        Me.lblDLNumber.TabIndex = 4
        Me.lblDLNumber.Text = "FL Driver License Number"
        '
        'g2
        '
        Me.g2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.g2.BackColor = System.Drawing.SystemColors.ControlDark
        Me.g2.Controls.Add(Me.dtEffectiveDate)
        Me.g2.Controls.Add(Me.Label20)
        Me.g2.Controls.Add(Me.cboNewUsed)
        Me.g2.Controls.Add(Me.Label19)
        Me.g2.Controls.Add(Me.txtPolicyNo)
        Me.g2.Controls.Add(Me.Label4)
        Me.g2.Controls.Add(Me.GroupBox2)
        Me.g2.Controls.Add(Me.cboInsuranceType)
        Me.g2.Controls.Add(Me.cboInsuranceCompany)
        Me.g2.Controls.Add(Me.Label17)
        Me.g2.Controls.Add(Me.Label18)
        Me.g2.Controls.Add(Me.txtCM)
        Me.g2.Controls.Add(Me.lblCM)
        Me.g2.Controls.Add(Me.txtHP)
        Me.g2.Controls.Add(Me.lblHP)
        Me.g2.Controls.Add(Me.txtLength)
        Me.g2.Controls.Add(Me.lblLength)
        Me.g2.Controls.Add(Me.txtTagNo)
        Me.g2.Controls.Add(Me.lblTagNo)
        Me.g2.Controls.Add(Me.txtDOB)
        Me.g2.Controls.Add(Me.txtGVW)
        Me.g2.Controls.Add(Me.lblGVW)
        Me.g2.Controls.Add(Me.txtNetWeight)
        Me.g2.Controls.Add(Me.lblNetWeight)
        Me.g2.Controls.Add(Me.cboState)
        Me.g2.Controls.Add(Me.Label16)
        Me.g2.Controls.Add(Me.cboCounty)
        Me.g2.Controls.Add(Me.cboType)
        Me.g2.Controls.Add(Me.Label1)
        Me.g2.Controls.Add(Me.txtAddressNo)
        Me.g2.Controls.Add(Me.GroupBox1)
        Me.g2.Controls.Add(Me.cboSex)
        Me.g2.Controls.Add(Me.cboSuffix)
        Me.g2.Controls.Add(Me.cboColor)
        Me.g2.Controls.Add(Me.cboBody)
        Me.g2.Controls.Add(Me.cboMake)
        Me.g2.Controls.Add(Me.txtAddress)
        Me.g2.Controls.Add(Me.Label15)
        Me.g2.Controls.Add(Me.txtZip)
        Me.g2.Controls.Add(Me.txtCity)
        Me.g2.Controls.Add(Me.Label14)
        Me.g2.Controls.Add(Me.lblColor)
        Me.g2.Controls.Add(Me.txtYear)
        Me.g2.Controls.Add(Me.Label12)
        Me.g2.Controls.Add(Me.Label11)
        Me.g2.Controls.Add(Me.Label10)
        Me.g2.Controls.Add(Me.Label9)
        Me.g2.Controls.Add(Me.Label8)
        Me.g2.Controls.Add(Me.Label7)
        Me.g2.Controls.Add(Me.txtLast)
        Me.g2.Controls.Add(Me.txtMiddle)
        Me.g2.Controls.Add(Me.txtFirst)
        Me.g2.Controls.Add(Me.lblName)
        Me.g2.Controls.Add(Me.txtCustomerNumber)
        Me.g2.Controls.Add(Me.Label5)
        Me.g2.Controls.Add(Me.txtVINNumber)
        Me.g2.Controls.Add(Me.Label3)
        Me.g2.Controls.Add(Me.txtDLNumber)
        Me.g2.Controls.Add(Me.lblIDName)
        Me.g2.Location = New System.Drawing.Point(7, 27)
        Me.g2.Name = "g2"
        Me.g2.Size = New System.Drawing.Size(465, 479)
        Me.g2.TabIndex = 8
        Me.g2.TabStop = False
        Me.g2.Tag = "1"
        Me.g2.Text = "Results"
        '
        'dtEffectiveDate
        '
        Me.dtEffectiveDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtEffectiveDate.Location = New System.Drawing.Point(353, 53)
        Me.dtEffectiveDate.Name = "dtEffectiveDate"
        Me.dtEffectiveDate.Size = New System.Drawing.Size(101, 20)
        Me.dtEffectiveDate.TabIndex = 68
        Me.dtEffectiveDate.TabStop = False
        Me.dtEffectiveDate.Visible = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(271, 54)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(81, 15)
        Me.Label20.TabIndex = 67
        Me.Label20.Text = "Effective Date"
        Me.Label20.Visible = False
        '
        'cboNewUsed
        '
        Me.cboNewUsed.DisplayMember = "ColorValue"
        Me.cboNewUsed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNewUsed.FormattingEnabled = True
        Me.cboNewUsed.Items.AddRange(New Object() {"USED", "NEW"})
        Me.cboNewUsed.Location = New System.Drawing.Point(332, 231)
        Me.cboNewUsed.Name = "cboNewUsed"
        Me.cboNewUsed.Size = New System.Drawing.Size(121, 21)
        Me.cboNewUsed.TabIndex = 65
        Me.cboNewUsed.Tag = "New / Used"
        Me.cboNewUsed.Visible = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(273, 234)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(59, 13)
        Me.Label19.TabIndex = 66
        Me.Label19.Text = "New/Used"
        Me.Label19.Visible = False
        '
        'txtPolicyNo
        '
        Me.txtPolicyNo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPolicyNo.Location = New System.Drawing.Point(113, 441)
        Me.txtPolicyNo.Name = "txtPolicyNo"
        Me.txtPolicyNo.Size = New System.Drawing.Size(102, 20)
        Me.txtPolicyNo.TabIndex = 27
        Me.txtPolicyNo.Tag = "=Policy Number"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 444)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(75, 13)
        Me.Label4.TabIndex = 64
        Me.Label4.Text = "Policy Number"
        '
        'GroupBox2
        '
        Me.GroupBox2.Location = New System.Drawing.Point(9, 394)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(448, 8)
        Me.GroupBox2.TabIndex = 62
        Me.GroupBox2.TabStop = False
        '
        'cboInsuranceType
        '
        Me.cboInsuranceType.DisplayMember = "ColorValue"
        Me.cboInsuranceType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInsuranceType.FormattingEnabled = True
        Me.cboInsuranceType.Location = New System.Drawing.Point(332, 441)
        Me.cboInsuranceType.Name = "cboInsuranceType"
        Me.cboInsuranceType.Size = New System.Drawing.Size(121, 21)
        Me.cboInsuranceType.TabIndex = 28
        Me.cboInsuranceType.Tag = "=Insurance Type"
        '
        'cboInsuranceCompany
        '
        Me.cboInsuranceCompany.DisplayMember = "MakeValue"
        Me.cboInsuranceCompany.FormattingEnabled = True
        Me.cboInsuranceCompany.Location = New System.Drawing.Point(113, 414)
        Me.cboInsuranceCompany.Name = "cboInsuranceCompany"
        Me.cboInsuranceCompany.Size = New System.Drawing.Size(341, 21)
        Me.cboInsuranceCompany.TabIndex = 26
        Me.cboInsuranceCompany.Tag = "=Insurance Company"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(273, 444)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(48, 13)
        Me.Label17.TabIndex = 59
        Me.Label17.Text = "Ins Type"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(6, 417)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(101, 13)
        Me.Label18.TabIndex = 58
        Me.Label18.Text = "Insurance Company"
        '
        'txtCM
        '
        Me.txtCM.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCM.Location = New System.Drawing.Point(416, 363)
        Me.txtCM.MaxLength = 4
        Me.txtCM.Name = "txtCM"
        Me.txtCM.Size = New System.Drawing.Size(38, 20)
        Me.txtCM.TabIndex = 25
        '
        'lblCM
        '
        Me.lblCM.AutoSize = True
        Me.lblCM.Location = New System.Drawing.Point(321, 366)
        Me.lblCM.Name = "lblCM"
        Me.lblCM.Size = New System.Drawing.Size(92, 13)
        Me.lblCM.TabIndex = 57
        Me.lblCM.Text = "Cubic Centimeters"
        '
        'txtHP
        '
        Me.txtHP.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtHP.Location = New System.Drawing.Point(134, 363)
        Me.txtHP.MaxLength = 4
        Me.txtHP.Name = "txtHP"
        Me.txtHP.Size = New System.Drawing.Size(54, 20)
        Me.txtHP.TabIndex = 23
        '
        'lblHP
        '
        Me.lblHP.AutoSize = True
        Me.lblHP.Location = New System.Drawing.Point(6, 366)
        Me.lblHP.Name = "lblHP"
        Me.lblHP.Size = New System.Drawing.Size(103, 13)
        Me.lblHP.TabIndex = 55
        Me.lblHP.Text = "Braking Horsepower"
        '
        'txtLength
        '
        Me.txtLength.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtLength.Location = New System.Drawing.Point(261, 363)
        Me.txtLength.MaxLength = 3
        Me.txtLength.Name = "txtLength"
        Me.txtLength.Size = New System.Drawing.Size(54, 20)
        Me.txtLength.TabIndex = 24
        '
        'lblLength
        '
        Me.lblLength.AutoSize = True
        Me.lblLength.Location = New System.Drawing.Point(192, 366)
        Me.lblLength.Name = "lblLength"
        Me.lblLength.Size = New System.Drawing.Size(67, 13)
        Me.lblLength.TabIndex = 53
        Me.lblLength.Text = "Length (feet)"
        '
        'txtTagNo
        '
        Me.txtTagNo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtTagNo.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTagNo.ForeColor = System.Drawing.Color.Red
        Me.txtTagNo.Location = New System.Drawing.Point(354, 28)
        Me.txtTagNo.MaxLength = 10
        Me.txtTagNo.Name = "txtTagNo"
        Me.txtTagNo.Size = New System.Drawing.Size(99, 21)
        Me.txtTagNo.TabIndex = 1
        Me.txtTagNo.Visible = False
        '
        'lblTagNo
        '
        Me.lblTagNo.AutoSize = True
        Me.lblTagNo.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTagNo.ForeColor = System.Drawing.Color.Red
        Me.lblTagNo.Location = New System.Drawing.Point(271, 31)
        Me.lblTagNo.Name = "lblTagNo"
        Me.lblTagNo.Size = New System.Drawing.Size(75, 15)
        Me.lblTagNo.TabIndex = 51
        Me.lblTagNo.Text = "Tag Number"
        Me.lblTagNo.Visible = False
        '
        'txtDOB
        '
        Me.txtDOB.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDOB.Location = New System.Drawing.Point(353, 103)
        Me.txtDOB.Name = "txtDOB"
        Me.txtDOB.Size = New System.Drawing.Size(101, 20)
        Me.txtDOB.TabIndex = 8
        Me.txtDOB.Tag = "+Customers Date of Birth"
        '
        'txtGVW
        '
        Me.txtGVW.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtGVW.Location = New System.Drawing.Point(332, 337)
        Me.txtGVW.MaxLength = 6
        Me.txtGVW.Name = "txtGVW"
        Me.txtGVW.Size = New System.Drawing.Size(122, 20)
        Me.txtGVW.TabIndex = 22
        Me.txtGVW.Tag = ""
        '
        'lblGVW
        '
        Me.lblGVW.AutoSize = True
        Me.lblGVW.Location = New System.Drawing.Point(279, 340)
        Me.lblGVW.Name = "lblGVW"
        Me.lblGVW.Size = New System.Drawing.Size(33, 13)
        Me.lblGVW.TabIndex = 48
        Me.lblGVW.Text = "GVW"
        '
        'txtNetWeight
        '
        Me.txtNetWeight.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtNetWeight.Location = New System.Drawing.Point(134, 337)
        Me.txtNetWeight.MaxLength = 6
        Me.txtNetWeight.Name = "txtNetWeight"
        Me.txtNetWeight.Size = New System.Drawing.Size(142, 20)
        Me.txtNetWeight.TabIndex = 21
        '
        'lblNetWeight
        '
        Me.lblNetWeight.AutoSize = True
        Me.lblNetWeight.Location = New System.Drawing.Point(6, 340)
        Me.lblNetWeight.Name = "lblNetWeight"
        Me.lblNetWeight.Size = New System.Drawing.Size(61, 13)
        Me.lblNetWeight.TabIndex = 46
        Me.lblNetWeight.Text = "Net Weight"
        '
        'cboState
        '
        Me.cboState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboState.FormattingEnabled = True
        Me.cboState.Location = New System.Drawing.Point(252, 156)
        Me.cboState.Name = "cboState"
        Me.cboState.Size = New System.Drawing.Size(121, 21)
        Me.cboState.TabIndex = 12
        Me.cboState.Tag = "Customers State"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(6, 184)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(40, 13)
        Me.Label16.TabIndex = 43
        Me.Label16.Text = "County"
        '
        'cboCounty
        '
        Me.cboCounty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCounty.FormattingEnabled = True
        Me.cboCounty.Location = New System.Drawing.Point(134, 181)
        Me.cboCounty.Name = "cboCounty"
        Me.cboCounty.Size = New System.Drawing.Size(180, 21)
        Me.cboCounty.TabIndex = 14
        '
        'cboType
        '
        Me.cboType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboType.FormattingEnabled = True
        Me.cboType.Location = New System.Drawing.Point(134, 310)
        Me.cboType.Name = "cboType"
        Me.cboType.Size = New System.Drawing.Size(142, 21)
        Me.cboType.TabIndex = 20
        Me.cboType.Tag = "Vehicle Type"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 313)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 13)
        Me.Label1.TabIndex = 41
        Me.Label1.Text = "Type"
        '
        'txtAddressNo
        '
        Me.txtAddressNo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAddressNo.Location = New System.Drawing.Point(134, 130)
        Me.txtAddressNo.Name = "txtAddressNo"
        Me.txtAddressNo.Size = New System.Drawing.Size(81, 20)
        Me.txtAddressNo.TabIndex = 9
        Me.txtAddressNo.Tag = ""
        Me.txtAddressNo.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(11, 217)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(448, 8)
        Me.GroupBox1.TabIndex = 39
        Me.GroupBox1.TabStop = False
        '
        'cboSex
        '
        Me.cboSex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSex.FormattingEnabled = True
        Me.cboSex.Items.AddRange(New Object() {"", "M", "F"})
        Me.cboSex.Location = New System.Drawing.Point(274, 103)
        Me.cboSex.Name = "cboSex"
        Me.cboSex.Size = New System.Drawing.Size(40, 21)
        Me.cboSex.TabIndex = 7
        Me.cboSex.Tag = "+Customers Sex"
        '
        'cboSuffix
        '
        Me.cboSuffix.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSuffix.FormattingEnabled = True
        Me.cboSuffix.Items.AddRange(New Object() {"", "1", "2", "3", "4", "5", "6", "J", "S"})
        Me.cboSuffix.Location = New System.Drawing.Point(134, 103)
        Me.cboSuffix.Name = "cboSuffix"
        Me.cboSuffix.Size = New System.Drawing.Size(81, 21)
        Me.cboSuffix.Sorted = True
        Me.cboSuffix.TabIndex = 6
        '
        'cboColor
        '
        Me.cboColor.DisplayMember = "ColorValue"
        Me.cboColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboColor.FormattingEnabled = True
        Me.cboColor.Location = New System.Drawing.Point(333, 283)
        Me.cboColor.Name = "cboColor"
        Me.cboColor.Size = New System.Drawing.Size(121, 21)
        Me.cboColor.TabIndex = 19
        Me.cboColor.Tag = ""
        '
        'cboBody
        '
        Me.cboBody.DisplayMember = "BodyValue"
        Me.cboBody.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBody.FormattingEnabled = True
        Me.cboBody.Location = New System.Drawing.Point(134, 283)
        Me.cboBody.Name = "cboBody"
        Me.cboBody.Size = New System.Drawing.Size(142, 21)
        Me.cboBody.TabIndex = 18
        Me.cboBody.Tag = "Vehicle Body"
        '
        'cboMake
        '
        Me.cboMake.DisplayMember = "MakeValue"
        Me.cboMake.FormattingEnabled = True
        Me.cboMake.Location = New System.Drawing.Point(274, 257)
        Me.cboMake.Name = "cboMake"
        Me.cboMake.Size = New System.Drawing.Size(180, 21)
        Me.cboMake.TabIndex = 17
        Me.cboMake.Tag = "Vehicle Make"
        '
        'txtAddress
        '
        Me.txtAddress.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAddress.Location = New System.Drawing.Point(134, 130)
        Me.txtAddress.MaxLength = 30
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(320, 20)
        Me.txtAddress.TabIndex = 10
        Me.txtAddress.Tag = "Customers Address"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(6, 133)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(92, 13)
        Me.Label15.TabIndex = 31
        Me.Label15.Text = "Customer Address"
        '
        'txtZip
        '
        Me.txtZip.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtZip.Location = New System.Drawing.Point(379, 155)
        Me.txtZip.MaxLength = 5
        Me.txtZip.Name = "txtZip"
        Me.txtZip.Size = New System.Drawing.Size(75, 20)
        Me.txtZip.TabIndex = 13
        Me.txtZip.Tag = "Customers Zip Code"
        '
        'txtCity
        '
        Me.txtCity.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCity.Location = New System.Drawing.Point(134, 155)
        Me.txtCity.MaxLength = 30
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(112, 20)
        Me.txtCity.TabIndex = 11
        Me.txtCity.Tag = "Customers City"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(6, 158)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(76, 13)
        Me.Label14.TabIndex = 27
        Me.Label14.Text = "City, State, Zip"
        '
        'lblColor
        '
        Me.lblColor.AutoSize = True
        Me.lblColor.Location = New System.Drawing.Point(279, 286)
        Me.lblColor.Name = "lblColor"
        Me.lblColor.Size = New System.Drawing.Size(31, 13)
        Me.lblColor.TabIndex = 26
        Me.lblColor.Text = "Color"
        '
        'txtYear
        '
        Me.txtYear.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtYear.Location = New System.Drawing.Point(134, 257)
        Me.txtYear.MaxLength = 4
        Me.txtYear.Name = "txtYear"
        Me.txtYear.Size = New System.Drawing.Size(68, 20)
        Me.txtYear.TabIndex = 16
        Me.txtYear.Tag = "Vehicle Year"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 286)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(31, 13)
        Me.Label12.TabIndex = 22
        Me.Label12.Text = "Body"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(221, 260)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(34, 13)
        Me.Label11.TabIndex = 21
        Me.Label11.Text = "Make"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 260)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(29, 13)
        Me.Label10.TabIndex = 20
        Me.Label10.Text = "Year"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(221, 106)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(25, 13)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "Sex"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(320, 106)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(30, 13)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "DOB"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 106)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(33, 13)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Suffix"
        '
        'txtLast
        '
        Me.txtLast.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtLast.Location = New System.Drawing.Point(320, 78)
        Me.txtLast.MaxLength = 20
        Me.txtLast.Name = "txtLast"
        Me.txtLast.Size = New System.Drawing.Size(134, 20)
        Me.txtLast.TabIndex = 5
        Me.txtLast.Tag = "+Customers Last Name"
        '
        'txtMiddle
        '
        Me.txtMiddle.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMiddle.Location = New System.Drawing.Point(274, 78)
        Me.txtMiddle.MaxLength = 16
        Me.txtMiddle.Name = "txtMiddle"
        Me.txtMiddle.Size = New System.Drawing.Size(40, 20)
        Me.txtMiddle.TabIndex = 4
        '
        'txtFirst
        '
        Me.txtFirst.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtFirst.Location = New System.Drawing.Point(134, 78)
        Me.txtFirst.MaxLength = 53
        Me.txtFirst.Name = "txtFirst"
        Me.txtFirst.Size = New System.Drawing.Size(134, 20)
        Me.txtFirst.TabIndex = 3
        Me.txtFirst.Tag = "Customers First Name"
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(6, 81)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(82, 13)
        Me.lblName.TabIndex = 10
        Me.lblName.Text = "Customer Name"
        '
        'txtCustomerNumber
        '
        Me.txtCustomerNumber.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCustomerNumber.Location = New System.Drawing.Point(134, 28)
        Me.txtCustomerNumber.Name = "txtCustomerNumber"
        Me.txtCustomerNumber.ReadOnly = True
        Me.txtCustomerNumber.Size = New System.Drawing.Size(131, 20)
        Me.txtCustomerNumber.TabIndex = 1
        Me.txtCustomerNumber.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 31)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(91, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Customer Number"
        '
        'txtVINNumber
        '
        Me.txtVINNumber.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtVINNumber.Location = New System.Drawing.Point(134, 231)
        Me.txtVINNumber.Name = "txtVINNumber"
        Me.txtVINNumber.Size = New System.Drawing.Size(134, 20)
        Me.txtVINNumber.TabIndex = 15
        Me.txtVINNumber.Tag = "Vehicle VIN"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 234)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "VIN Number"
        '
        'txtDLNumber
        '
        Me.txtDLNumber.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDLNumber.Location = New System.Drawing.Point(134, 54)
        Me.txtDLNumber.MaxLength = 13
        Me.txtDLNumber.Name = "txtDLNumber"
        Me.txtDLNumber.Size = New System.Drawing.Size(134, 20)
        Me.txtDLNumber.TabIndex = 2
        Me.txtDLNumber.Tag = ""
        '
        'lblIDName
        '
        Me.lblIDName.AutoSize = True
        Me.lblIDName.Location = New System.Drawing.Point(6, 57)
        Me.lblIDName.Name = "lblIDName"
        Me.lblIDName.Size = New System.Drawing.Size(115, 13)
        Me.lblIDName.TabIndex = 4
        Me.lblIDName.Text = "Driver License Number"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuTools, Me.mnuHelp})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(481, 24)
        Me.MenuStrip1.TabIndex = 9
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFind, Me.ToolStripSeparator2, Me.mnuPrintBlankReg, Me.mnuPrintReports, Me.ToolStripSeparator1, Me.mnuImportData, Me.ToolStripSeparator4, Me.mnuExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "&File"
        '
        'mnuFind
        '
        Me.mnuFind.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFindCompanyByName, Me.ToolStripSeparator3, Me.mnuFindCustomerByName})
        Me.mnuFind.Name = "mnuFind"
        Me.mnuFind.Size = New System.Drawing.Size(183, 22)
        Me.mnuFind.Text = "Find"
        '
        'mnuFindCompanyByName
        '
        Me.mnuFindCompanyByName.Name = "mnuFindCompanyByName"
        Me.mnuFindCompanyByName.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.mnuFindCompanyByName.Size = New System.Drawing.Size(196, 22)
        Me.mnuFindCompanyByName.Text = "Company by Name"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(193, 6)
        '
        'mnuFindCustomerByName
        '
        Me.mnuFindCustomerByName.Name = "mnuFindCustomerByName"
        Me.mnuFindCustomerByName.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.mnuFindCustomerByName.Size = New System.Drawing.Size(196, 22)
        Me.mnuFindCustomerByName.Text = "Customer by Name"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(180, 6)
        '
        'mnuPrintBlankReg
        '
        Me.mnuPrintBlankReg.Name = "mnuPrintBlankReg"
        Me.mnuPrintBlankReg.Size = New System.Drawing.Size(183, 22)
        Me.mnuPrintBlankReg.Text = "Print Form 82082"
        '
        'mnuPrintReports
        '
        Me.mnuPrintReports.Name = "mnuPrintReports"
        Me.mnuPrintReports.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuPrintReports.Size = New System.Drawing.Size(183, 22)
        Me.mnuPrintReports.Text = "Print &Reports"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(180, 6)
        '
        'mnuImportData
        '
        Me.mnuImportData.Name = "mnuImportData"
        Me.mnuImportData.Size = New System.Drawing.Size(183, 22)
        Me.mnuImportData.Text = "Import Data"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(180, 6)
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.mnuExit.Size = New System.Drawing.Size(183, 22)
        Me.mnuExit.Text = "&Exit"
        '
        'mnuTools
        '
        Me.mnuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSetup, Me.ToolStripMenuItem1, Me.mnuViewTags, Me.ToolStripMenuItem3, Me.mnuPrintOrderForm, Me.mnuMakePayment, Me.ToolStripMenuItem4, Me.VisitWwwbellazocomToolStripMenuItem})
        Me.mnuTools.Name = "mnuTools"
        Me.mnuTools.Size = New System.Drawing.Size(48, 20)
        Me.mnuTools.Text = "&Tools"
        '
        'mnuSetup
        '
        Me.mnuSetup.Name = "mnuSetup"
        Me.mnuSetup.Size = New System.Drawing.Size(226, 22)
        Me.mnuSetup.Text = "&Setup"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(223, 6)
        '
        'mnuViewTags
        '
        Me.mnuViewTags.Name = "mnuViewTags"
        Me.mnuViewTags.ShortcutKeys = System.Windows.Forms.Keys.F6
        Me.mnuViewTags.Size = New System.Drawing.Size(226, 22)
        Me.mnuViewTags.Text = "View Issued Tags"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(223, 6)
        '
        'mnuPrintOrderForm
        '
        Me.mnuPrintOrderForm.Name = "mnuPrintOrderForm"
        Me.mnuPrintOrderForm.Size = New System.Drawing.Size(226, 22)
        Me.mnuPrintOrderForm.Text = "Order More Tags via Website"
        '
        'mnuMakePayment
        '
        Me.mnuMakePayment.Name = "mnuMakePayment"
        Me.mnuMakePayment.Size = New System.Drawing.Size(226, 22)
        Me.mnuMakePayment.Text = "Order More Tags from Here"
        Me.mnuMakePayment.Visible = False
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(223, 6)
        '
        'VisitWwwbellazocomToolStripMenuItem
        '
        Me.VisitWwwbellazocomToolStripMenuItem.Name = "VisitWwwbellazocomToolStripMenuItem"
        Me.VisitWwwbellazocomToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
        Me.VisitWwwbellazocomToolStripMenuItem.Text = "Visit www.vendor.example"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAbout, Me.Support4075632820ToolStripMenuItem, Me.ToolStripMenuItem2, Me.mnuDebug, Me.mnuAppDebug})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(44, 20)
        Me.mnuHelp.Text = "&Help"
        '
        'mnuAbout
        '
        Me.mnuAbout.Name = "mnuAbout"
        Me.mnuAbout.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.mnuAbout.Size = New System.Drawing.Size(211, 22)
        Me.mnuAbout.Text = "&About"
        '
        'Support4075632820ToolStripMenuItem
        '
        Me.Support4075632820ToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Support4075632820ToolStripMenuItem.Name = "Support4075632820ToolStripMenuItem"
        Me.Support4075632820ToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.Support4075632820ToolStripMenuItem.Text = "Support: (555) 010-0199"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(208, 6)
        '
        'mnuDebug
        '
        Me.mnuDebug.Name = "mnuDebug"
        Me.mnuDebug.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.mnuDebug.Size = New System.Drawing.Size(211, 22)
        Me.mnuDebug.Text = "Technician Debug"
        '
        'mnuAppDebug
        '
        Me.mnuAppDebug.Name = "mnuAppDebug"
        Me.mnuAppDebug.Size = New System.Drawing.Size(211, 22)
        Me.mnuAppDebug.Text = "Application Debug"
        '
        'g3
        '
        Me.g3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.g3.BackColor = System.Drawing.SystemColors.ControlDark
        Me.g3.Controls.Add(Me.txtReceived)
        Me.g3.Controls.Add(Me.txtSent)
        Me.g3.Location = New System.Drawing.Point(7, 27)
        Me.g3.Name = "g3"
        Me.g3.Size = New System.Drawing.Size(465, 479)
        Me.g3.TabIndex = 2
        Me.g3.TabStop = False
        Me.g3.Tag = "2"
        Me.g3.Text = "Insurance"
        '
        'txtReceived
        '
        Me.txtReceived.Location = New System.Drawing.Point(11, 253)
        Me.txtReceived.Multiline = True
        Me.txtReceived.Name = "txtReceived"
        Me.txtReceived.Size = New System.Drawing.Size(443, 100)
        Me.txtReceived.TabIndex = 23
        Me.txtReceived.Visible = False
        '
        'txtSent
        '
        Me.txtSent.Location = New System.Drawing.Point(11, 156)
        Me.txtSent.Multiline = True
        Me.txtSent.Name = "txtSent"
        Me.txtSent.Size = New System.Drawing.Size(442, 91)
        Me.txtSent.TabIndex = 22
        Me.txtSent.Visible = False
        '
        'g4
        '
        Me.g4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.g4.BackColor = System.Drawing.SystemColors.ControlDark
        Me.g4.Controls.Add(Me.lblXFER2)
        Me.g4.Controls.Add(Me.btnOrderNow)
        Me.g4.Controls.Add(Me.lblReg2)
        Me.g4.Controls.Add(Me.lblPOD2)
        Me.g4.Controls.Add(Me.chkPreview)
        Me.g4.Controls.Add(Me.lblTagIssued)
        Me.g4.Controls.Add(Me.Label6)
        Me.g4.Controls.Add(Me.btnPrintRegistration)
        Me.g4.Controls.Add(Me.btnPrint)
        Me.g4.Location = New System.Drawing.Point(7, 27)
        Me.g4.Name = "g4"
        Me.g4.Size = New System.Drawing.Size(465, 479)
        Me.g4.TabIndex = 10
        Me.g4.TabStop = False
        Me.g4.Tag = "3"
        Me.g4.Text = "Results"
        '
        'lblXFER2
        '
        Me.lblXFER2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblXFER2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblXFER2.Location = New System.Drawing.Point(3, 374)
        Me.lblXFER2.Name = "lblXFER2"
        Me.lblXFER2.Size = New System.Drawing.Size(461, 17)
        Me.lblXFER2.TabIndex = 15
        Me.lblXFER2.Text = "Remaining Plates Available:"
        Me.lblXFER2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnOrderNow
        '
        Me.btnOrderNow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOrderNow.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOrderNow.ForeColor = System.Drawing.Color.Red
        Me.btnOrderNow.Location = New System.Drawing.Point(150, 402)
        Me.btnOrderNow.Name = "btnOrderNow"
        Me.btnOrderNow.Size = New System.Drawing.Size(165, 28)
        Me.btnOrderNow.TabIndex = 14
        Me.btnOrderNow.Text = "Order More Tags Now!"
        Me.btnOrderNow.UseVisualStyleBackColor = True
        Me.btnOrderNow.Visible = False
        '
        'lblReg2
        '
        Me.lblReg2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReg2.ForeColor = System.Drawing.Color.Blue
        Me.lblReg2.Location = New System.Drawing.Point(3, 344)
        Me.lblReg2.Name = "lblReg2"
        Me.lblReg2.Size = New System.Drawing.Size(461, 17)
        Me.lblReg2.TabIndex = 13
        Me.lblReg2.Text = "Remaining Plates Available:"
        Me.lblReg2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPOD2
        '
        Me.lblPOD2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPOD2.ForeColor = System.Drawing.Color.Red
        Me.lblPOD2.Location = New System.Drawing.Point(3, 314)
        Me.lblPOD2.Name = "lblPOD2"
        Me.lblPOD2.Size = New System.Drawing.Size(461, 17)
        Me.lblPOD2.TabIndex = 12
        Me.lblPOD2.Text = "Remaining Plates Available:"
        Me.lblPOD2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkPreview
        '
        Me.chkPreview.AutoSize = True
        Me.chkPreview.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPreview.ForeColor = System.Drawing.Color.Green
        Me.chkPreview.Location = New System.Drawing.Point(138, 444)
        Me.chkPreview.Name = "chkPreview"
        Me.chkPreview.Size = New System.Drawing.Size(188, 20)
        Me.chkPreview.TabIndex = 9
        Me.chkPreview.Text = "Preview Before Printing"
        Me.chkPreview.UseVisualStyleBackColor = True
        '
        'lblTagIssued
        '
        Me.lblTagIssued.Font = New System.Drawing.Font("Arial", 48.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTagIssued.ForeColor = System.Drawing.Color.Blue
        Me.lblTagIssued.Location = New System.Drawing.Point(2, 151)
        Me.lblTagIssued.Name = "lblTagIssued"
        Me.lblTagIssued.Size = New System.Drawing.Size(459, 80)
        Me.lblTagIssued.TabIndex = 8
        Me.lblTagIssued.Text = "ABC 1237"
        Me.lblTagIssued.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 35)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(450, 39)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Tag Successfully Issued!"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnPrintRegistration
        '
        Me.btnPrintRegistration.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrintRegistration.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintRegistration.ForeColor = System.Drawing.Color.Fuchsia
        Me.btnPrintRegistration.Location = New System.Drawing.Point(295, 260)
        Me.btnPrintRegistration.Name = "btnPrintRegistration"
        Me.btnPrintRegistration.Size = New System.Drawing.Size(159, 28)
        Me.btnPrintRegistration.TabIndex = 6
        Me.btnPrintRegistration.Text = "Print Registration"
        Me.btnPrintRegistration.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.ForeColor = System.Drawing.Color.Red
        Me.btnPrint.Location = New System.Drawing.Point(12, 260)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(159, 28)
        Me.btnPrint.TabIndex = 5
        Me.btnPrint.Text = "Print Tag"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'lblClickHere
        '
        Me.lblClickHere.AutoSize = True
        Me.lblClickHere.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClickHere.ForeColor = System.Drawing.Color.Red
        Me.lblClickHere.Location = New System.Drawing.Point(225, 515)
        Me.lblClickHere.Name = "lblClickHere"
        Me.lblClickHere.Size = New System.Drawing.Size(166, 16)
        Me.lblClickHere.TabIndex = 11
        Me.lblClickHere.Text = "Click here to finish ---->"
        Me.lblClickHere.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblClickHere.Visible = False
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 500
        '
        'p1
        '
        Me.p1.Location = New System.Drawing.Point(322, -2)
        Me.p1.Name = "p1"
        Me.p1.Size = New System.Drawing.Size(152, 23)
        Me.p1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.p1.TabIndex = 12
        Me.p1.Visible = False
        '
        'lblp1
        '
        Me.lblp1.BackColor = System.Drawing.Color.Blue
        Me.lblp1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblp1.ForeColor = System.Drawing.Color.White
        Me.lblp1.Location = New System.Drawing.Point(146, 1)
        Me.lblp1.Name = "lblp1"
        Me.lblp1.Size = New System.Drawing.Size(170, 20)
        Me.lblp1.TabIndex = 13
        Me.lblp1.Text = "0"
        Me.lblp1.Visible = False
        '
        'frmAutoETag
        '
        Me.AcceptButton = Me.btnNext
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlDark
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(481, 547)
        Me.Controls.Add(Me.lblp1)
        Me.Controls.Add(Me.p1)
        Me.Controls.Add(Me.lblClickHere)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.g1)
        Me.Controls.Add(Me.g2)
        Me.Controls.Add(Me.g4)
        Me.Controls.Add(Me.g3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAutoETag"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "AutoETag Lite"
        Me.g1.ResumeLayout(False)
        Me.g1.PerformLayout()
        Me.g2.ResumeLayout(False)
        Me.g2.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.g3.ResumeLayout(False)
        Me.g3.PerformLayout()
        Me.g4.ResumeLayout(False)
        Me.g4.PerformLayout()
        CType(Me.StatesBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
