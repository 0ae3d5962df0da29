''' <summary>
''' Reads and writes the game's gravity float in the running gta_sa process, and holds the program's
''' shared state: settings, translated texts, languages and hotkeys. Reads and writes both go
''' through GetSanAndreasHandle, which keeps one process handle and replaces it when the game's
''' process id changes. CloseSanAndreasHandle releases that handle. Gravity is exchanged as a
''' percentage of NORMAL_GRAVITY, and the Gravity field holds the last value read or chosen.
''' </summary>
Public Module mdlMain

    'Access to the game's memory
    Private Declare Function OpenProcess Lib "kernel32" (ByVal dwDesiredAccess As Integer, ByVal bInheritHandle As Boolean, ByVal dwProcessId As Integer) As IntPtr
    ''' <summary>
    ''' lpBuffer is passed ByRef as a Single, so each call moves the 4 bytes of one float, and
    ''' callers pass 4 as nSize to match.
    ''' </summary>
    Private Declare Function ReadProcessMemory Lib "kernel32" (ByVal hProcess As IntPtr, ByVal lpBaseAddress As IntPtr, ByRef lpBuffer As Single, ByVal nSize As IntPtr, ByVal lpNumberOfBytesRead As IntPtr) As Boolean
    Private Declare Function WriteProcessMemory Lib "kernel32" (ByVal hProcess As IntPtr, ByVal lpBaseAddress As IntPtr, ByRef lpBuffer As Single, ByVal nSize As IntPtr, ByVal lpNumberOfBytesWritten As IntPtr) As Boolean
    Private Declare Function CloseHandle Lib "kernel32" (ByVal hObject As IntPtr) As Boolean

    ' PROCESS_VM_OPERATION, PROCESS_VM_READ and PROCESS_VM_WRITE
    Private Const PROCESS_ACCESS As Integer = &H38
    ' The game's gravity is a float at this address, and 0.008 is normal gravity (100 %).
    Private Const GRAVITY_ADDRESS As Integer = &H863984
    Private Const NORMAL_GRAVITY As Single = 0.008

    Public IsAdmin As Boolean
    Public MessageBoxes As Hashtable
    Public Texts As Hashtable
    Public Hotkeys As List(Of Hotkey)
    Public Languages As List(Of Language)
    Public LanguageFile As String = ""
    ''' <summary>
    ''' Percentage of normal gravity, so 100 means the game holds NORMAL_GRAVITY.
    ''' </summary>
    Public Gravity As Double

    ' The handle is kept open while the game with this process id runs.
    Friend SAHandle As IntPtr = IntPtr.Zero
    ''' <summary>
    ''' Id the handle was opened for; it is 0 after CloseSanAndreasHandle.
    ''' </summary>
    Private SAProcessID As Integer

    Public Class Language
        Public LanguageFilePath As String = ""
        Public LanguageName As String = ""
        Public Translator As String = ""
    End Class

    Public Class Hotkey
        ''' <summary>
        ''' Shared counter, so each Hotkey built in this process gets the next ID, starting at 1;
        ''' IDs are not reused, not even when a dialog edit replaces a hotkey.
        ''' </summary>
        Private Shared LastID As Integer = 0

        Public Name As String
        Public Value As Decimal
        Public Modifiers As Integer
        Public Key As Integer
        Public ReadOnly HotkeyID As Integer
        Public IsRegistered As Boolean

        Public Sub New(ByVal name As String, ByVal value As Decimal, ByVal modifiers As Integer, ByVal key As Integer)
            Me.Name = name
            Me.Value = value
            Me.Modifiers = modifiers
            Me.Key = key
            LastID += 1
            HotkeyID = LastID
        End Sub

        ''' <summary>
        ''' Modifiers print in the order Ctrl, Alt, Shift, Win, whatever their bit order. Example:
        ''' Hotkey("Low", 50, 2, 116) gives "Low (50 %) Ctrl+F5".
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim combination As String = ""
            If (Modifiers And 2) <> 0 Then combination &= "Ctrl+"
            If (Modifiers And 1) <> 0 Then combination &= "Alt+"
            If (Modifiers And 4) <> 0 Then combination &= "Shift+"
            If (Modifiers And 8) <> 0 Then combination &= "Win+"
            Return String.Format("{0} ({1} %) {2}{3}", Name, Value, combination, CType(Key, Keys))
        End Function
    End Class

    Public Function GetText(ByVal key As String, ByVal defaultText As String) As String
        ' Texts must be loaded before this is called; a key missing from the loaded language
        ' returns the caller's default.
        If Texts.ContainsKey(key) Then Return Texts(key)
        Return defaultText
    End Function

    Public Function GetMsg(ByVal key As String, ByVal defaultText As String) As String
        If MessageBoxes.ContainsKey(key) Then Return MessageBoxes(key)
        Return defaultText
    End Function

    Public Sub ShowMsgBox(ByVal key As String, ByVal defaultText As String, ByVal style As MsgBoxStyle)
        MsgBox(GetMsg(key, defaultText), style)
    End Sub

    Public Function GetSetting(ByVal key As String, ByVal defaultValue As String) As String
        ' Values are kept under the application name "SA Gravity Tweak", section "Settings", which
        ' the tests reset through these same helpers.
        Return Interaction.GetSetting("SA Gravity Tweak", "Settings", key, defaultValue)
    End Function

    Public Sub SaveSetting(ByVal key As String, ByVal value As String)
        Interaction.SaveSetting("SA Gravity Tweak", "Settings", key, value)
    End Sub

    Public Function IsSARunning() As Boolean
        ' Matches by process name only, so any process named gta_sa counts as the game.
        Return Process.GetProcessesByName("gta_sa").Length > 0
    End Function

    Public Sub StartSanAndreas(ByVal path As String)
        Dim info As New ProcessStartInfo(path)
        ' The game starts in its executable's folder rather than in this program's current folder.
        info.WorkingDirectory = IO.Path.GetDirectoryName(path)
        Process.Start(info)
    End Sub

    Private Function GetSanAndreasHandle() As IntPtr
        Dim processes As Process() = Process.GetProcessesByName("gta_sa")

        ' A handle to a game that has exited since is closed and not used again.
        If processes.Length = 0 OrElse processes(0).Id <> SAProcessID Then CloseSanAndreasHandle()
        If processes.Length > 0 AndAlso SAHandle = IntPtr.Zero Then
            SAProcessID = processes(0).Id
            ' If OpenProcess fails it returns zero, which callers treat as failure; the next call
            ' tries again, since the id matches but the handle is zero.
            SAHandle = OpenProcess(PROCESS_ACCESS, False, SAProcessID)
        End If

        Return SAHandle
    End Function

    Public Sub CloseSanAndreasHandle()
        If Not SAHandle = IntPtr.Zero Then CloseHandle(SAHandle)
        SAHandle = IntPtr.Zero
        ' Resetting the id makes the next GetSanAndreasHandle open a fresh handle, even for the
        ' same process.
        SAProcessID = 0
    End Sub

    Public Function ReadGravity() As Boolean
        Dim handle As IntPtr = GetSanAndreasHandle()
        Dim value As Single

        ' A zero handle or a failed read returns False and leaves Gravity unchanged.
        If handle = IntPtr.Zero OrElse Not ReadProcessMemory(handle, New IntPtr(GRAVITY_ADDRESS), value, New IntPtr(4), IntPtr.Zero) Then Return False
        ' Example: a stored 0.016 gives 0.016 / 0.008 * 100 = 200.
        Gravity = value / NORMAL_GRAVITY * 100
        Return True
    End Function

    Public Function SetGravityInPercent(ByVal percent As Decimal, ByVal setGravity As Boolean) As Boolean
        Dim handle As IntPtr = GetSanAndreasHandle()
        ' Example: 50 % gives 50 / 100 * 0.008 = 0.004.
        Dim value As Single = percent / 100 * NORMAL_GRAVITY

        If handle = IntPtr.Zero OrElse Not WriteProcessMemory(handle, New IntPtr(GRAVITY_ADDRESS), value, New IntPtr(4), IntPtr.Zero) Then Return False
        ' With setGravity False the game changes but Gravity keeps its old percentage; a failed
        ' write changes neither.
        If setGravity Then Gravity = percent
        Return True
    End Function

End Module
