''' <summary>
''' Drives the main window against a gta_sa process to check starting the game, writing gravity,
''' failure messages and reopening the handle after a restart. Each test runs inside Ui.Run.
''' Ui.Answer scripts the modal dialog that a click opens, and Messages catches message boxes.
''' Written gravity is checked through the lines the started game prints.
''' </summary>
Public Class GameTests

    <Fact>
    Public Sub StartSanAndreasAsksForTheGameOnceThenUsesTheSavedPath()
        Ui.Run(
            Sub()
                Dim game As String = Path.Combine(Stubs, "gta_sa.exe")
                Dim main As frmMain = Ui.Start()
                Ui.Answer = Sub(dialog)
                                ' The file dialog's name box starts with gta_sa.exe.
                                Dim controls As New List(Of Control) From {dialog}
                                ' Breadth-first walk: the list grows while it is indexed, and the
                                ' loop ends once every control and its children have been visited.
                                For i As Integer = 0 To Integer.MaxValue
                                    If i = controls.Count Then Exit For
                                    controls.AddRange(controls(i).Controls.Cast(Of Control))
                                Next
                                controls.OfType(Of ComboBox).First(Function(box) box.Text = "gta_sa.exe").Text = game
                                controls.OfType(Of Button).First(Function(button) button.Text.Contains("Open")).PerformClick()
                            End Sub
                main.StartSanAndreasToolStripMenuItem.PerformClick()
                ' The chosen path must be saved under SA_Path before the game is waited for.
                Assert.Equal(game, GetSetting("SA_Path", ""))
                WaitUntil(AddressOf IsSARunning)

                ' Single fails the test if more than one game runs.
                Process.GetProcessesByName("gta_sa").Single().Kill()
                WaitUntil(Function() Not IsSARunning())
                Dim asked As Boolean = False
                Ui.Answer = Sub(dialog)
                                asked = True
                                dialog.Close()
                            End Sub
                ' The second start must use the saved path; asked only turns True if a dialog
                ' opens.
                main.StartSanAndreasToolStripMenuItem.PerformClick()
                WaitUntil(AddressOf IsSARunning)
                Assert.False(asked)
            End Sub)
    End Sub

    <Fact>
    Public Sub SetWritesTheDialogValueIntoTheRunningGame()
        Ui.Run(
            Sub()
                StartGame()
                Dim main As frmMain = Ui.Start()
                ' Start reads the game's gravity, so the label shows 100 % before anything is
                ' written.
                Assert.Equal("Current gravity: 100 %", main.lblCurrentGravity.Text)

                Ui.Answer = Sub(dialog)
                                Ui.Forms.dlgGrav.numGravity.Value = 200
                                Ui.Forms.dlgGrav.OK_Button.PerformClick()
                            End Sub
                main.btnSet.PerformClick()
                Assert.Equal("Current gravity: 200 %", main.lblCurrentGravity.Text)
                ' 200 % is written as 200 / 100 * 0.008 = 0.016.
                WaitUntil(Function() GamePrinted("gravity 0.016"))
            End Sub)
    End Sub

    <Fact>
    Public Sub SetSaysWhenTheGameIsNotRunningOrTheWriteFails()
        Ui.Run(
            Sub()
                Dim main As frmMain = Ui.Start()
                main.SetToolStripMenuItem.PerformClick()
                Assert.Equal({"San Andreas is not running. Start it first!"}, Messages)
                ' With no game running, the gravity dialog is never opened.
                Assert.Equal(0, Application.OpenForms.OfType(Of dlgGrav).Count)

                ' A program under the game's name that has no gravity to write.
                Dim other As String = Path.Combine(Environment.CurrentDirectory, "gta_sa.exe")
                File.Copy("/bin/sleep", other)
                ' The argument keeps the copy running for 60 seconds, so it stays found under the
                ' game's name while the write is tried.
                StartGame(other, "60")
                Dim label As String = main.lblCurrentGravity.Text
                Ui.Answer = Sub(dialog) Ui.Forms.dlgGrav.OK_Button.PerformClick()
                main.SetToolStripMenuItem1.PerformClick()
                Assert.Equal("Failed to set gravity.", Messages.Last())
                ' A failed write leaves Gravity, and with it the label, as they were.
                Assert.Equal(label, main.lblCurrentGravity.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub AGameStartedAgainIsReachedThroughANewHandle()
        Ui.Run(
            Sub()
                Dim first As Process = StartGame()
                Dim main As frmMain = Ui.Start()
                ' Start already opened a handle to the first game, so killing that game leaves the
                ' handle pointing at a process that is gone.
                first.Kill()
                first.WaitForExit()
                StartGame()
                Ui.Answer = Sub(dialog)
                                Ui.Forms.dlgGrav.numGravity.Value = 300
                                Ui.Forms.dlgGrav.OK_Button.PerformClick()
                            End Sub
                main.btnSet.PerformClick()
                ' 300 % becomes 0.024, which only shows up if the write reached the second game
                ' through a newly opened handle.
                WaitUntil(Function() GamePrinted("gravity 0.024"))
            End Sub)
    End Sub

End Class
