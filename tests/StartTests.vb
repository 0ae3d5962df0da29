''' <summary>
''' Checks language loading and choice, the tray icon, the About box and the Readme message, each in
''' a fresh folder from Ui.Run that holds only languages/eng.gxt. Language files are key=value
''' lines. LanguageName names the menu entry, and other keys replace texts in the main window and in
''' the default instances of its dialogs.
''' </summary>
Public Class StartTests

    Private Function LanguageEntry(ByVal main As frmMain, ByVal name As String) As ToolStripItem
        ' First throws, failing the test, if no entry has that text.
        Return main.LanguageToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem).First(Function(item) item.Text = name)
    End Function

    <Fact>
    Public Sub StartListsTheLanguagesAndAChosenOneTranslatesAndIsKept()
        Ui.Run(
            Sub()
                File.WriteAllText("languages/deu.gxt", "LanguageName=Deutsch" & vbLf & "Translator=T" & vbLf & "MenuFile=Datei" & vbLf & "DialogSetGravity=Schwerkraft" & vbLf & "MenuAbout=Info")
                ' A file without LanguageName gets no menu entry, as the expected list below
                ' shows.
                File.WriteAllText("languages/none.gxt", "MenuFile=Nichts")
                Dim main As frmMain = Ui.Start()
                ' With no saved choice, the program falls back to eng.gxt.
                Assert.Equal("eng.gxt", LanguageFile)
                ' Sorted so the check does not rest on menu order.
                Assert.Equal({"Deutsch", "English"}, main.LanguageToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem).Select(Function(item) item.Text).OrderBy(Function(text) text))

                LanguageEntry(main, "Deutsch").PerformClick()
                Assert.Equal("Datei", main.FileToolStripMenuItem1.Text)
                ' The translation reaches the default form instances, not just the main window.
                Assert.Equal("Schwerkraft", Ui.Forms.dlgGrav.Text)
                Assert.Equal("Info", Ui.Forms.frmAbout.Text)
                main.Close()

                ' A new main window starts in German, since the choice was saved as a setting.
                Assert.Equal("Datei", Ui.Start().FileToolStripMenuItem1.Text)

                ' A saved language whose file is gone gives way to eng.gxt.
                File.Delete("languages/deu.gxt")
                Ui.Start()
                Assert.Equal("eng.gxt", LanguageFile)
            End Sub)
    End Sub

    <Fact>
    Public Sub ALanguageFileThatCannotBeReadIsReportedAndNotSaved()
        Ui.Run(
            Sub()
                ' The second line has no equals sign, and the program must report the file as
                ' unreadable.
                File.WriteAllText("languages/bad.gxt", "LanguageName=Bad" & vbLf & "NoEqualsSign")
                LanguageEntry(Ui.Start(), "Bad").PerformClick()
                Assert.Equal({"Failed to read language file bad.gxt!"}, Messages)
                ' Run cleared the setting, so it must stay empty after the failed choice.
                Assert.Equal("", GetSetting("LanguageFile", ""))
            End Sub)
    End Sub

    <Fact>
    Public Sub PutOnTrayHidesTheWindowAndTheIconBringsItBack()
        Ui.Run(
            Sub()
                Dim main As frmMain = Ui.Start()
                main.PutOnTrayToolStripMenuItem.PerformClick()
                Assert.False(main.Visible)
                Assert.True(main.trayIcon.Visible)

                ' NotifyIcon has no public way to raise a double-click, so its protected
                ' OnDoubleClick is invoked through reflection.
                GetType(NotifyIcon).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main.trayIcon, {EventArgs.Empty})
                Assert.True(main.Visible)
                Assert.False(main.trayIcon.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub AboutShowsTheProductNameAndVersion()
        Ui.Run(
            Sub()
                Dim shown As String = ""
                Ui.Answer = Sub(about)
                                shown = CType(about, frmAbout).LabelProductName.Text & " " & CType(about, frmAbout).LabelVersion.Text
                                ' The labels are read before closing, while the About box is
                                ' shown.
                                about.Close()
                            End Sub
                Ui.Start().AboutToolStripMenuItem.PerformClick()
                Assert.Equal("SAGravTweak Version: 1.0.0.0", shown)
            End Sub)
    End Sub

    <Fact>
    Public Sub ReadmeWithoutAReadmeFileSaysItCannotBeFound()
        Ui.Run(
            Sub()
                Dim notFound As String = "The readme file (readme_eng.txt) cannot be found!"
                Ui.Start().ReadmeToolStripMenuItem.PerformClick()
                Assert.Equal({notFound}, Messages)

                ' With no language file at all, no language is chosen, and Readme still answers.
                File.Delete("languages/eng.gxt")
                ' The message still names readme_eng.txt even though no language is loaded.
                Ui.Start().ReadmeToolStripMenuItem.PerformClick()
                Assert.Equal({notFound, notFound}, Messages)
            End Sub)
    End Sub

End Class
