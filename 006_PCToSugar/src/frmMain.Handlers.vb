''' <summary>
''' Handlers that the code already calls, kept empty here until their issues fill them.
''' </summary>
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub cmdRegisterOnServer_Click(sender As Object, e As EventArgs) Handles cmdRegisterOnServer.Click
        ' filled by issue 9
    End Sub

    Private Sub cmdReportToServer_Click(sender As Object, e As EventArgs) Handles cmdReportToServer.Click
        ' filled by issue 9
    End Sub

    Private Sub cmdSaveAll_Click(sender As Object, e As EventArgs) Handles cmdSaveAll.Click
        ' filled by issue 10
    End Sub

    Private Sub cmdRefreshEverything_Click(sender As Object, e As EventArgs) Handles cmdRefreshEverything.Click
        ' filled by issue 10
    End Sub

    Private Sub cmdSaveServiceControl_Click(sender As Object, e As EventArgs) Handles cmdSaveServiceControl.Click
        ' filled by issue 10
    End Sub

    Private Sub cmdRefreshWindowsUpdate_Click(sender As Object, e As EventArgs) Handles cmdRefreshWindowsUpdate.Click
        ' filled by issue 11
    End Sub

    Private Sub cmdWindowsUpdatesAutoDownloadInstall_Click(sender As Object, e As EventArgs) Handles cmdWindowsUpdatesAutoDownloadInstall.Click
        ' filled by issue 11
    End Sub
End Class
