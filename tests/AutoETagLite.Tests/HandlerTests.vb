Imports System.Threading

''' <summary>The main window's order, debug and import handlers, the payment form and the update hand-over.</summary>
Public Class HandlerTests

    <Fact>
    Public Sub TagChoices_ExcludeEachOther_AndAPreassignedTagAsksForItsNumber()
        ' FreshDatabase rebuilds the database and points both web services at port 9, where
        ' nothing listens, so this test exercises only the form's own logic.
        FreshDatabase()
        Using main As New frmAutoETag()
            main.Show()
            ' Checking transfer must show the tag number box and leave paper tag unchecked. The
            ' test itself unchecks transfer after checking register only, so it does not rely on
            ' those two clearing each other.
            main.chkTransfer.Checked = True
            Assert.True(main.txtTagNo.Visible)
            Assert.False(main.chkPrintPaperTag.Checked)
            main.chkRegisterOnly.Checked = True
            main.chkTransfer.Checked = False
            Assert.True(main.txtTagNo.Visible)
            ' Checking paper tag must clear both other choices and hide the tag number box again.
            main.chkPrintPaperTag.Checked = True
            Assert.False(main.chkRegisterOnly.Checked Or main.chkTransfer.Checked)
            Assert.False(main.txtTagNo.Visible)
            main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub OrderingMoreTags_OpensThePaymentForm_AndTheOrderWebsite()
        Using services As New StandIns(), main As frmAutoETag = services.MainWindow()
            ' Each of the three ways to order must open exactly one modal form, the payment form.
            ' The answer callback records each form's type name, since captions alone would not
            ' show which form opened.
            For Each order As Action In New Action() {AddressOf main.mnuMakePayment.PerformClick, AddressOf main.btnOrderNow.PerformClick, AddressOf main.btnOrderNow2.PerformClick}
                Dim opened As New List(Of String)
                ClosingDialogs(order, Sub(f) opened.Add(f.GetType().Name))
                Assert.Equal({"frmMakePayment"}, opened)
            Next
            ' xdg-open hands the order page to the browser that BROWSER names: here a script that records it.
            Dim browser As String = Path.Combine(services.DataFolder, "browser.sh"), page As String = browser & ".url"
            ' The script writes its argument to a temporary file and then renames it. The page
            ' file therefore appears only once it is complete, and WaitFor cannot read a partial
            ' line.
            File.WriteAllText(browser, "#!/bin/sh" & vbLf & "echo ""$1"" > ""$0.tmp"" && mv ""$0.tmp"" """ & page & """" & vbLf)
            ' xdg-open can run the script only if it is executable, so chmod must finish before
            ' the click.
            Process.Start("chmod", "+x """ & browser & """").WaitForExit()
            Environment.SetEnvironmentVariable("BROWSER", browser)
            Try
                ' Printing the order form shows no modal dialog. The browser launch runs outside
                ' this process, so the test polls for the page file instead of reading it at once.
                Assert.Empty(ClosingDialogs(Sub() main.mnuPrintOrderForm.PerformClick()))
                Assert.True(WaitFor(page))
            Finally
                ' Clearing BROWSER in Finally stops later tests in this process from handing pages
                ' to the script, even when an assertion above fails.
                Environment.SetEnvironmentVariable("BROWSER", Nothing)
            End Try
            ' The URL must carry the account ID dealer1 as its an parameter. Trim drops the
            ' newline that echo adds.
            Assert.Equal("https://secure.tagorders.example/tagorder.asp?an=dealer1", File.ReadAllText(page).Trim())
            main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ApplicationDebug_SwitchesTheReportLibrarysDebugMode()
        FreshDatabase()
        Using main As New frmAutoETag()
            main.Show()
            ' A new TCPrintHelper is made for each reading, so the test requires the debug mode to
            ' outlast any one helper instance.
            Dim before As Boolean = New TCPrint.TCPrintHelper().GetDebugMode()
            ' The menu click must show exactly one dialog, captioned Application Debug, and flip
            ' both the library's mode and the menu's check mark.
            Assert.Equal({"Application Debug"}, ClosingDialogs(Sub() main.mnuAppDebug.PerformClick()))
            Assert.Equal(Not before, New TCPrint.TCPrintHelper().GetDebugMode())
            Assert.Equal(Not before, main.mnuAppDebug.Checked)
            ' A second click must flip the mode back, which also leaves it as it was for the tests
            ' that follow.
            ClosingDialogs(Sub() main.mnuAppDebug.PerformClick())
            Assert.Equal(before, New TCPrint.TCPrintHelper().GetDebugMode())
            main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ImportData_BringsInTheChosenFile_AndRefillsTheDropDowns()
        FreshDatabase()
        ' A GUID in N form makes the file name unique, so repeated runs do not share one import
        ' file.
        Dim import As String = Path.Combine(Path.GetTempPath(), "import-" & Guid.NewGuid().ToString("N") & ".ini")
        ' The INI names one table, Makes, with its field list, plus one INSERT command. That
        ' command adds the KIA row with country KR that the assertions below look for.
        File.WriteAllLines(import, {"[General]", "Tables=Makes", "[Makes]", "Fields=MakeCode$,text,10;MakeValue,text,100;AllowUse,bool;Country,text,20",
                                    "[Commands]", "Count=1", "Command1=INSERT INTO Makes (MakeCode, MakeValue, AllowUse, Country) VALUES ('KIA', 'KIA', True, 'KR')"})
        Using main As New frmAutoETag()
            main.Show()
            ' The answer callback acts only on a dialog that has an Open button: it types the
            ' import path into the first empty combo box and clicks Open. Every other modal window
            ' is simply closed.
            Dim shown As List(Of String) = ClosingDialogs(Sub() main.mnuImportData.PerformClick(),
                                                          Sub(f)
                                                              Dim open As Button = AllControls(f).OfType(Of Button)().FirstOrDefault(Function(b) b.Text = "Open")
                                                              If open Is Nothing Then Return
                                                              AllControls(f).OfType(Of ComboBox)().First(Function(c) c.Text = "").Text = import
                                                              open.PerformClick()
                                                          End Sub)
            ' The last modal window shown must be the Import Data message that ends the job.
            Assert.Equal("Import Data", shown.Last())
            Assert.Equal("KR", Rows("SELECT Country FROM Makes WHERE MakeCode = 'KIA'")(0)(0))
            Dim makes As List(Of String) = main.cboMake.Items.Cast(Of Object).Select(Function(i) CStr(i)).ToList()
            Assert.Contains("KIA", makes)
            ' A single FORD entry shows the make drop-down is cleared before it is refilled;
            ' appending would list FORD twice.
            Assert.Single(makes.Where(Function(m) m = "FORD"))
            main.Close()
        End Using
        File.Delete(import)
    End Sub

    ''' <summary>
    ''' Fills every card field with valid-looking values. SelectedIndex 3 makes the month 04, which
    ''' the saved-card check expects; tests that need another month or year overwrite the index
    ''' after calling this.
    ''' </summary>
    Private Shared Sub FillCard(ByVal pay As frmMakePayment)
        pay.cboPayVia.Text = "Credit Card"
        pay.cboMonth.SelectedIndex = 3
        pay.cboYear.SelectedIndex = 3
        pay.cboNewCCCardType.Text = "Visa"
        pay.txtNewCCName.Text = "PAT LEE"
        pay.txtNewCCAddress.Text = "1 MAIN ST"
        pay.txtNewCCCity.Text = "TALLAHASSEE"
        pay.txtNewCCState.Text = "FL"
        pay.txtNewCCZip.Text = "32301"
        pay.txtNewCCNumber.Text = "4111111111111111"
        pay.txtNewCCCode.Text = "123"
    End Sub

    <Fact>
    Public Sub Payment_TotalsTheOrder_ChecksItsFields_AndIsDeclined()
        ' The payment service's address is the program's setting: port 8731 on this machine.
        Using services As New StandIns(8731), main As frmAutoETag = services.MainWindow(), pay As New frmMakePayment()
            pay.Show()
            ' With 10 POD and 5 REG credits the form totals at once: a subtotal of 60 plus
            ' shipping of 5 gives 65, the amount the payment log line later shows.
            pay.txtPODCar.Value = 10
            pay.txtREG.Value = 5
            Assert.Equal({"$60.00", "$5.00", "$65.00"}, {pay.txtSubTotal.Text, pay.txtShipping.Text, pay.txtTotal.Text})

            FillCard(pay)
            ' Index 0 for both month and year gives an expiry the form rejects as past, before any
            ' payment request. The single ProcessPayment line asserted at the end confirms that no
            ' request went out here.
            pay.cboMonth.SelectedIndex = 0
            pay.cboYear.SelectedIndex = 0
            Assert.Equal({"Expired Credit Card"}, ClosingDialogs(Sub() pay.btnProcess.PerformClick()))

            FillCard(pay)
            Assert.Equal({"Confirm Payment", "Error Processing Card"}, StandIns.Answering(Sub() pay.btnProcess.PerformClick()))
            Assert.Contains("ProcessPayment CreditCard 65 for Temp Tags & Lien Credits POD 10/0 REG 5 XFER 0 ELT 0", services.Log())
            ' After the decline no card is stored: CreditCardInfo stays null.
            Assert.True(IsDBNull(Rows("SELECT CreditCardInfo FROM Setup")(0)(0)))

            ' An electronic check with a five-digit routing number must be stopped on the form
            ' itself. No dialog appears, the routing label turns red, and no second payment
            ' request reaches the log.
            pay.cboPayVia.Text = "Electronic Check"
            pay.txtBankCheckName.Text = "PAT LEE"
            pay.txtBankRoutingNo.Text = "06300"
            Assert.Empty(ClosingDialogs(Sub() pay.btnProcess.PerformClick()))
            Assert.Equal(Drawing.Color.Red, pay.lblBankRoutingNo.ForeColor)
            Assert.Single(services.Log().Split(CChar(vbLf)).Where(Function(l) l.Contains("ProcessPayment")))
            main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub APaymentTheTestApproves_SavesTheCardEncrypted_AndPrintsAReceipt()
        Using services As New StandIns(8731), main As frmAutoETag = services.MainWindow()
            Using web As New Net.WebClient()
                web.UploadString("http://127.0.0.1:8731/standin/approve-payments", "")
            End Using
            Using pay As New frmMakePayment()
                pay.Show()
                pay.txtPODCar.Value = 2
                FillCard(pay)
                pay.chkSaveCreditCard.Checked = True
                ' With the card approved and Save checked, the form confirms, reports the purchase
                ' and offers the receipt. The receipt's print form stays open afterwards.
                Assert.Equal({"Confirm Payment", "Tag/Lien Purchase Successfully", "Print Recceipt"}, StandIns.Answering(Sub() pay.btnProcess.PerformClick()))
            End Using
            ' Exactly one print form must be open. Its only text box lists the report file and the
            ' parameters it was given, which the assertions search.
            Dim receipt As TCPrint.frmPrint = Application.OpenForms.OfType(Of TCPrint.frmPrint)().Single()
            Dim shown As String = AllControls(receipt).OfType(Of TextBox)().Single().Text
            receipt.Close()
            Assert.Contains("TCReceipt.rpt", shown)
            Assert.Contains("Parameter AuthNo: A", shown)
            Assert.Contains("Parameter ReceiptFor: Temp Tags & Lien Credits", shown)

            ' The stored value must not hold the card digits in plain form, so 4111 must be
            ' absent.
            Dim saved As String = CStr(Rows("SELECT CreditCardInfo FROM Setup")(0)(0))
            Assert.DoesNotContain("4111", saved)
            ' A new payment form reloads the saved card: method, name, zip and month 04 (from
            ' FillCard's index 3). The number must be masked with asterisks except for its last
            ' four digits.
            Using again As New frmMakePayment()
                again.Show()
                Assert.Equal({"Credit Card", "PAT LEE", "32301", "04"}, {again.cboPayVia.Text, again.txtNewCCName.Text, again.txtNewCCZip.Text, again.cboMonth.Text})
                Assert.EndsWith("1111", again.txtNewCCNumber.Text)
                Assert.StartsWith("****", again.txtNewCCNumber.Text)
            End Using
            main.Close()
        End Using
    End Sub

    Private Shared Function WaitFor(ByVal file As String) As Boolean
        ' Polls every 200 ms for up to 20 seconds. The final check after the loop means a file
        ' that appears right at the deadline still counts.
        Dim deadline As Date = Now.AddSeconds(20)
        While Not IO.File.Exists(file) AndAlso Now < deadline
            Thread.Sleep(200)
        End While
        Return IO.File.Exists(file)
    End Function

    <Fact>
    Public Sub AnUpdateOfferedOnExit_IsDownloaded_AndHandedToAppKiller()
        Using services As New StandIns()
            File.Copy(Path.Combine(Folder, "UpdatePayload.exe"), Path.Combine(services.DataFolder, "AutoETagLite-update.exe"))
            Dim downloaded As String = Path.Combine(CommonDataPath, "AutoETagLite-update.exe")
            ' New Byte(100000) holds 100001 bytes. Prefilling the download target proves the
            ' program replaces the file rather than keeping what is already there.
            File.WriteAllBytes(downloaded, New Byte(100000) {})
            ' A marker left by an earlier run would let WaitFor pass at once, so it is removed
            ' first.
            File.Delete(downloaded & ".started")
            Using main As frmAutoETag = services.MainWindow()
                ' Closing the main window runs the exit path, which asks for an update, downloads
                ' it and hands it to AppKiller.
                main.Close()
            End Using
            Assert.Equal(File.ReadAllBytes(Path.Combine(services.DataFolder, "AutoETagLite-update.exe")), File.ReadAllBytes(downloaded))
            ' The payload writes its own path plus .started when it runs, so the marker shows the
            ' handed-over update was started.
            Assert.True(WaitFor(downloaded & ".started"))
            ' On exit the program also reports status code 21, with its version, to the tag
            ' server.
            Assert.Contains("SendStatusCode dealer1 21 version", services.Log())
        End Using
    End Sub

    <Fact>
    Public Sub AppKiller_StartsTheUpdateOnlyOnceTheProgramHasEnded()
        FreshDatabase()
        Dim update As String = Path.Combine(Path.GetTempPath(), "update-" & Guid.NewGuid().ToString("N") & ".exe")
        File.Copy(Path.Combine(Folder, "UpdatePayload.exe"), update)
        ' The real program runs under mono from its own folder. UseShellExecute False lets mono
        ' start directly with that working directory.
        Dim program As Process = Process.Start(New ProcessStartInfo("mono", "AutoETagLite.exe") With {.WorkingDirectory = Folder, .UseShellExecute = False})
        Try
            ' Three seconds give the program time to start before AppKiller is told about the
            ' update.
            Thread.Sleep(3000)
            Process.Start(New ProcessStartInfo("mono", "AppKiller.exe """ & update & """") With {.WorkingDirectory = Folder, .UseShellExecute = False})
            Thread.Sleep(3000)
            ' While the program is still running, AppKiller must hold the update back.
            Assert.False(File.Exists(update & ".started"))
        Finally
            ' Killing the program in Finally ends it even when the assertion fails; only after it
            ' exits may the marker appear.
            program.Kill()
            program.WaitForExit()
        End Try
        ' Once the program has ended, AppKiller must start the update within WaitFor's 20 seconds.
        Assert.True(WaitFor(update & ".started"))
        File.Delete(update)
        File.Delete(update & ".started")
    End Sub

End Class
