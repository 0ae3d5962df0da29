<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgHotkeys
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lstHotkeys = New System.Windows.Forms.ListBox()
        Me.lblName = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.lblValue = New System.Windows.Forms.Label()
        Me.numGravValue = New System.Windows.Forms.NumericUpDown()
        Me.chkCtrl = New System.Windows.Forms.CheckBox()
        Me.chkAlt = New System.Windows.Forms.CheckBox()
        Me.chkShift = New System.Windows.Forms.CheckBox()
        Me.chkWin = New System.Windows.Forms.CheckBox()
        Me.cmbKey = New System.Windows.Forms.ComboBox()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        CType(Me.numGravValue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lstHotkeys
        '
        Me.lstHotkeys.Location = New System.Drawing.Point(12, 12)
        Me.lstHotkeys.Name = "lstHotkeys"
        Me.lstHotkeys.Size = New System.Drawing.Size(276, 134)
        Me.lstHotkeys.TabIndex = 0
        '
        'lblName
        '
        Me.lblName.Location = New System.Drawing.Point(12, 158)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(72, 20)
        Me.lblName.Text = "Name:"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(90, 155)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(198, 20)
        Me.txtName.TabIndex = 1
        '
        'lblValue
        '
        Me.lblValue.Location = New System.Drawing.Point(12, 184)
        Me.lblValue.Name = "lblValue"
        Me.lblValue.Size = New System.Drawing.Size(72, 20)
        Me.lblValue.Text = "Value (%):"
        '
        'numGravValue
        '
        Me.numGravValue.DecimalPlaces = 2
        Me.numGravValue.Location = New System.Drawing.Point(90, 182)
        Me.numGravValue.Name = "numGravValue"
        Me.numGravValue.Size = New System.Drawing.Size(100, 20)
        Me.numGravValue.TabIndex = 2
        '
        'chkCtrl
        '
        Me.chkCtrl.Location = New System.Drawing.Point(12, 210)
        Me.chkCtrl.Name = "chkCtrl"
        Me.chkCtrl.Size = New System.Drawing.Size(48, 20)
        Me.chkCtrl.TabIndex = 3
        Me.chkCtrl.Text = "Ctrl"
        '
        'chkAlt
        '
        Me.chkAlt.Location = New System.Drawing.Point(62, 210)
        Me.chkAlt.Name = "chkAlt"
        Me.chkAlt.Size = New System.Drawing.Size(48, 20)
        Me.chkAlt.TabIndex = 4
        Me.chkAlt.Text = "Alt"
        '
        'chkShift
        '
        Me.chkShift.Location = New System.Drawing.Point(112, 210)
        Me.chkShift.Name = "chkShift"
        Me.chkShift.Size = New System.Drawing.Size(54, 20)
        Me.chkShift.TabIndex = 5
        Me.chkShift.Text = "Shift"
        '
        'chkWin
        '
        Me.chkWin.Location = New System.Drawing.Point(168, 210)
        Me.chkWin.Name = "chkWin"
        Me.chkWin.Size = New System.Drawing.Size(48, 20)
        Me.chkWin.TabIndex = 6
        Me.chkWin.Text = "Win"
        '
        'cmbKey
        '
        Me.cmbKey.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKey.Location = New System.Drawing.Point(218, 209)
        Me.cmbKey.Name = "cmbKey"
        Me.cmbKey.Size = New System.Drawing.Size(70, 21)
        Me.cmbKey.TabIndex = 7
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(12, 240)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(75, 23)
        Me.btnAdd.TabIndex = 8
        Me.btnAdd.Text = "Add"
        '
        'btnEdit
        '
        Me.btnEdit.Location = New System.Drawing.Point(93, 240)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(75, 23)
        Me.btnEdit.TabIndex = 9
        Me.btnEdit.Text = "Edit"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(174, 240)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnDelete.TabIndex = 10
        Me.btnDelete.Text = "Delete"
        '
        'OK_Button
        '
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OK_Button.Location = New System.Drawing.Point(132, 280)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.TabIndex = 11
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(213, 280)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 23)
        Me.Cancel_Button.TabIndex = 12
        Me.Cancel_Button.Text = "Cancel"
        '
        'dlgHotkeys
        '
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(300, 315)
        Me.Controls.Add(Me.lstHotkeys)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblValue)
        Me.Controls.Add(Me.numGravValue)
        Me.Controls.Add(Me.chkCtrl)
        Me.Controls.Add(Me.chkAlt)
        Me.Controls.Add(Me.chkShift)
        Me.Controls.Add(Me.chkWin)
        Me.Controls.Add(Me.cmbKey)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgHotkeys"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Hotkeys"
        CType(Me.numGravValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstHotkeys As System.Windows.Forms.ListBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblValue As System.Windows.Forms.Label
    Friend WithEvents numGravValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkCtrl As System.Windows.Forms.CheckBox
    Friend WithEvents chkAlt As System.Windows.Forms.CheckBox
    Friend WithEvents chkShift As System.Windows.Forms.CheckBox
    Friend WithEvents chkWin As System.Windows.Forms.CheckBox
    Friend WithEvents cmbKey As System.Windows.Forms.ComboBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button

End Class
