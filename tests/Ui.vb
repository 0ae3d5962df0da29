Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs a test on a window thread of its own, in a working folder of its own that holds the
''' program's languages folder, and answers the dialogs and message boxes that the program opens.
''' </summary>
Public Module Ui
    ''' <summary>
    ''' Four levels above the test binaries' folder; StartGame runs gta_sa.exe from here.
    ''' </summary>
    Public ReadOnly Stubs As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "stubs"))
    ''' <summary>
    ''' Message box texts in the order shown, filled by AnswerDialogs.
    ''' </summary>
    Public Messages As New List(Of String)
    ''' <summary>
    ''' Called with each newly shown modal dialog that is not a message box; Run resets it to
    ''' closing the dialog.
    ''' </summary>
    Public Answer As Action(Of Form)
    ''' <summary>
    ''' Appended from output-reading threads, so it is only touched under SyncLock.
    ''' </summary>
    Public GameOutput As New List(Of String)
    Private AnswerFailure As Exception
    ''' <summary>
    ''' Dialogs already answered and still visible.
    ''' </summary>
    Private Answered As New HashSet(Of Form)

    Public Sub Run(ByVal test As Action)
        Dim failure As Exception = Nothing
        ' A random folder under the temp path, so files one test writes never meet another test's.
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Dim languages As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "languages")

        Directory.CreateDirectory(Path.Combine(folder, "languages"))
        File.Copy(Path.Combine(languages, "eng.gxt"), Path.Combine(folder, "languages", "eng.gxt"))
        ' Tests read and write hotkeys.ini and languages files relative to this folder.
        Environment.CurrentDirectory = folder
        ' Both settings are cleared so saved choices from an earlier test don't carry over.
        SaveSetting("LanguageFile", "")
        SaveSetting("SA_Path", "")
        Messages.Clear()
        GameOutput.Clear()
        AnswerFailure = Nothing
        Answer = Sub(dialog) dialog.Close()

        Dim thread As New Threading.Thread(
            Sub()
                ' A Windows Forms timer ticks through this thread's message loop, which modal
                ' dialogs keep pumping, so AnswerDialogs runs while a click waits on a dialog.
                Dim timer As New Timer With {.Interval = 100}
                AddHandler timer.Tick, AddressOf AnswerDialogs
                timer.Start()
                Try
                    test()
                Catch ex As Exception
                    failure = ex
                End Try
                timer.Dispose()
                ' Copied to a list first, because closing forms changes OpenForms.
                For Each form As Form In Application.OpenForms.Cast(Of Form).ToList()
                    form.Close()
                Next
            End Sub)
        ' Windows Forms needs a single-threaded apartment for its dialogs.
        thread.SetApartmentState(Threading.ApartmentState.STA)
        thread.Start()
        thread.Join()
        ' A game left running would make IsSARunning true in the next test.
        For Each game As Process In Process.GetProcessesByName("gta_sa")
            game.Kill()
            game.WaitForExit()
        Next
        ' A failure from the test wins over one from an answer.
        failure = If(failure, AnswerFailure)
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ' A dialog is answered once each time it opens.
    Private Sub AnswerDialogs(ByVal sender As Object, ByVal e As EventArgs)
        ' ToList fixes the set before any of these forms is closed.
        For Each form As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal And f.Visible And Not Answered.Contains(f)).ToList()
            Answered.Add(form)
            ' Removing the form on hide lets the same instance be answered when it is shown again.
            AddHandler form.VisibleChanged, Sub() If Not form.Visible Then Answered.Remove(form)
            ' Forms with a private msgbox_text field are taken as message boxes.
            Dim text As FieldInfo = form.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            If text IsNot Nothing Then
                Messages.Add(text.GetValue(form))
                form.Close()
            Else
                Try
                    Answer(form)
                Catch ex As Exception
                    AnswerFailure = ex
                    ' The dialog is closed so the test's click returns instead of waiting forever.
                    form.Close()
                End Try
            End If
        Next
    End Sub

    ''' <summary>Starts the program's main window, as the program does.</summary>
    Public Function Start() As frmMain
        Dim main As New frmMain()
        ' Show returns at once, so the test goes on with the window open.
        main.Show()
        Return main
    End Function

    ''' <summary>
    ''' My.Forms default instances, the same ones the program shows.
    ''' </summary>
    Friend Function Forms() As SA_GravTweak.My.MyProject.MyForms
        Return SA_GravTweak.My.MyProject.Forms
    End Function

    Public Sub WaitUntil(ByVal condition As Func(Of Boolean))
        ' Up to 100 tries 50 ms apart, about 5 seconds, pumping events so the window keeps
        ' handling hotkeys and timers on this thread.
        For i As Integer = 1 To 100
            If condition() Then Return
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Next
        ' Reports the timeout as a failed assertion.
        Assert.True(condition())
    End Sub

    ''' <summary>Starts the game's stand-in, or another program under its name, and collects what it prints.</summary>
    Public Function StartGame(Optional ByVal program As String = Nothing, Optional ByVal arguments As String = "") As Process
        Dim info As New ProcessStartInfo(If(program, Path.Combine(Stubs, "gta_sa.exe")), arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Dim game As Process = Process.Start(info)
        ' Lines arrive on another thread; a null Data marks the end of output and is skipped.
        AddHandler game.OutputDataReceived, Sub(s, e) If e.Data IsNot Nothing Then SyncLock GameOutput : GameOutput.Add(e.Data) : End SyncLock
        game.BeginOutputReadLine()
        WaitUntil(AddressOf IsSARunning)
        Return game
    End Function

    Public Function GamePrinted(ByVal line As String) As Boolean
        SyncLock GameOutput
            Return GameOutput.Contains(line)
        End SyncLock
    End Function
End Module
