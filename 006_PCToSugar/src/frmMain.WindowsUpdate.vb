''' <summary>
''' The Windows Update tab: status, check/download/install, service, schedule, reboot.
''' </summary>
Partial Public Class frmMain

    Private Sub cmdRefreshWindowsUpdate_Click(sender As Object, e As EventArgs) Handles cmdRefreshWindowsUpdate.Click
    End Sub

    Private Sub cmdWindowsUpdatesAutoDownloadInstall_Click(sender As Object, e As EventArgs) Handles cmdWindowsUpdatesAutoDownloadInstall.Click
    End Sub
End Class
