Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

''' <summary>
''' The stand-in services, started for one test on a free port with a fresh copy of their data, and
''' the program set up against them through its own Setup window.
''' </summary>
Public Class StandIns
    Implements IDisposable

    Public ReadOnly Port As Integer
    Public ReadOnly DataFolder As String = Path.Combine(Path.GetTempPath(), "standins-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Spool As String = Path.Combine(DataFolder, "spool")
    Private ReadOnly _process As Process

    ''' <summary>On the given port, else a free one.</summary>
    Public Sub New(Optional ByVal onPort As Integer = 0)
        Directory.CreateDirectory(Spool)
        Environment.SetEnvironmentVariable("CRYSTAL_SPOOL", Spool)
        File.Copy(Path.Combine(Folder, "standin-data.txt"), Path.Combine(DataFolder, "standin-data.txt"))
        Dim probe As New TcpListener(IPAddress.Loopback, onPort)
        probe.Start()
        Port = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        _process = Process.Start(New ProcessStartInfo("mono", "StandInServices.exe " & Port & " """ & Path.Combine(DataFolder, "standin-data.txt") & """") With {
                                 .WorkingDirectory = Folder, .UseShellExecute = False, .RedirectStandardOutput = True})
        _process.StandardOutput.ReadLine()
        FreshDatabase()
    End Sub

    Public ReadOnly Property TagServerUrl As String
        Get
            Return "http://127.0.0.1:" & Port & "/Service.asmx"
        End Get
    End Property

    Public Function Log() As String
        Dim file As String = Path.Combine(DataFolder, "standin.log")
        Return If(IO.File.Exists(file), IO.File.ReadAllText(file), "")
    End Function

    ''' <summary>The print jobs that the report stand-in wrote, oldest first.</summary>
    Public Function Jobs() As String()
        Return Directory.GetFiles(Spool, "job*.txt").OrderBy(Function(f) f).Select(Function(f) File.ReadAllText(f)).ToArray()
    End Function

    ''' <summary>Saves Setup through the program's Setup window, as a dealer would.</summary>
    Public Sub SetUp(Optional ByVal password As String = "secret", Optional ByVal pin As String = "1234")
        Using setup As New frmSetup()
            setup.Show()
            setup.txtURL.Text = TagServerUrl
            setup.txtAccountID.Text = "dealer1"
            setup.txtPassword.Text = password
            setup.txtPIN.Text = pin
            setup.txtLicenseNo.Text = "VI/1234567/1"
            setup.btnOK.PerformClick()
        End Using
    End Sub

    ''' <summary>Opens the main window as the program does once Setup is saved.</summary>
    Public Function MainWindow() As frmAutoETag
        SetUp()
        Dim main As New frmAutoETag()
        main.Show()
        Return main
    End Function

    ''' <summary>Searches for the customer and vehicle, then fills in the insurance on frame 1.</summary>
    Public Shared Function Query(ByVal main As frmAutoETag, ByVal license As String, ByVal vin As String) As List(Of String)
        main.txtDLSearch.Text = license
        main.txtVINSearch.Text = vin
        Dim shown As List(Of String) = ClosingDialogs(Sub() main.btnNext.PerformClick())
        main.cboInsuranceCompany.Text = "STATE FARM"
        main.cboInsuranceType.Text = "POLICY"
        main.txtPolicyNo.Text = "P1"
        Return shown
    End Function

    ''' <summary>Runs work, answering Yes, OK or Print to each dialog it opens.</summary>
    Public Shared Function Answering(ByVal work As Action) As List(Of String)
        Return ClosingDialogs(work, Sub(f) AllControls(f).OfType(Of Button)().FirstOrDefault(Function(b) {"Yes", "OK", "Print"}.Contains(b.Text.Replace("&", "")))?.PerformClick())
    End Function


    Public Sub Dispose() Implements IDisposable.Dispose
        If Not _process.HasExited Then _process.Kill()
        _process.WaitForExit()
        Directory.Delete(DataFolder, True)
    End Sub
End Class
