''' <summary>
''' Checks the hotkey dialog, loading of hotkeys.ini, registration of free key combinations,
''' pressing a registered combination, and release on exit. Tests write hotkeys.ini lines as
''' name;percent;modifiers;key, where 2 is Ctrl, and 116 and 117 are the Keys values of F5 and F6.
''' Key presses and grabs go through the X server, where a combination held by another client cannot
''' be registered.
''' </summary>
Public Class HotkeyTests

    ' Another X client, for a key combination that it holds.
    Private Declare Function XOpenDisplay Lib "libX11" (ByVal name As IntPtr) As IntPtr
    Private Declare Function XDefaultRootWindow Lib "libX11" (ByVal display As IntPtr) As IntPtr
    Private Declare Function XKeysymToKeycode Lib "libX11" (ByVal display As IntPtr, ByVal keysym As IntPtr) As Byte
    Private Declare Function XGrabKey Lib "libX11" (ByVal display As IntPtr, ByVal keycode As Integer, ByVal modifiers As Integer, ByVal window As IntPtr, ByVal ownerEvents As Boolean, ByVal pointerMode As Integer, ByVal keyboardMode As Integer) As Integer
    Private Declare Function XSync Lib "libX11" (ByVal display As IntPtr, ByVal discard As Boolean) As Integer
    Private Declare Function XCloseDisplay Lib "libX11" (ByVal display As IntPtr) As Integer

    <Fact>
    Public Sub TheDialogAddsEditsAndDeletesAndOKSavesAndRegisters()
        Ui.Run(
            Sub()
                ' Run's fresh folder has no hotkeys.ini, so this line is the only hotkey at start.
                File.WriteAllText("hotkeys.ini", "Low;50;2;116" & vbLf)
                Dim main As frmMain = Ui.Start()
                Dim dialog As dlgHotkeys = Ui.Forms.dlgHotkeys
                Ui.Answer = Sub(form)
                                dialog.txtName.Text = "High"
                                dialog.numGravValue.Value = 300
                                dialog.chkCtrl.Checked = True
                                dialog.cmbKey.SelectedItem = Keys.F6
                                dialog.btnAdd.PerformClick()
                                ' The list now holds Low, then High; selecting Low loads its name,
                                ' 50, Ctrl and F5 into the controls.
                                dialog.lstHotkeys.SelectedIndex = 0
                                dialog.numGravValue.Value = 75
                                ' Edit replaces Low with a new Hotkey at 75 %, keeping the other
                                ' loaded fields.
                                dialog.btnEdit.PerformClick()
                                dialog.txtName.Text = "Gone"
                                dialog.btnAdd.PerformClick()
                                ' Gone was added with Low's Ctrl+F5 and 75 %, and is deleted again
                                ' as the third entry.
                                dialog.lstHotkeys.SelectedIndex = 2
                                dialog.btnDelete.PerformClick()
                                dialog.OK_Button.PerformClick()
                            End Sub
                main.HotkeysToolStripMenuItem1.PerformClick()
                Assert.Equal({"High;300;2;117", "Low;75;2;116"}, File.ReadAllLines("hotkeys.ini"))
                ' Both hotkeys end up registered after OK.
                Assert.Equal({True, True}, Hotkeys.Select(Function(hkey) hkey.IsRegistered))

                Ui.Answer = Sub(form)
                                dialog.lstHotkeys.SelectedIndex = 0
                                dialog.numGravValue.Value = 10
                                dialog.btnEdit.PerformClick()
                                dialog.btnDelete.PerformClick()
                                ' Edit and Delete only touched the list box, so Cancel must leave
                                ' both the file and Hotkeys as they were saved before.
                                dialog.Cancel_Button.PerformClick()
                            End Sub
                main.HotkeysToolStripMenuItem.PerformClick()
                Assert.Equal({"High;300;2;117", "Low;75;2;116"}, File.ReadAllLines("hotkeys.ini"))
                Assert.Equal({"High;300", "Low;75"}, Hotkeys.Select(Function(hkey) hkey.Name & ";" & hkey.Value))
            End Sub)
    End Sub

    <Fact>
    Public Sub StartKeepsTheFourFieldLinesAndRegistersWhatIsFree()
        Dim other As IntPtr = XOpenDisplay(IntPtr.Zero)
        ' Ctrl+F6 is the combination of the Held line, so holding it before the program starts
        ' makes the program's registration of Held fail.
        XGrabKey(other, XKeysymToKeycode(other, New IntPtr(&HFFC3)), 4, XDefaultRootWindow(other), False, 1, 1) ' Ctrl+F6
        XSync(other, False)
        Try
            Ui.Run(
                Sub()
                    ' Short has three fields and must be dropped; NoKey has key 0, Keys.None, and
                    ' is kept but not registered.
                    File.WriteAllLines("hotkeys.ini", {"Moon;50;2;116", "Short;20;2", "NoKey;10;0;0", "Held;30;2;117"})
                    Ui.Start()
                    Assert.Equal({"Moon True", "NoKey False", "Held False"}, Hotkeys.Select(Function(hkey) hkey.Name & " " & hkey.IsRegistered))
                End Sub)
        Finally
            ' Closing the display releases the grab even when the test fails.
            XCloseDisplay(other)
        End Try
    End Sub

    <Fact>
    Public Sub PressingAHotkeySetsTheGameToItsValue()
        Ui.Run(
            Sub()
                File.WriteAllText("hotkeys.ini", "Moon;50;2;116" & vbLf)
                StartGame()
                Dim main As frmMain = Ui.Start()
                ' Ctrl+F5 matches Moon's modifiers 2 and key 116.
                Process.Start("xdotool", "key ctrl+F5").WaitForExit()
                WaitUntil(Function() main.lblCurrentGravity.Text = "Current gravity: 50 %")
                ' 50 % is written as 50 / 100 * 0.008 = 0.004.
                WaitUntil(Function() GamePrinted("gravity 0.004"))
            End Sub)
    End Sub

    <Fact>
    Public Sub ExitUnregistersTheHotkeysAndClosesTheGameHandle()
        Ui.Run(
            Sub()
                File.WriteAllText("hotkeys.ini", "Moon;50;2;116" & vbLf)
                StartGame()
                Dim main As frmMain = Ui.Start()
                ' Start has already opened a handle to the game.
                Assert.NotEqual(IntPtr.Zero, SAHandle)
                main.ExitToolStripMenuItem1.PerformClick()
                Assert.Equal(IntPtr.Zero, SAHandle)

                Ui.Start()
                ' Registering Moon again in a new window works only if Exit released the earlier
                ' registration.
                Assert.True(Hotkeys.Single().IsRegistered)
            End Sub)
    End Sub

End Class
