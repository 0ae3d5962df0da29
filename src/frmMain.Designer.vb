<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.btnSet = New System.Windows.Forms.Button()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.StartSanAndreasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PutOnTrayToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.LanguageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GravityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HotkeysToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReadmeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.GTAForumscomTopicToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GTAGaragecomPageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblCurrentGravity = New System.Windows.Forms.Label()
        Me.trayIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.GravityToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HotkeysToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.MenuStrip1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSet
        '
        Me.btnSet.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnSet.Location = New System.Drawing.Point(228, 200)
        Me.btnSet.Name = "btnSet"
        Me.btnSet.Size = New System.Drawing.Size(115, 30)
        Me.btnSet.TabIndex = 0
        Me.btnSet.Text = "Set"
        Me.btnSet.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem1, Me.LanguageToolStripMenuItem, Me.GravityToolStripMenuItem, Me.HelpToolStripMenuItem1})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(397, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem1
        '
        Me.FileToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StartSanAndreasToolStripMenuItem, Me.PutOnTrayToolStripMenuItem, Me.toolStripSeparator, Me.SaveToolStripMenuItem, Me.toolStripSeparator2, Me.ExitToolStripMenuItem1})
        Me.FileToolStripMenuItem1.Name = "FileToolStripMenuItem1"
        Me.FileToolStripMenuItem1.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem1.Text = "&File"
        '
        'StartSanAndreasToolStripMenuItem
        '
        Me.StartSanAndreasToolStripMenuItem.Image = CType(resources.GetObject("StartSanAndreasToolStripMenuItem.Image"), System.Drawing.Image)
        Me.StartSanAndreasToolStripMenuItem.Name = "StartSanAndreasToolStripMenuItem"
        Me.StartSanAndreasToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.StartSanAndreasToolStripMenuItem.Text = "Start San Andreas"
        '
        'PutOnTrayToolStripMenuItem
        '
        Me.PutOnTrayToolStripMenuItem.Name = "PutOnTrayToolStripMenuItem"
        Me.PutOnTrayToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.PutOnTrayToolStripMenuItem.Text = "Put on Tray"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(163, 6)
        Me.toolStripSeparator.Visible = False
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Image = CType(resources.GetObject("SaveToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SaveToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.SaveToolStripMenuItem.Text = "&Save"
        Me.SaveToolStripMenuItem.Visible = False
        '
        'toolStripSeparator2
        '
        Me.toolStripSeparator2.Name = "toolStripSeparator2"
        Me.toolStripSeparator2.Size = New System.Drawing.Size(163, 6)
        '
        'ExitToolStripMenuItem1
        '
        Me.ExitToolStripMenuItem1.Name = "ExitToolStripMenuItem1"
        Me.ExitToolStripMenuItem1.Size = New System.Drawing.Size(166, 22)
        Me.ExitToolStripMenuItem1.Text = "E&xit"
        '
        'LanguageToolStripMenuItem
        '
        Me.LanguageToolStripMenuItem.Enabled = False
        Me.LanguageToolStripMenuItem.Name = "LanguageToolStripMenuItem"
        Me.LanguageToolStripMenuItem.Size = New System.Drawing.Size(71, 20)
        Me.LanguageToolStripMenuItem.Text = "&Language"
        '
        'GravityToolStripMenuItem
        '
        Me.GravityToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SetToolStripMenuItem, Me.HotkeysToolStripMenuItem1})
        Me.GravityToolStripMenuItem.Name = "GravityToolStripMenuItem"
        Me.GravityToolStripMenuItem.Size = New System.Drawing.Size(56, 20)
        Me.GravityToolStripMenuItem.Text = "&Gravity"
        '
        'SetToolStripMenuItem
        '
        Me.SetToolStripMenuItem.Name = "SetToolStripMenuItem"
        Me.SetToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.SetToolStripMenuItem.Text = "Set"
        '
        'HotkeysToolStripMenuItem1
        '
        Me.HotkeysToolStripMenuItem1.Name = "HotkeysToolStripMenuItem1"
        Me.HotkeysToolStripMenuItem1.Size = New System.Drawing.Size(117, 22)
        Me.HotkeysToolStripMenuItem1.Text = "Hotkeys"
        '
        'HelpToolStripMenuItem1
        '
        Me.HelpToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReadmeToolStripMenuItem, Me.AboutToolStripMenuItem, Me.ToolStripSeparator3, Me.GTAForumscomTopicToolStripMenuItem, Me.GTAGaragecomPageToolStripMenuItem})
        Me.HelpToolStripMenuItem1.Name = "HelpToolStripMenuItem1"
        Me.HelpToolStripMenuItem1.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem1.Text = "&Help"
        '
        'ReadmeToolStripMenuItem
        '
        Me.ReadmeToolStripMenuItem.Name = "ReadmeToolStripMenuItem"
        Me.ReadmeToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.ReadmeToolStripMenuItem.Text = "Readme"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.AboutToolStripMenuItem.Text = "&About..."
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(191, 6)
        '
        'GTAForumscomTopicToolStripMenuItem
        '
        Me.GTAForumscomTopicToolStripMenuItem.Name = "GTAForumscomTopicToolStripMenuItem"
        Me.GTAForumscomTopicToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.GTAForumscomTopicToolStripMenuItem.Text = "GTAForums.com topic"
        '
        'GTAGaragecomPageToolStripMenuItem
        '
        Me.GTAGaragecomPageToolStripMenuItem.Name = "GTAGaragecomPageToolStripMenuItem"
        Me.GTAGaragecomPageToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.GTAGaragecomPageToolStripMenuItem.Text = "GTAGarage.com page"
        '
        'lblCurrentGravity
        '
        Me.lblCurrentGravity.BackColor = System.Drawing.Color.Transparent
        Me.lblCurrentGravity.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCurrentGravity.ForeColor = System.Drawing.Color.Black
        Me.lblCurrentGravity.Location = New System.Drawing.Point(183, 171)
        Me.lblCurrentGravity.Name = "lblCurrentGravity"
        Me.lblCurrentGravity.Size = New System.Drawing.Size(208, 26)
        Me.lblCurrentGravity.TabIndex = 3
        Me.lblCurrentGravity.Text = "Current gravity:"
        Me.lblCurrentGravity.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'trayIcon
        '
        Me.trayIcon.ContextMenuStrip = Me.ContextMenuStrip1
        Me.trayIcon.Icon = CType(resources.GetObject("trayIcon.Icon"), System.Drawing.Icon)
        Me.trayIcon.Text = "SA Gravity Tweak"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GravityToolStripMenuItem1, Me.ToolStripSeparator1, Me.ExitToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(112, 54)
        '
        'GravityToolStripMenuItem1
        '
        Me.GravityToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SetToolStripMenuItem1, Me.HotkeysToolStripMenuItem})
        Me.GravityToolStripMenuItem1.Name = "GravityToolStripMenuItem1"
        Me.GravityToolStripMenuItem1.Size = New System.Drawing.Size(111, 22)
        Me.GravityToolStripMenuItem1.Text = "Gravity"
        '
        'SetToolStripMenuItem1
        '
        Me.SetToolStripMenuItem1.Name = "SetToolStripMenuItem1"
        Me.SetToolStripMenuItem1.Size = New System.Drawing.Size(117, 22)
        Me.SetToolStripMenuItem1.Text = "Set"
        '
        'HotkeysToolStripMenuItem
        '
        Me.HotkeysToolStripMenuItem.Name = "HotkeysToolStripMenuItem"
        Me.HotkeysToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.HotkeysToolStripMenuItem.Text = "Hotkeys"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(108, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(111, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "gta_sa.exe"
        Me.OpenFileDialog1.Filter = "GTA: San Andreas|gta_sa.exe|Executables|*.exe"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(397, 283)
        Me.Controls.Add(Me.lblCurrentGravity)
        Me.Controls.Add(Me.btnSet)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.Text = "SA Gravity Tweak"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnSet As System.Windows.Forms.Button
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents LanguageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblCurrentGravity As System.Windows.Forms.Label
    Friend WithEvents GravityToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HotkeysToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PutOnTrayToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents trayIcon As System.Windows.Forms.NotifyIcon
    Friend WithEvents StartSanAndreasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GravityToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HotkeysToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ReadmeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GTAForumscomTopicToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GTAGaragecomPageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
