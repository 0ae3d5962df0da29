Public Class frmAbout

    ' The links open the same pages as the Help menu of the main window.
    Private Sub LinkLabelGTAForums_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelGTAForums.LinkClicked
        frmMain.GTAForumscomTopicToolStripMenuItem.PerformClick()
    End Sub

    Private Sub LinkLabelGTAGarage_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelGTAGarage.LinkClicked
        frmMain.GTAGaragecomPageToolStripMenuItem.PerformClick()
    End Sub

End Class
