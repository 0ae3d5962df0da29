''' <summary>
''' Edits a working copy of the hotkey list in a list box. Each time the dialog opens, the list is
''' reloaded from mdlMain.Hotkeys. Selecting an entry copies its fields into the editing controls.
''' Add and Edit build a new Hotkey from those controls through GetEnteredHotkey. Modifier flags use
''' 1 for Alt, 2 for Ctrl, 4 for Shift and 8 for Win, the same bits Hotkey.ToString reads.
''' </summary>
Public Class dlgHotkeys

    ''' <summary>
    ''' Fills the key list with the keys a hotkey can use. None keeps a hotkey unregistered.
    ''' </summary>
    Public Sub InitializeHotkeys()
        cmbKey.Items.Add(Keys.None)
        ' Each pair is an inclusive first and last key whose enum values run consecutively, so the
        ' loop adds A to Z, 0 to 9, the keypad digits and F1 to F12.
        For Each range As Keys() In {New Keys() {Keys.A, Keys.Z}, New Keys() {Keys.D0, Keys.D9}, New Keys() {Keys.NumPad0, Keys.NumPad9}, New Keys() {Keys.F1, Keys.F12}}
            For key As Keys = range(0) To range(1)
                cmbKey.Items.Add(key)
            Next
        Next
        cmbKey.SelectedIndex = 0
    End Sub

    Private Sub dlgHotkeys_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' Each time the dialog opens, it lists the current hotkeys. Edit replaces an entry rather
        ' than changing it, so Cancel leaves mdlMain.Hotkeys as it was.
        If Visible Then
            lstHotkeys.Items.Clear()
            lstHotkeys.Items.AddRange(Hotkeys.ToArray())
        End If
    End Sub

    Private Sub lstHotkeys_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstHotkeys.SelectedIndexChanged
        Dim hkey As Hotkey = lstHotkeys.SelectedItem
        If hkey Is Nothing Then Return

        txtName.Text = hkey.Name
        numGravValue.Value = hkey.Value
        chkAlt.Checked = (hkey.Modifiers And 1) <> 0
        chkCtrl.Checked = (hkey.Modifiers And 2) <> 0
        chkShift.Checked = (hkey.Modifiers And 4) <> 0
        chkWin.Checked = (hkey.Modifiers And 8) <> 0
        ' The stored integer is cast back to Keys so it equals one of the Keys items added in
        ' InitializeHotkeys.
        cmbKey.SelectedItem = CType(hkey.Key, Keys)
    End Sub

    Private Function GetEnteredHotkey() As Hotkey
        ' Example: Ctrl and Shift checked give 2 Or 4 = 6. Each call makes a new Hotkey, and so a
        ' new HotkeyID.
        Return New Hotkey(txtName.Text, numGravValue.Value, If(chkAlt.Checked, 1, 0) Or If(chkCtrl.Checked, 2, 0) Or If(chkShift.Checked, 4, 0) Or If(chkWin.Checked, 8, 0), cmbKey.SelectedItem)
    End Function

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        lstHotkeys.Items.Add(GetEnteredHotkey())
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' Nothing happens without a selection; the entry keeps its place in the list.
        If lstHotkeys.SelectedIndex >= 0 Then lstHotkeys.Items(lstHotkeys.SelectedIndex) = GetEnteredHotkey()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If lstHotkeys.SelectedIndex >= 0 Then lstHotkeys.Items.RemoveAt(lstHotkeys.SelectedIndex)
    End Sub

End Class
