' Main window of a tool that sets a gravity percentage in a running game process and keeps that
' value reachable through system-wide hotkeys. At load it creates the shared tables and lists
' imported from mdlMain and reads a language file into them. Only for an administrator does it
' then list the available languages, register the saved hotkeys and show the current gravity.
' Gravity changes either through the Set dialog or when Windows delivers a hotkey message to
' WndProc. Hotkeys are kept in hotkeys.ini as name;value;modifiers;key lines and are unregistered
' before the list is rebuilt and again when the form closes.
Imports System.Security.Principal
Imports System.IO
Imports System.Text
Imports System.Runtime.InteropServices
Imports SA_GravTweak.mdlMain

''' <summary>
''' Owns the window handle that every hotkey is registered against, so registrations live only as
''' long as this form's handle.
''' </summary>
Public Class frmMain

    'Stuff required for the hotkeys
    Private Declare Function RegisterHotKey Lib "user32" (ByVal hwnd As IntPtr, ByVal id As Integer, ByVal fsModifiers As Integer, ByVal vk As Integer) As Integer
    ''' <summary>
    ''' Returns nonzero on success; ResetHotkeys ignores the result.
    ''' </summary>
    Private Declare Function UnregisterHotKey Lib "user32" (ByVal hwnd As IntPtr, ByVal id As Integer) As Integer

    ''' <summary>
    ''' Hotkeys are unregistered while the handle still exists, because they were registered against
    ''' it.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'Unregisters our hotkeys
        ResetHotkeys()
        CloseSanAndreasHandle()
    End Sub

    ''' <summary>
    ''' InitializeThings must run first, since ReadLanguage clears and fills the tables it creates.
    ''' The language is read before the admin check so that the refusal message can already be
    ''' translated.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            InitializeThings()
            LanguageFile = GetLanguagePath()

            If Not LanguageFile = "" Then ReadLanguage(LanguageFile)

            ' A non-administrator gets the message and the form closes, so languages, hotkeys and
            ' gravity are never loaded.
            If Not IsAdmin Then
                ShowMsgBox("MsgNotAdmin", "SA Gravity Tweak must be run in admin mode. Restart the tool as a system administrator!", MsgBoxStyle.Critical)
                Me.Close()
            Else
                GetAvailableLanguages()

                ReadHotkeys()

                ' The label is refreshed only when ReadGravity reports success.
                If ReadGravity() Then RefreshCurrentGravityLabel()
            End If
        Catch ex As Exception
            ' Any exception during setup ends in this message and closes the form.
            ShowMsgBox("MsgFailedToInitialize", "Initialization failed.", MsgBoxStyle.Critical)
            Me.Close()
        End Try
    End Sub

    Private Sub InitializeThings()
        Dim principal As WindowsPrincipal = New WindowsPrincipal(WindowsIdentity.GetCurrent)
        ' IsAdmin is set once here and is what frmMain_Load checks.
        IsAdmin = principal.IsInRole(WindowsBuiltInRole.Administrator)

        MessageBoxes = New Hashtable()
        Texts = New Hashtable()

        Hotkeys = New List(Of Hotkey)
        Languages = New List(Of mdlMain.Language)

        With dlgHotkeys
            .InitializeHotkeys()

            ' The value fields of both dialogs accept from -100000 to 100000 percent.
            .numGravValue.Maximum = 100000
            .numGravValue.Minimum = -100000
        End With

        With dlgGrav
            .numGravity.Maximum = 100000
            .numGravity.Minimum = -100000
        End With
    End Sub

    Private Function GetLanguagePath() As String
        Dim lngPath As String = GetSetting("LanguageFile", "")
        ' A saved language is used only while its file still exists under languages. Otherwise
        ' the culture's three-letter name is tried, then eng.gxt. An empty result means no file is
        ' read at load.
        If (Not lngPath = "") And File.Exists(IO.Path.Combine("languages", lngPath)) Then Return lngPath

        ' For a German culture, for example, the three-letter name is "deu", so this checks
        ' languages\deu.gxt.
        If File.Exists(IO.Path.Combine("languages", Globalization.CultureInfo.CurrentCulture.ThreeLetterISOLanguageName & ".gxt")) Then
            Return Globalization.CultureInfo.CurrentCulture.ThreeLetterISOLanguageName & ".gxt"
        ElseIf File.Exists(IO.Path.Combine("languages", "eng.gxt")) Then
            Return "eng.gxt"
        Else : Return ""
        End If
    End Function

    ''' <summary>
    ''' Each .gxt file is scanned only until both its LanguageName= and Translator= lines are found.
    ''' A file without a LanguageName= line gets no menu entry and is not added to Languages.
    ''' </summary>
    Private Sub GetAvailableLanguages()
        Dim files As String() = Directory.GetFiles(IO.Path.Combine(Environment.CurrentDirectory, "languages"), "*.gxt")
        Dim line As String
        Dim lng As Language
        Dim item As ToolStripItem

        Languages.Clear()
        For Each filePath As String In files
            Using reader As StreamReader = New StreamReader(filePath)
                lng = New Language()

                While Not reader.EndOfStream
                    line = reader.ReadLine()

                    If line.StartsWith("LanguageName=") Then
                        ' Only the file name is kept, because ReadLanguage looks it up under "languages"
                        ' itself.
                        lng.LanguageFilePath = IO.Path.GetFileName(filePath)
                        lng.LanguageName = line.Substring(line.IndexOf("=") + 1)

                        ' The menu item's Tag carries the file name that
                        ' LanguageToolStripMenuItem_Click passes to ReadLanguage.
                        item = LanguageToolStripMenuItem.DropDownItems.Add(lng.LanguageName)
                        item.Tag = lng.LanguageFilePath
                        AddHandler item.Click, AddressOf LanguageToolStripMenuItem_Click

                        If Not lng.Translator = "" Then Exit While
                    ElseIf line.StartsWith("Translator=") Then
                        lng.Translator = line.Substring(line.IndexOf("=") + 1)

                        If Not lng.LanguageName = "" Then Exit While
                    End If
                End While

                If Not lng.LanguageFilePath = "" Then Languages.Add(lng)
            End Using
        Next

        ' With no usable language file, the Language menu is disabled.
        LanguageToolStripMenuItem.Enabled = Languages.Count > 0
    End Sub

    ''' <summary>
    ''' Returns True or False as an untyped Object, and LanguageToolStripMenuItem_Click relies on
    ''' that result before it saves the choice. Keys starting with "Msg" go to MessageBoxes and all
    ''' other keys go to Texts. The key is the text before the first "=" and the value is everything
    ''' after it, so "MenuFile=Datei" stores "Datei" under "MenuFile".
    ''' </summary>
    Private Function ReadLanguage(ByVal filepath As String)
        Try
            Using reader As StreamReader = New StreamReader(IO.Path.Combine("languages", filepath), System.Text.Encoding.Default)
                Dim line As String

                Texts.Clear()
                MessageBoxes.Clear()

                While Not reader.EndOfStream
                    line = reader.ReadLine()

                    'Ignore comments and empty lines
                    If (Not line.StartsWith("#")) And (Not line = "") Then
                        If line.StartsWith("Msg") Then
                            ' Hashtable.Add throws on a repeated key, and a line without "=" makes
                            ' Substring fail. Either case jumps to the catch below, so the file is
                            ' reported as unreadable.
                            MessageBoxes.Add(line.Substring(0, line.IndexOf("=")), line.Substring(line.IndexOf("=") + 1))
                        Else
                            Texts.Add(line.Substring(0, line.IndexOf("=")), line.Substring(line.IndexOf("=") + 1))
                        End If
                    End If
                End While
            End Using

            ' Translate the application form's controls:
            With Me
                .FileToolStripMenuItem1.Text = GetText("MenuFile", "File")
                .StartSanAndreasToolStripMenuItem.Text = GetText("MenuStartSA", "Start San Andreas")
                .PutOnTrayToolStripMenuItem.Text = GetText("MenuToTray", "Put on Tray")
                .ExitToolStripMenuItem.Text = GetText("MenuExit", "Exit")
                .ExitToolStripMenuItem1.Text = GetText("MenuExit", "Exit")
                .LanguageToolStripMenuItem.Text = GetText("MenuLanguage", "Language")
                .GravityToolStripMenuItem.Text = GetText("MenuGravity", "Gravity")
                .GravityToolStripMenuItem1.Text = GetText("MenuGravity", "Gravity")
                .SetToolStripMenuItem.Text = GetText("MenuSet", "Set")
                .SetToolStripMenuItem1.Text = GetText("MenuSet", "Set")
                .btnSet.Text = GetText("MenuSet", "Set")
                .HotkeysToolStripMenuItem.Text = GetText("MenuHotkeys", "Hotkeys")
                .HotkeysToolStripMenuItem1.Text = GetText("MenuHotkeys", "Hotkeys")
                .HelpToolStripMenuItem1.Text = GetText("MenuHelp", "Help")
                .ReadmeToolStripMenuItem.Text = GetText("MenuReadme", "Readme")
                .AboutToolStripMenuItem.Text = GetText("MenuAbout", "About")
                .GTAForumscomTopicToolStripMenuItem.Text = GetText("MenuGTAForums", "GTAForums.com topic")
                .GTAGaragecomPageToolStripMenuItem.Text = GetText("MenuGTAGarage", "GTAGarage page")

                ' The gravity label is rebuilt so that its format string comes from the new
                ' language.
                .RefreshCurrentGravityLabel()
            End With

            With dlgGrav
                .Text = GetText("DialogSetGravity", "Set Gravity")
                .lblPercentage.Text = GetText("LabelPercentage", "Value (%):")
                .OK_Button.Text = GetText("ButtonOK", "OK")
                .Cancel_Button.Text = GetText("ButtonCancel", "Cancel")
            End With

            With dlgHotkeys
                .Text = GetText("MenuHotkeys", "Hotkeys")
                .OK_Button.Text = GetText("ButtonOK", "OK")
                .Cancel_Button.Text = GetText("ButtonCancel", "Cancel")

                .btnAdd.Text = GetText("ButtonAdd", "Add")
                .btnEdit.Text = GetText("ButtonEdit", "Edit")
                .btnDelete.Text = GetText("ButtonDelete", "Delete")
                .lblName.Text = GetText("LabelName", "Name:")
                .lblValue.Text = GetText("LabelPercentage", "Value (%):")
            End With

            With frmAbout
                .Text = GetText("MenuAbout", "About")
                .OK_Button.Text = GetText("ButtonOK", "OK")
                .LabelProductName.Text = My.Application.Info.ProductName
                .LabelVersion.Text = String.Format(GetText("LabelVersion", "Version: {0}"), My.Application.Info.Version.ToString)
                .LabelCopyright.Text = My.Application.Info.Copyright
                .LinkLabelGTAForums.Text = GetText("MenuGTAForums", "GTAForums.com topic")
                .LinkLabelGTAGarage.Text = GetText("MenuGTAGarage", "GTAGarage page")
            End With

            OpenFileDialog1.Filter = ("GTA: San Andreas|gta_sa.exe|" & GetText("FileFilterExecutables", "Executables") & "|*.exe")

            Return True
        Catch ex As Exception
            ' MsgBox is called directly here, with the translated message text read through
            ' GetMsg.
            MsgBox(String.Format(GetMsg("MsgLanguageReadFailed", "Failed to read language file {0}!"), filepath), MsgBoxStyle.Critical)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Each line must split into exactly four parts, name;value;modifiers;key. Any other count,
    ''' including a name containing ";", skips the line. A hotkey with key 0 is kept in the list but
    ''' not registered.
    ''' </summary>
    Public Sub ReadHotkeys()
        Dim hkey As Hotkey

        Hotkeys.Clear()
        If File.Exists("hotkeys.ini") Then
            Try
                Dim reader As StreamReader = New StreamReader("hotkeys.ini", System.Text.Encoding.Default)
                Dim line As String
                Dim items As String()

                While Not reader.EndOfStream
                    line = reader.ReadLine()
                    items = line.Split(";")

                    If items.Length = 4 Then 'Only use this data if there ARE four components
                        hkey = New Hotkey(items(0), items(1), items(2), items(3))

                        'Register hotkeys if they are set
                        If hkey.Key > 0 Then hkey.IsRegistered = (RegisterHotKey(Me.Handle, hkey.HotkeyID, &H4000 + hkey.Modifiers, hkey.Key) <> 0)
                        Hotkeys.Add(hkey)
                    End If
                End While

                reader.Close()
            Catch ex As Exception
                ShowMsgBox("MsgHotkeyFileReadFailed", "Failed to read the hotkeys.", MsgBoxStyle.Critical)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Linear search that returns the first hotkey with a matching ID, or Nothing.
    ''' </summary>
    Private Function GetHotkeyByID(ByVal ID As Integer) As Hotkey
        For i As Integer = 0 To (Hotkeys.Count - 1)
            If Hotkeys.Item(i).HotkeyID = ID Then Return Hotkeys.Item(i)
        Next
        Return Nothing
    End Function

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' &H312 is the hotkey message that RegisterHotKey causes, and its WParam carries the ID
        ' the hotkey was registered with. This path passes True and leaves Gravity alone, while
        ' btnSet_Click passes False and assigns Gravity itself.
        If m.Msg = &H312 Then
            If SetGravityInPercent(GetHotkeyByID(CInt(m.WParam)).Value, True) Then RefreshCurrentGravityLabel()
        End If

        MyBase.WndProc(m)
    End Sub

    Public Sub RefreshCurrentGravityLabel()
        ' The value is rounded to two decimals: a Gravity of 12.3456 gives CInt(1234.56) = 1235,
        ' and 1235 / 100 = 12.35.
        lblCurrentGravity.Text = String.Format(GetText("LabelCurrentGravity", "Current gravity: {0} %"), CInt(Gravity * 100) / 100)
    End Sub

    Private Sub btnSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSet.Click, SetToolStripMenuItem.Click, SetToolStripMenuItem1.Click
        ' The dialog opens only while the game is running. Gravity is stored only after
        ' SetGravityInPercent succeeds, so a failed write leaves the label unchanged.
        If IsSARunning() Then
            If dlgGrav.ShowDialog = Windows.Forms.DialogResult.OK Then
                If SetGravityInPercent(dlgGrav.numGravity.Value, False) Then
                    Gravity = dlgGrav.numGravity.Value
                    RefreshCurrentGravityLabel()
                Else : ShowMsgBox("MsgSetGravFailed", "Failed to set gravity.", MsgBoxStyle.Critical)
                End If
            End If
        Else : ShowMsgBox("MsgSanAndreasNotRunning", "San Andreas is not running. Start it first!", MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub ExitToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem1.Click, ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub PutOnTrayToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PutOnTrayToolStripMenuItem.Click
        ' The tray icon is the only way back once the form is hidden; trayIcon_DoubleClick
        ' reverses this.
        trayIcon.Visible = True
        Me.Hide()
    End Sub

    Private Sub LanguageToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The language is stored in memory and in the settings only after the file was read
        ' successfully.
        If ReadLanguage(sender.Tag) Then
            LanguageFile = sender.Tag
            SaveSetting("LanguageFile", sender.Tag)
        End If
    End Sub

    Private Sub StartSanAndreasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartSanAndreasToolStripMenuItem.Click
        Dim path As String = GetSetting("SA_Path", "")

        ' A saved path is reused while the file exists. Otherwise the chosen file is saved before
        ' the game is started, and cancelling the dialog does nothing.
        If File.Exists(path) Then
            StartSanAndreas(path)
        ElseIf OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            SaveSetting("SA_Path", OpenFileDialog1.FileName)
            StartSanAndreas(OpenFileDialog1.FileName)
        End If
    End Sub

    Private Sub trayIcon_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles trayIcon.DoubleClick
        Me.Show()
        trayIcon.Visible = False
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        frmAbout.ShowDialog()
    End Sub

    ''' <summary>
    ''' Must run before Hotkeys is cleared, because it unregisters the IDs held in that list.
    ''' </summary>
    Private Sub ResetHotkeys()
        'Unregisters our hotkeys
        For Each hkey As Hotkey In Hotkeys
            UnregisterHotKey(Me.Handle, hkey.HotkeyID)
        Next
    End Sub

    Private Sub HotkeysToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HotkeysToolStripMenuItem1.Click, HotkeysToolStripMenuItem.Click
        ' The file is opened, which empties it, before the old hotkeys are unregistered. The
        ' dialog's entries are then registered and written sorted by Value from highest to lowest,
        ' in the same format ReadHotkeys reads.
        If dlgHotkeys.ShowDialog = Windows.Forms.DialogResult.OK Then
            'Let's first save the hotkeys ...
            Try
                Dim writer As StreamWriter = New StreamWriter("hotkeys.ini", False, Encoding.UTF8)
                ResetHotkeys()
                Hotkeys.Clear()

                Dim newKey As Hotkey
                For Each newKey In From hkey As Hotkey In dlgHotkeys.lstHotkeys.Items Order By hkey.Value Descending
                    Hotkeys.Add(newKey)

                    'Register hotkeys
                    newKey.IsRegistered = (RegisterHotKey(Me.Handle, newKey.HotkeyID, &H4000 + newKey.Modifiers, newKey.Key) <> 0)

                    writer.WriteLine(newKey.Name & ";" & newKey.Value & ";" & newKey.Modifiers & ";" & newKey.Key)
                Next

                writer.Close()
            Catch ex As Exception
                ' The full exception text is shown first, followed by the translated message.
                MsgBox(ex.ToString)
                ShowMsgBox("MsgHotkeySaveFailed", "Failed to save hotkeys!", MsgBoxStyle.Critical)
            End Try
        End If
    End Sub

    Private Sub GTAForumscomTopicToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GTAForumscomTopicToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://www.gtaforums.com/index.php?showtopic=489019")
    End Sub

    Private Sub GTAGaragecomPageToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GTAGaragecomPageToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://www.gtagarage.com/mods/show.php?id=18190")
    End Sub

    Private Sub ReadmeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReadmeToolStripMenuItem.Click
        ' Try to open the most suitable readme file:
        Dim readmeFilename As String = "readme_" + Strings.Left(LanguageFile, 3) + ".txt"
        If File.Exists(readmeFilename) Then
            System.Diagnostics.Process.Start(readmeFilename)

        ElseIf File.Exists("readme_eng.txt") Then
            System.Diagnostics.Process.Start("readme_eng.txt")
        Else
            MsgBox(String.Format(GetMsg("MsgNoReadme", "The readme file ({0}) cannot be found!"), "readme_eng.txt"), MsgBoxStyle.Exclamation)
        End If
    End Sub

End Class
