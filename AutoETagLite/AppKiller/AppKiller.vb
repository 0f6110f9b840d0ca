''' <summary>
''' Hands an update over: waits for AutoETagLite to end, then starts the file it was given (the
''' downloaded installer). AutoETagLite starts it as it closes.
''' </summary>
Module AppKiller
    Sub Main(ByVal args() As String)
        For Each running As Process In Process.GetProcesses().Where(AddressOf IsAutoETagLite).ToList()
            ' Polled: Mono cannot wait for a process that it did not start.
            While Not running.HasExited
                Threading.Thread.Sleep(250)
            End While
        Next
        ' The program passes the file's path unquoted, so a path with spaces arrives in pieces.
        Process.Start(New ProcessStartInfo(String.Join(" ", args)) With {.UseShellExecute = True})
    End Sub

    ''' <summary>
    ''' The program by its process name, or, under Mono (whose processes are all named after it),
    ''' by the command line that /proc keeps.
    ''' </summary>
    Private Function IsAutoETagLite(ByVal p As Process) As Boolean
        Dim commandLine As String = "/proc/" & p.Id & "/cmdline"
        Try
            If IO.File.Exists(commandLine) Then Return IO.File.ReadAllText(commandLine).Split(ChrW(0)).Any(Function(arg) IO.Path.GetFileName(arg) = "AutoETagLite.exe")
            Return p.ProcessName = "AutoETagLite"
        Catch ex As Exception
            ' A process that ended meanwhile.
            Return False
        End Try
    End Function
End Module
