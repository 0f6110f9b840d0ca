''' <summary>The jobs that run against the stand-in services, and the error paths they rest on.</summary>
Public Class ServiceJobTests

    <Fact>
    Public Sub MainWindow_ShowsTheCounts_AndAWrongPasswordSendsTheDealerToSetup()
        Using services As New StandIns(), main As frmAutoETag = services.MainWindow()
            Assert.Equal("Print-On-Demand Available: 25", main.lblPOD.Text)
            Assert.Equal("Transfer Existing Metal Tag Available: 4", main.lblXFER.Text)
            Assert.True(main.btnOrderNow.Visible)

            services.SetUp(password:="wrong")
            main.UpdateLabels()
            Assert.Equal("Invalid Account ID or Password", main.lblPOD.Text)
            main.txtDLSearch.Text = "S123456789012"
            main.txtVINSearch.Text = "1FTEX1CM9BFA00001"
            Assert.Equal({"Setup"}, ClosingDialogs(Sub() main.btnNext.PerformClick()))
            Assert.Equal(0, main.intFrame)
            main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub IssuingAPrintOnDemandTag_RecordsItEverywhere_AndPrintsIt()
        Using services As New StandIns(), main As frmAutoETag = services.MainWindow()
            Assert.Empty(StandIns.Query(main, "S123456789012", "1FTEX1CM9BFA00001"))
            Assert.Equal(1, main.intFrame)
            Assert.Equal({"1001", "PAT", "LEE", "FORD", "PICKUP", "AUTO", "LEON"}, {main.txtCustomerNumber.Text, main.txtFirst.Text, main.txtLast.Text, main.cboMake.Text, main.cboBody.Text, main.cboType.Text, main.cboCounty.Text})

            Assert.Empty(ClosingDialogs(Sub() main.btnNext.PerformClick()))
            Assert.Equal(3, main.intFrame)
            Assert.Equal("Finish", main.btnCancel.Text)
            Dim result As DataRow = Rows("SELECT * FROM Results")(0)
            Dim transaction As String = CStr(result("TransactionID"))
            Assert.Equal("T100101", result("LicensePlateNumber"))
            Assert.Equal({"1001", "OK", "5.00", "STATE FARM", "U101"}, {result("CustomerNumber"), result("StatusString"), result("ChargedFeeAmount"), result("InsCompany"), result("ControlNumber")})
            Assert.Equal(Today.AddDays(30).ToString("MM/dd/yyyy"), result("ExpireDate"))
            Assert.Contains("T100101", main.lblTagIssued.Text)
            Assert.Equal("PAT J LEE", Rows("SELECT CustomerName FROM Customer WHERE CustomerNumber = '1001'")(0)(0))
            Assert.Equal("PICKUP", Rows("SELECT Body FROM Vehicle WHERE VIN = '1FTEX1CM9BFA00001'")(0)(0))
            Assert.Contains("PIN=****", CStr(Rows("SELECT DataSent FROM RawData")(0)(0)))
            Assert.Equal(0, Rows("SELECT * FROM NewRequests").Count)
            Assert.Contains(transaction, File.ReadAllText(Path.Combine(CommonDataPath, "taglog.txt")))
            Assert.Contains("LogTagEntry dealer1 PrintOnDemand tag T100101 transaction " & transaction & " VIN 1FTEX1CM9BFA00001 customer PAT J LEE", services.Log())
            Assert.Equal("Print-On-Demand Available: 24", main.lblPOD.Text)

            main.chkPreview.Checked = False
            StandIns.Answering(Sub() main.btnPrint.PerformClick())
            StandIns.Answering(Sub() main.btnPrintRegistration.PerformClick())
            Dim jobs() As String = services.Jobs()
            Assert.Equal(2, jobs.Length)
            Assert.Contains("Temp tag template.rpt", jobs(0))
            Assert.Contains("Selection: {Results.TransactionID} = '" & transaction & "'", jobs(0))
            Assert.Contains("VehicleReg.rpt", jobs(1))
            Assert.Contains("Copies: 2", jobs(1))
            main.Close()
        End Using
    End Sub

End Class
