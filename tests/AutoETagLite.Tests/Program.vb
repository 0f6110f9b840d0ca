Imports System.Threading
Imports Xunit.Runners

''' <summary>Runs every test in this exe and ends with "N passed, N failed".</summary>
Module Program
    Function Main() As Integer
        Dim passed, failed As Integer
        Dim done As New ManualResetEvent(False)
        ' WithoutAppDomain runs the tests inside this process, so they share the harness's module
        ' state, such as the database helper and the service URLs.
        Using runner As AssemblyRunner = AssemblyRunner.WithoutAppDomain(Reflection.Assembly.GetExecutingAssembly().Location)
            ' Interlocked guards the counts because the runner calls these handlers from its own
            ' threads.
            runner.OnTestPassed = Sub(info) Interlocked.Increment(passed)
            runner.OnTestFailed = Sub(info)
                                                Interlocked.Increment(failed)
                                                Console.WriteLine("[FAIL] " & info.TestDisplayName & vbLf & info.ExceptionMessage & vbLf & info.ExceptionStackTrace)
                                            End Sub
            runner.OnExecutionComplete = Sub(info) done.Set()
            ' Tests run one at a time because they share one database file and one module state.
            runner.Start(parallel:=False)
            done.WaitOne()
            ' The runner reports completion just before it is idle.
            While runner.Status <> AssemblyRunnerStatus.Idle
                Thread.Sleep(50)
            End While
        End Using
        Console.WriteLine(passed & " passed, " & failed & " failed")
        ' Any failure gives exit code 1.
        Return If(failed = 0, 0, 1)
    End Function
End Module
