Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program as a user starts it: Module1.Main on its own UI thread, which ends in the main
''' window's modal loop. Tests hand their work to that thread with Run, so every form is touched
''' on the thread that made it. The first start finds no preferences (HOME is a new folder in the
''' test command), so Main copies the shipped Milavio.ini and Form3_Load shows the setup wizard.
''' </summary>
Public Module TheProgram
    Private UiContext As SynchronizationContext
    Private UiThread As Thread
    Public StartError As Exception
    Public HomeFolder As String = Path.Combine(Path.GetTempPath(), "milavio-home-" & Process.GetCurrentProcess().Id)

    ''' <summary>Starts Main once; returns when its UI thread takes work.</summary>
    Public Sub Start()
        If UiThread IsNot Nothing Then Return
        Directory.CreateDirectory(HomeFolder)
        Dim Ready As New ManualResetEvent(False)
        UiThread = New Thread(Sub()
                                  Dim Anchor As New Control()
                                  UiContext = SynchronizationContext.Current
                                  Ready.Set()
                                  Try
                                      Module1.Main()
                                  Catch ex As Exception
                                      StartError = ex
                                  End Try
                              End Sub)
        UiThread.SetApartmentState(ApartmentState.STA)
        UiThread.IsBackground = True
        UiThread.Start()
        Ready.WaitOne()
        ' The wizard of a first start: its three pages, with the test's home folder.
        WaitFor(Function() FSWizard.Visible Or FForm3.Visible, 60)
        Run(Sub()
                If FSWizard.Visible Then
                    FSWizard.HomeFolder.Text = HomeFolder
                    For i As Integer = 1 To 3
                        FSWizard.Button2Click(Nothing, EventArgs.Empty)
                    Next
                End If
            End Sub)
        WaitFor(Function() FForm3.Visible, 60)
    End Sub

    ''' <summary>Runs work on the program's UI thread and waits for it, failing after a timeout.</summary>
    Public Sub Run(ByVal work As Action, Optional ByVal seconds As Integer = 60)
        Dim Failure As Exception = Nothing
        Dim Done As New ManualResetEvent(False)
        UiContext.Post(Sub()
                           Try
                               work()
                           Catch ex As Exception
                               Failure = ex
                           End Try
                           Done.Set()
                       End Sub, Nothing)
        If Not Done.WaitOne(seconds * 1000) Then Throw New TimeoutException("The program's UI thread did not finish the work in time (a dialog left open?)")
        If Failure IsNot Nothing Then Throw New Exception("On the UI thread: " & Failure.Message, Failure)
    End Sub

    Public Function RunGet(Of T)(ByVal work As Func(Of T), Optional ByVal seconds As Integer = 60) As T
        Dim Result As T
        Run(Sub() Result = work(), seconds)
        Return Result
    End Function

    ''' <summary>Polls a condition on the UI thread until it holds.</summary>
    Public Sub WaitFor(ByVal condition As Func(Of Boolean), ByVal seconds As Integer)
        Dim Deadline As Date = Now.AddSeconds(seconds)
        Do
            If StartError IsNot Nothing Then Throw New Exception("Main failed: " & StartError.ToString())
            If UiContext IsNot Nothing AndAlso RunGet(condition) Then Return
            Thread.Sleep(100)
        Loop While Now < Deadline
        Throw New TimeoutException("Condition not met in " & seconds & " s; open windows: " & RunGet(Function() String.Join(", ", Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible).Select(Function(f) f.Text & " [" & String.Join(" | ", f.Controls.Cast(Of Control).Select(Function(c) c.Text)) & "]"))))
    End Sub

    ''' <summary>A control or field of a form that its class keeps private.</summary>
    Public Function Field(ByVal owner As Object, ByVal name As String) As Object
        Return owner.GetType().GetField(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.IgnoreCase).GetValue(owner)
    End Function

    ''' <summary>A new empty folder under the test's temporary area.</summary>
    Public Function NewFolder(ByVal name As String) As String
        Dim p As String = Path.Combine(HomeFolder, name)
        If Directory.Exists(p) Then Directory.Delete(p, True)
        Directory.CreateDirectory(p)
        Return p
    End Function
End Module
