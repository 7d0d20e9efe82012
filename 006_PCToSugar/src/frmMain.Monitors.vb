''' <summary>
''' The monitoring jobs on this PC: save all, refresh all, service control, logs.
''' </summary>
Partial Public Class frmMain

    Private Sub cmdSaveAll_Click(sender As Object, e As EventArgs) Handles cmdSaveAll.Click
    End Sub

    Private Sub cmdRefreshEverything_Click(sender As Object, e As EventArgs) Handles cmdRefreshEverything.Click
    End Sub

    Private Sub cmdSaveServiceControl_Click(sender As Object, e As EventArgs) Handles cmdSaveServiceControl.Click
    End Sub
End Class
