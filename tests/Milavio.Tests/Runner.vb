Imports Xunit.Runners

''' <summary>
''' Runs this assembly's tests in its own process, so that the program under test sees its own
''' folder as Application.StartupPath and an empty command line, as when a user starts it. Prints
''' each failure and a closing line "N passed, N failed"; the exit code is the number failed.
''' </summary>
Public Module Runner
    Private ReadOnly Finished As New Threading.ManualResetEvent(False)
    Private Passed, Failed, Skipped As Integer

    Public Function Main() As Integer
        Using Tests As AssemblyRunner = AssemblyRunner.WithoutAppDomain(GetType(Runner).Assembly.Location)
            Tests.OnTestPassed = Sub(info) Threading.Interlocked.Increment(Passed)
            Tests.OnTestSkipped = Sub(info) Threading.Interlocked.Increment(Skipped)
            Tests.OnTestFailed = Sub(info)
                                     Threading.Interlocked.Increment(Failed)
                                     Console.WriteLine("[FAIL] " & info.TestDisplayName & vbLf & info.ExceptionMessage & vbLf & info.ExceptionStackTrace)
                                 End Sub
            Tests.OnExecutionComplete = Sub(info) Finished.Set()
            ' MILAVIO_TESTS names one test class to run alone; empty runs them all.
            Dim Only As String = Environment.GetEnvironmentVariable("MILAVIO_TESTS")
            Tests.Start(If(String.IsNullOrEmpty(Only), Nothing, Only), parallel:=False)
            Finished.WaitOne()
            Do While Tests.Status <> AssemblyRunnerStatus.Idle
                Threading.Thread.Sleep(100)
            Loop
        End Using
        Console.WriteLine(Passed & " passed, " & Failed & " failed, " & Skipped & " skipped")
        Return Failed
    End Function
End Module
