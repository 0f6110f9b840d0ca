Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>One test for each job that the program runs on its own database.</summary>
Public Class ProgramJobTests

    <Fact>
    Public Sub Start_UpgradesTheDatabaseFromTheSchema_AndRewritesTheLicenceNumber()
        ' Builds an older database by hand: a Setup table with six columns and no DURL or
        ' CreditCardInfo, holding one row whose licence number uses dashes.
        File.Delete(DatabaseFile)
        data = New datahelper With {.LoginInfo = GetDataLogin()}
        data.ExecuteNonQuery(data.GetConnectionString, "CREATE TABLE Setup ([UID] AUTOINCREMENT, [URL] TEXT(255), [AccountID] TEXT(50), [Password] TEXT(50), [PIN] TEXT(20), [LicenseNo] TEXT(30))")
        SaveSetup("http://127.0.0.1:9/Service.asmx", "VI-1234567-1")
        ' The start applies dbschema.ini from the program folder, and RunTheProgram takes the
        ' file's removal as the sign that the upgrade ran.
        PlaceSchema()
        Dim errlog As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "Contoso Tagworks", "AutoETagLite", "errlog.txt")
        ' The error log's length before the run, or 0 when the log is missing, lets a later check
        ' prove the start wrote no error.
        Dim errorsBefore As Long = If(File.Exists(errlog), New FileInfo(errlog).Length, 0)

        RunTheProgram("")

        Dim setup As DataRow = Rows("SELECT * FROM Setup")(0)
        ' The dashes of VI-1234567-1 must become slashes, and the other Setup values must survive
        ' the upgrade.
        Assert.Equal("VI/1234567/1", setup("LicenseNo"))
        Assert.Equal("dealer1", setup("AccountID"))
        ' Both columns missing from the hand-made table must have been added from the schema.
        Assert.True(setup.Table.Columns.Contains("DURL") And setup.Table.Columns.Contains("CreditCardInfo"))
        ' Lookup rows such as the CHEV make must come from the schema as well.
        Assert.Equal("CHEVROLET", Rows("SELECT MakeValue FROM Makes WHERE MakeCode = 'CHEV'")(0)(0))
        Assert.Equal(errorsBefore, If(File.Exists(errlog), New FileInfo(errlog).Length, 0))
        ' The CREATE of a table that is there fails, and the failure reaches the caller.
        Assert.ThrowsAny(Of Exception)(Sub() data.ExecuteNonQuery(data.GetConnectionString, "CREATE TABLE Setup ([UID] AUTOINCREMENT)"))

        ' A command line that is not type,state,DL,VIN still lets the start build the database.
        File.Delete(DatabaseFile)
        PlaceSchema()
        RunTheProgram("0,FL")
        Assert.Equal("CHEVROLET", Rows("SELECT MakeValue FROM Makes WHERE MakeCode = 'CHEV'")(0)(0))
    End Sub

    Private Shared Sub RunTheProgram(ByVal arguments As String)
        ' Trim drops the trailing space when there are no arguments, and UseShellExecute False
        ' runs mono directly in the program folder.
        Dim program As Process = Process.Start(New ProcessStartInfo("mono", ("AutoETagLite.exe " & arguments).Trim()) With {.WorkingDirectory = Folder, .UseShellExecute = False})
        Try
            Dim deadline As Date = Now.AddSeconds(60)
            ' Waits up to 60 seconds for the start to remove dbschema.ini, then four more seconds.
            ' The program must still be running after that, so a crash during the start fails the
            ' test.
            While File.Exists(Path.Combine(Folder, "dbschema.ini")) AndAlso Now < deadline
                Thread.Sleep(200)
            End While
            Thread.Sleep(4000)
            Assert.False(program.HasExited)
        Finally
            ' The program is killed and awaited in every case, so it has ended before the test
            ' reads or deletes its database.
            If Not program.HasExited Then program.Kill()
            program.WaitForExit()
        End Try
    End Sub

    <Fact>
    Public Sub Setup_IsSavedAndReadBack_AndTheLabelThenAsksTheTagServer()
        FreshDatabase()
        Using main As New frmAutoETag()
            main.Show()
            ' With no Setup row the label asks for setup first, yet the type and insurance
            ' drop-downs are already filled from the lookup tables.
            Assert.Equal("Run Setup First", main.lblPOD.Text)
            Assert.Contains("AUTO", main.cboType.Items.Cast(Of Object).Select(Function(i) CStr(i)))
            Assert.Contains("POLICY", main.cboInsuranceType.Items.Cast(Of Object).Select(Function(i) CStr(i)))

            Using setup As New frmSetup()
                setup.Show()
                setup.txtURL.Text = "http://127.0.0.1:9/Service.asmx"
                setup.txtAccountID.Text = "dealer9"
                setup.txtPassword.Text = "pw"
                setup.txtPIN.Text = "4321"
                setup.txtLicenseNo.Text = "VI-7654321-2"
                ' OK saves the form's values to the Setup row.
                setup.btnOK.PerformClick()
            End Using
            Dim row As DataRow = Rows("SELECT * FROM Setup")(0)
            ' The saved licence must use slashes, and the module's licence globals must hold its
            ' three parts.
            Assert.Equal("VI/7654321/2", row("LicenseNo"))
            Assert.Equal("4321", row("PIN"))
            Assert.Equal({"VI", "7654321", "2"}, {strLicenseTypeCode, strLicenseNumber, strLicenseSuffix})

            ' A new setup form must read the saved row back.
            Using again As New frmSetup()
                again.Show()
                Assert.Equal("dealer9", again.txtAccountID.Text)
                Assert.Equal("http://127.0.0.1:9/Service.asmx", again.txtURL.Text)
            End Using

            ' The saved URL points at port 9, where nothing listens, so the request to the tag
            ' server fails. The label must then report it unavailable, and the program must switch
            ' to working offline.
            main.UpdateLabels()
            Assert.Equal("Tag Server Unavailable", main.lblPOD.Text)
            Assert.True(WorkingOffline)
            main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Lookups_TranslateBothWays_AndControlNumbersCountUp()
        FreshDatabase()
        ' Lookups run both from value to code and from code to value; a value with no match gives
        ' an empty string.
        Assert.Equal("CHEV", GetMakeCode("CHEVROLET"))
        Assert.Equal("MOTORCYCLE", GetTypeValue("MC"))
        Assert.Equal("MIAMI-DADE", GetCountyValue("13"))
        Assert.Equal("NIC", GetInsuranceCompanyCode("NO INSURANCE COMPANY"))
        Assert.Equal("", GetMakeCode("NO SUCH MAKE"))

        ' Control numbers need a Setup row. Each call hands out the next number, U101 then U102,
        ' and the last one handed out is stored in ETRCurrentPlate.
        SaveSetup("http://127.0.0.1:9/Service.asmx", "VI/1234567/1")
        Assert.Equal("U101", GetControlNumber())
        Assert.Equal("U102", GetControlNumber())
        Assert.Equal("U102", Rows("SELECT ETRCurrentPlate FROM Setup")(0)(0))
    End Sub

    <Fact>
    Public Sub IssuedTags_ListsTheTagsNotVoided()
        FreshDatabase()
        Dim insert As String = "INSERT INTO Results ([DateTime], VIN, CustomerNumber, LicensePlateNumber, LicensePlateCode, LicensePlateUsedFlag, BodyTypeUsedFlag, UnitType, InitialExemptFlag, VehicleAgeUsedFlag, VehicleClassCode, TransactionID, ChargedFeeAmount, StatusString, StatusMessageString) VALUES (?, ?, 'C1', ?, 'TT', 'N', 'N', 'A', 'N', 'N', '01', ?, '5.00', ?, 'DONE')"
        ' Four results are added: TX1 now and OK, TX2 two days ago and voided, TX3 yesterday and
        ' OK, TX4 fifty days ahead and OK.
        data.ExecuteNonQuery(data.GetConnectionString, insert, {Now, "1FTEX1CM9BFA00001", "T100", "TX1", "OK"})
        data.ExecuteNonQuery(data.GetConnectionString, insert, {Now.AddDays(-2), "1FTEX1CM9BFA00002", "T101", "TX2", "VD"})
        data.ExecuteNonQuery(data.GetConnectionString, insert, {Now.AddDays(-1), "1FTEX1CM9BFA00003", "T102", "TX3", "OK"})
        data.ExecuteNonQuery(data.GetConnectionString, insert, {Now.AddDays(50), "1FTEX1CM9BFA00004", "T103", "TX4", "OK"})

        Using plates As New frmPlates()
            ' Showing the list must bring up exactly one Information message box.
            Dim captions As List(Of String) = ClosingDialogs(Sub() plates.Show())
            Assert.Equal({"Information"}, captions)
            ' Only TX1 and TX3 are listed, in that order; the voided TX2 and the future-dated TX4
            ' are left out. Sub-item 11 holds the transaction ID and sub-item 1 the VIN.
            Assert.Equal({"TX1", "TX3"}, plates.lv1.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(11).Text))
            Assert.Equal("1FTEX1CM9BFA00001", plates.lv1.Items(0).SubItems(1).Text)
        End Using
    End Sub

End Class
