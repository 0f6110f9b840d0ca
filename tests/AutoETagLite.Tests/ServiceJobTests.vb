''' <summary>The jobs that run against the stand-in services, and the error paths they rest on.</summary>
Public Class ServiceJobTests

    <Fact>
    Public Sub MainWindow_ShowsTheCounts_AndAWrongPasswordSendsTheDealerToSetup()
        ' MainWindow saves Setup against the services the test starts, so the labels show counts
        ' taken from their data.
        Using services As New StandIns(), main As frmAutoETag = services.MainWindow()
            Assert.Equal("Print-On-Demand Available: 25", main.lblPOD.Text)
            Assert.Equal("Transfer Existing Metal Tag Available: 4", main.lblXFER.Text)
            Assert.True(main.btnOrderNow.Visible)

            ' After a wrong password is saved and the labels are refreshed, the print-on-demand
            ' label carries the error text in place of a count.
            services.SetUp(password:="wrong")
            main.UpdateLabels()
            Assert.Equal("Invalid Account ID or Password", main.lblPOD.Text)
            main.txtDLSearch.Text = "S123456789012"
            main.txtVINSearch.Text = "1FTND1UV6MMQ50922"
            ' Next opens only the Setup dialog and leaves the wizard on frame 0, so no search
            ' reaches the services.
            Assert.Equal({"Setup"}, ClosingDialogs(Sub() main.btnNext.PerformClick()))
            Assert.Equal(0, main.intFrame)
            main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub IssuingAPrintOnDemandTag_RecordsItEverywhere_AndPrintsIt()
        Using services As New StandIns(), main As frmAutoETag = services.MainWindow()
            ' The search shows no dialog, moves to frame 1 and fills customer and vehicle fields
            ' from the services.
            Assert.Empty(StandIns.Query(main, "S123456789012", "1FTND1UV6MMQ50922"))
            Assert.Equal(1, main.intFrame)
            Assert.Equal({"1001", "PAT", "LEE", "FORD", "PICKUP", "AUTO", "LEON"}, {main.txtCustomerNumber.Text, main.txtFirst.Text, main.txtLast.Text, main.cboMake.Text, main.cboBody.Text, main.cboType.Text, main.cboCounty.Text})

            ' Next on frame 1 issues the tag without a dialog, jumps to frame 3 and turns Cancel
            ' into Finish.
            Assert.Empty(ClosingDialogs(Sub() main.btnNext.PerformClick()))
            Assert.Equal(3, main.intFrame)
            Assert.Equal("Finish", main.btnCancel.Text)
            ' One issue leaves exactly one row in Results, taken here as row 0.
            Dim result As DataRow = Rows("SELECT * FROM Results")(0)
            Dim transaction As String = CStr(result("TransactionID"))
            Assert.Equal("T100101", result("LicensePlateNumber"))
            Assert.Equal({"1001", "OK", "5.00", "STATE FARM", "U101"}, {result("CustomerNumber"), result("StatusString"), result("ChargedFeeAmount"), result("InsCompany"), result("ControlNumber")})
            ' The expiry date is 30 days from today, stored as MM/dd/yyyy text.
            Assert.Equal(Today.AddDays(30).ToString("MM/dd/yyyy"), result("ExpireDate"))
            Assert.Contains("T100101", main.lblTagIssued.Text)
            ' The same issue also writes the Customer and Vehicle tables.
            Assert.Equal("PAT J LEE", Rows("SELECT CustomerName FROM Customer WHERE CustomerNumber = '1001'")(0)(0))
            Assert.Equal("PICKUP", Rows("SELECT Body FROM Vehicle WHERE VIN = '1FTND1UV6MMQ50922'")(0)(0))
            ' The PIN is masked in the raw data that is kept.
            Assert.Contains("PIN=****", CStr(Rows("SELECT DataSent FROM RawData")(0)(0)))
            ' NewRequests is empty, so nothing is left to resend.
            Assert.Equal(0, Rows("SELECT * FROM NewRequests").Count)
            ' The transaction is written to taglog.txt under the common data path as well as to
            ' the services' log.
            Assert.Contains(transaction, File.ReadAllText(Path.Combine(CommonDataPath, "taglog.txt")))
            Assert.Contains("LogTagEntry dealer1 PrintOnDemand tag T100101 transaction " & transaction & " VIN 1FTND1UV6MMQ50922 customer PAT J LEE", services.Log())
            ' The available count drops by one, from 25 to 24.
            Assert.Equal("Print-On-Demand Available: 24", main.lblPOD.Text)

            ' With preview off, both reports go straight to the spool folder, where Jobs reads
            ' them.
            main.chkPreview.Checked = False
            StandIns.Answering(Sub() main.btnPrint.PerformClick())
            StandIns.Answering(Sub() main.btnPrintRegistration.PerformClick())
            Dim jobs() As String = services.Jobs()
            Assert.Equal(2, jobs.Length)
            Assert.Contains("Temp tag template.rpt", jobs(0))
            ' The tag report is narrowed to this transaction by a selection formula.
            Assert.Contains("Selection: {Results.TransactionID} = '" & transaction & "'", jobs(0))
            Assert.Contains("VehicleReg.rpt", jobs(1))
            ' The registration prints two copies.
            Assert.Contains("Copies: 2", jobs(1))
            main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub RegisterOnlyForACompany_AndATransferOfAMetalTag_UseTheTagNumberGiven()
        Using services As New StandIns(), main As frmAutoETag = services.MainWindow()
            ' A company with register only is searched by a company number instead of a driver
            ' licence.
            main.optCompany.Checked = True
            main.chkRegisterOnly.Checked = True
            StandIns.Query(main, "593456789", "2T2UC5UF4NW457614")
            Assert.Equal({"2001", "SUNSHINE FLEET LLC", "TOYOTA"}, {main.txtCustomerNumber.Text, main.txtFirst.Text, main.cboMake.Text})
            ' Register only issues the tag number the dealer typed.
            main.txtTagNo.Text = "RP5001"
            Assert.Empty(ClosingDialogs(Sub() main.btnNext.PerformClick()))
            ' After a register-only issue the button reads Next Tag rather than Finish.
            Assert.Equal("Next Tag", main.btnCancel.Text)
            Dim registered As DataRow = Rows("SELECT * FROM Results")(0)
            ' The row keeps the typed plate, with plate code TT and tag type 1.
            Assert.Equal({"RP5001", "TT", "1", "2001"}, {registered("LicensePlateNumber"), registered("LicensePlateCode"), CStr(registered("TagType")), registered("CustomerNumber")})
            Assert.Contains("LogTagEntry dealer1 RegisterOnly tag RP5001", services.Log())

            ' Next Tag sends the wizard back to frame 0 for another issue in the same window.
            main.btnCancel.PerformClick()
            Assert.Equal(0, main.intFrame)
            main.optIndividual.Checked = True
            main.chkRegisterOnly.Checked = False
            ' A metal tag transfer also uses the typed tag number.
            main.chkTransfer.Checked = True
            StandIns.Query(main, "L200555123456", "1HL8PF1928Y510127")
            main.txtTagNo.Text = "MP77"
            Assert.Empty(ClosingDialogs(Sub() main.btnNext.PerformClick()))
            Assert.Equal("Transfer Successfully Issued!", main.Label6.Text)
            Dim transfer As DataRow = Rows("SELECT * FROM Results WHERE LicensePlateNumber = 'MP77'")(0)
            ' The transfer is recorded under plate code MP with a 4.10 fee.
            Assert.Equal({"MP", "4.10", "1002"}, {transfer("LicensePlateCode"), transfer("ChargedFeeAmount"), transfer("CustomerNumber")})
            StandIns.Answering(Sub() main.btnPrint.PerformClick())
            ' Only one job is spooled, and it uses the motorcycle template.
            Assert.Contains("Motorcycle tag template.rpt", services.Jobs().Single())

            ' After a transfer the button reads Finish.
            Assert.Equal("Finish", main.btnCancel.Text)
            main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub TheSameMetalTagTwice_IsRefusedByTheStateService_AndNotRecorded()
        Using services As New StandIns()
            Dim shown As New List(Of String)
            ' Two customers in turn try to transfer the same metal tag, MP77, each in a new
            ' window.
            For Each license As String In {"L200555123456", "S123456789012"}
                Using main As frmAutoETag = services.MainWindow()
                    main.chkTransfer.Checked = True
                    StandIns.Query(main, license, "1FTND1UV6MMQ50922")
                    main.txtTagNo.Text = "MP77"
                    shown.AddRange(ClosingDialogs(Sub() main.btnNext.PerformClick()))
                    main.Close()
                End Using
            Next
            ' Only the second try shows a dialog: the FRVIS error with the program version in its
            ' caption.
            Assert.Equal({"A FRVIS Error Occurred (v" & Application.ProductVersion & ")"}, shown)
            ' Only the first transfer is recorded.
            Assert.Equal(1, Rows("SELECT * FROM Results").Count)
            ' The services log their refusal text.
            Assert.Contains("TAG ALREADY ISSUED", services.Log())
        End Using
    End Sub

    ''' <summary>
    ''' Runs the list view's private click handler with the right button, which decides which
    ''' context menu items are enabled for the selected row.
    ''' </summary>
    Private Shared Sub RightClick(ByVal plates As frmPlates)
        CallPrivate(plates, "lv1_MouseClick", plates.lv1, New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0))
    End Sub

    ''' <summary>Answers the name prompt with text, and picks row pick of the search results.</summary>
    Private Shared Sub Answer(ByVal f As Form, ByVal text As String, ByVal pick As Integer)
        ' The search results window gets row pick, the find customer window gets "first,last,birth
        ' date" split on commas, and any other prompt gets text in its first text box and is
        ' accepted.
        If TypeOf f Is frmSearchResults Then
            CType(f, frmSearchResults).lv1.Items(pick).Selected = True
            CType(f, frmSearchResults).btnOK.PerformClick()
        ElseIf TypeOf f Is frmFindCustomer Then
            Dim find As frmFindCustomer = CType(f, frmFindCustomer)
            Dim parts() As String = text.Split(","c)
            find.txtFirstName.Text = parts(0)
            find.txtLastName.Text = parts(1)
            ' CDate reads the birth date in the current culture.
            find.dtDOB.Value = CDate(parts(2))
            find.btnOK.PerformClick()
        Else
            f.Controls.OfType(Of TextBox)().First().Text = text
            CType(f.AcceptButton, Button).PerformClick()
        End If
    End Sub

    <Fact>
    Public Sub FindCompanyAndCustomerByName_WithOneMatchOrAPick()
        Using services As New StandIns(), main As frmAutoETag = services.MainWindow()
            main.txtVINSearch.Text = "2T2UC5UF4NW457614"
            ' A company name with one match fills frame 1 directly, with no results list.
            ClosingDialogs(Sub() main.mnuFindCompanyByName.PerformClick(), Sub(f) Answer(f, "sunshine", 0))
            Assert.Equal({"1", "2001", "593456789", "SUNSHINE FLEET LLC"}, {CStr(main.intFrame), main.txtCustomerNumber.Text, main.txtDLSearch.Text, main.txtFirst.Text})

            main.btnBack.PerformClick()
            ' A name with several matches shows the results list after the prompt, and pick 1
            ' takes the second row.
            Assert.Equal({"Find Company", "Search Results for VIN 2T2UC5UF4NW457614"}, ClosingDialogs(Sub() main.mnuFindCompanyByName.PerformClick(), Sub(f) Answer(f, "GULF", 1)))
            Assert.Equal({"2003", "592222222", "GULF FLEET SERVICES"}, {main.txtCustomerNumber.Text, main.txtDLSearch.Text, main.txtFirst.Text})

            main.btnBack.PerformClick()
            ' The customer search matches first name, last name and birth date.
            ClosingDialogs(Sub() main.mnuFindCustomerByName.PerformClick(), Sub(f) Answer(f, "PAT,LEE,5/25/1954", 0))
            Assert.Equal({"1001", "S123456789012", "PAT"}, {main.txtCustomerNumber.Text, main.txtDLSearch.Text, main.txtFirst.Text})

            main.btnBack.PerformClick()
            ' Picking the second of several customers fills that customer's fields.
            ClosingDialogs(Sub() main.mnuFindCustomerByName.PerformClick(), Sub(f) Answer(f, "SAM,LEE,1/1/1980", 1))
            Assert.Equal({"1003", "L200555999999", "ORLANDO"}, {main.txtCustomerNumber.Text, main.txtDLSearch.Text, main.txtCity.Text})
            main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub IssuedTags_AreVoidedRestoredAndReprinted_AndATestDealRemoved()
        Using services As New StandIns(), main As frmAutoETag = services.MainWindow()
            StandIns.Query(main, "S123456789012", "1FTND1UV6MMQ50922")
            ClosingDialogs(Sub() main.btnNext.PerformClick())
            Dim transaction As String = CStr(Rows("SELECT TransactionID FROM Results")(0)(0))
            ' A row with status TS is written straight into Results, not through the services, so
            ' it has a transaction the services never issued.
            data.ExecuteNonQuery(data.GetConnectionString, "INSERT INTO Results ([DateTime], VIN, CustomerNumber, LicensePlateNumber, LicensePlateCode, LicensePlateUsedFlag, BodyTypeUsedFlag, UnitType, InitialExemptFlag, VehicleAgeUsedFlag, VehicleClassCode, TransactionID, ChargedFeeAmount, StatusString, StatusMessageString) VALUES (?, '1FTND1UV6MMQ50922', '1001', 'T9', 'TT', 'N', 'N', 'AU', 'N', 'N', 'AU1', 'TX999', '0.00', 'TS', 'TEST DEAL')", New Object() {Now})

            Using plates As New frmPlates()
                ClosingDialogs(Sub() plates.Show())
                ' Column 11 of each list row holds the transaction ID.
                Dim item = Function(id As String) plates.lv1.Items.Cast(Of ListViewItem).First(Function(i) i.SubItems(11).Text = id)
                item("TX999").Selected = True
                RightClick(plates)
                ' Voiding that row fails at the services with a VD function error, and the error
                ' is logged.
                Assert.Contains("A FRVIS Error Occurred (v" & Application.ProductVersion & ")", StandIns.Answering(Sub() plates.mnuVoid.PerformClick()))
                Assert.Contains("LogError dealer1 System.Exception: FRVIS ERROR: Function: VD", services.Log())

                ' Reprinting the TS row prints it by its transaction and takes the row out of
                ' Results.
                StandIns.Answering(Sub() plates.mnuReprintTag.PerformClick())
                Assert.Equal(0, Rows("SELECT * FROM Results WHERE TransactionID = 'TX999'").Count)
                Assert.Contains("Selection: {Results.TransactionID} = 'TX999'", services.Jobs().Last())

                item(transaction).Selected = True
                RightClick(plates)
                StandIns.Answering(Sub() plates.mnuReprintReg.PerformClick())
                Assert.Contains("VehicleReg.rpt", services.Jobs().Last())
                ' Voiding the real issue asks for confirmation, reports success and marks the row
                ' VD; the list is then empty.
                Assert.Equal({"VOID Tag?", "VOID Successful"}, StandIns.Answering(Sub() plates.mnuVoid.PerformClick()))
                Assert.Equal("VD", Rows("SELECT StatusString FROM Results WHERE TransactionID = '" & transaction & "'")(0)(0))
                Assert.Equal(0, plates.lv1.Items.Count)
            End Using

            ' A transfer of an earlier day, voided at the state service, is restored.
            data.ExecuteNonQuery(data.GetConnectionString, "UPDATE Results SET StatusString = 'OK', StatusMessageString = 'metal tag transfer', [DateTime] = ?", {Now.AddDays(-1)})
            ' With the row made into an earlier day's transfer, Void is disabled and Restore is
            ' offered.
            Using plates As New frmPlates()
                ClosingDialogs(Sub() plates.Show())
                plates.lv1.Items(0).Selected = True
                RightClick(plates)
                Assert.False(plates.mnuVoid.Enabled)
                ' Restore asks for confirmation and then reports success under the caption VOID
                ' Successful.
                Assert.Equal({"RESTORE Tag?", "VOID Successful"}, StandIns.Answering(Sub() plates.mnuRestore.PerformClick()))
                Assert.Contains("wsActionRouter RS RS -> |LAYOUT_VERSION=1.0|STATUS_CD=OK|STATUS_MESSAGE=TRANSACTION " & transaction & " RESTORED", services.Log())
            End Using
            main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub AnIssueMadeWhileTheTagServerIsDown_IsResentOnceItIsBack()
        Using services As New StandIns(), main As frmAutoETag = services.MainWindow()
            StandIns.Query(main, "S123456789012", "1FTND1UV6MMQ50922")
            ' The tag server is pointed at a local port where no test service listens, so the
            ' issue cannot reach it.
            aetws.Url = "http://127.0.0.1:9/Service.asmx"
            ClosingDialogs(Sub() main.btnNext.PerformClick())
            ' The program switches to working offline and keeps the issue as a row in NewRequests.
            Assert.True(WorkingOffline)
            Dim transaction As String = CStr(Rows("SELECT TransactionNo FROM NewRequests")(0)(0))
            ' The tag log entry is not sent while offline.
            Assert.DoesNotContain("LogTagEntry", services.Log())
            ' A pending row without a stored reply is resent all the same.
            data.ExecuteNonQuery(data.GetConnectionString, "UPDATE RawData SET DataReceived = NULL")

            ' With the real URL back, refreshing the labels resends the pending request and
            ' empties NewRequests.
            aetws.Url = services.TagServerUrl
            main.UpdateLabels()
            Assert.Equal(0, Rows("SELECT * FROM NewRequests").Count)
            Assert.Contains("LogTagEntry dealer1 PrintOnDemand tag T100101 transaction " & transaction, services.Log())
            main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub AWrongPin_ComesBackAsAFRVISError_AndNothingIsRecorded()
        Using services As New StandIns()
            ' The wrong PIN is saved before the main window opens.
            services.SetUp(pin:="9999")
            Using main As New frmAutoETag()
                main.Show()
                ' The search fails with the FRVIS error dialog, stays on frame 0 and fills no
                ' customer.
                Assert.Equal({"A FRVIS Error Occurred (v" & Application.ProductVersion & ")"}, StandIns.Query(main, "S123456789012", "1FTND1UV6MMQ50922"))
                Assert.Equal(0, main.intFrame)
                Assert.Equal("", main.txtCustomerNumber.Text)
                ' The error is logged under function QU.
                Assert.Contains("LogError dealer1 System.Exception: FRVIS ERROR: Function: QU", services.Log())
                main.Close()
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub StatusCodesAndTheUpdateCheck_ReachTheTagServer()
        Using services As New StandIns(), main As frmAutoETag = services.MainWindow()
            ' Opening and then closing the main window is enough to produce the status code 0 and
            ' 2 calls and the update check, each carrying the program version.
            main.Close()
            Dim log As String = services.Log()
            Assert.Contains("SendStatusCode dealer1 0 version " & Application.ProductVersion, log)
            Assert.Contains("CheckForUpdate " & Application.ProductVersion, log)
            Assert.Contains("SendStatusCode dealer1 2 version " & Application.ProductVersion, log)
        End Using
    End Sub

End Class
