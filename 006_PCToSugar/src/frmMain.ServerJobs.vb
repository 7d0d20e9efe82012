''' <summary>
''' The server jobs: register, report, read back, account, tasks, connectivity, update.
''' </summary>
Partial Public Class frmMain

    Private Sub cmdRegisterOnServer_Click(sender As Object, e As EventArgs) Handles cmdRegisterOnServer.Click
    End Sub

    Private Sub cmdReportToServer_Click(sender As Object, e As EventArgs) Handles cmdReportToServer.Click
    End Sub
End Class
