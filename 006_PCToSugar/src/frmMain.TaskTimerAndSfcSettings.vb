Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Variables"

    'Required by the Windows Form Designer

#End Region

#Region "Timer Tasks"

    ' Create list of types of items that will be done on specified times
    ' Tasks for PC to Sugar
    ' 1 - File and Folder Backup
    ' 2 - Print
    ' 3 - TightVNC
    ' 4 - Microsoft Updates
    ' 5 - Read Microsoft Update Results
    ' 6 - RevoUninstaller
    ' 7 - Anti-Malware
    ' 8 - Compress Files
    ' 9 - Device Driver Backup
    ' 10 - Repair Network Adapter
    ' 11 - Disk Check
    ' 12 - SFC Scan

    Private Sub TimerTasks_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TimerTasks.Tick
        ' A Date_Time_To_Run_At value that does not convert to a Date throws here, and the catch ends the
        ' whole tick, so later items wait for the next tick.
        Try
            ' Run tasks as scheduled
            If lstTasks.Items.Count > 0 Then
                For Each lvi As ListViewItem In lstTasks.Items
                    ' Check if the task was already run
                    Dim bAlreadyRan As Boolean = MakeZeroIfNull(lvi.SubItems(ListCol_Tasks.Task_Ran).Text, "")
                    ' Check if it is time to run the task (If the current time has passed the task's scheduled time)
                    Dim dtNextRun As Date = lvi.SubItems(ListCol_Tasks.Date_Time_To_Run_At).Text
                    ' A task runs only once its scheduled time has passed and its already-ran flag
                    ' in Task_Ran is not set.
                    If dtNextRun < Now() And bAlreadyRan = False Then
                        ' Disable the timer
                        TimerTasks.Enabled = False
                        ' Run the task
                        If RunTaskNow(lvi) = True Then
                            lvi.SubItems(ListCol_Tasks.Task_Ran).Text = 1
                            ' Save the time tracking for Task Scheduler
                            SaveTaskList()
                        End If
                        ' Enable the timer
                        TimerTasks.Enabled = True
                    End If
                Next
            End If
        Catch ex As Exception
            ' Do nothing
        End Try
    End Sub

#End Region

#Region "Task List Menu"

    Private Sub ReportToServerToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _
        ReportToServerToolStripMenuItem.Click
        Try
            For Each lvi As ListViewItem In lstTasks.SelectedItems
                lvi.SubItems(ListCol_Tasks.ReportedToServer).Text = IIf(UpdateTaskToServer(lvi.Text, lvi.SubItems(ListCol_Tasks.Result_e).Text, lvi.SubItems(ListCol_Tasks.Date_Start).Text, lvi.SubItems(ListCol_Tasks.Date_End).Text), "1", "0")
            Next
            SaveTaskList()
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "ReportToServerToolStripMenuItem_Click", ex.Message, Erl)
        End Try
    End Sub

    Private Sub MarkAsRanToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _
        MarkAsRanToolStripMenuItem.Click
        For Each lvi As ListViewItem In lstTasks.SelectedItems
            lvi.SubItems(ListCol_Tasks.Task_Ran).Text = "1"
        Next
        SaveTaskList()
    End Sub

    Private Sub MarkAsNotRanToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _
        MarkAsNotRanToolStripMenuItem.Click
        For Each lvi As ListViewItem In lstTasks.SelectedItems
            lvi.SubItems(ListCol_Tasks.Task_Ran).Text = "0"
        Next
        SaveTaskList()
    End Sub

    Private Sub ToolStrip1_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles _
        ToolStrip1.ItemClicked

    End Sub


#End Region

#Region "SFC"
    Private Sub cmdSfcReloadLog_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSfcReloadLog.Click
        ReadSfcResult()
    End Sub
    Private Sub cmdSfcSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSfcSave.Click
        Try
            ' Make sure we are running elevated
            If gbRunningElevated = True Then
                ' Settings are written before the batch file, so they are kept even if the
                ' scheduler step fails.
                WriteIni(gsIniFileName, "Sfc", "chkSfc", chkSfc.Checked)
                WriteIni(gsIniFileName, "Sfc", "cboSfc_Hour", cboSfc_Hour.Text)
                WriteIni(gsIniFileName, "Sfc", "cboSfc_Minute", cboSfc_Minute.Text)
                WriteIni(gsIniFileName, "Sfc", "lblSfcLastRun", lblSfcLastRun.Text)

                Dim sCmd As String = ""
                Dim sTaskName As String = "Run_Sfc"
                ' Setup batch file
                If WriteSfcScanBatchFile() = True Then
                    ' The create command is built only after the batch file was written.
                    If chkSfc.Checked Then
                        ' Add task to task scheduler
                        sCmd =
                            "SCHTASKS /Create /F /RU ""NT AUTHORITY\SYSTEM"" /SC DAILY /ST " & Format(Val(cboSfc_Hour.Text), "00") & ":" &
                            Format(Val(cboSfc_Minute.Text), "00") & " /RL HIGHEST /TN Zaldatia\" & sTaskName & " /TR " &
                            FormatMyCommand(gsAppPath & "\RunSfc.bat", "")
                    End If
                End If
                If chkSfc.Checked Then
                Else
                    ' Remove from Task Scheduler
                    sCmd = "SCHTASKS /Delete /F /TN Zaldatia\" & sTaskName
                End If
                ' Shell hides the window and waits at most 3000 ms for SCHTASKS.
                Shell(sCmd, AppWinStyle.Hide, True, 3000)
            End If
        Catch ex As Exception
            WriteToErrorLog(Me.Name, "cmdSfcSave_Click", ex.Message, Erl)
        End Try

    End Sub

    Private Function WriteSfcScanBatchFile() As Boolean
        Dim bRet As Boolean = False
        Try
            Dim sContents As String = ""
            sContents &= "  echo off   " & vbNewLine
            ' The single ">" overwrites SfcResult.txt each run, so it holds only the latest scan
            ' output. The quotes keep an app path containing spaces intact.
            sContents &= "  sfc /scannow >""" & gsAppPath & "\SfcResult.txt"" " & vbNewLine
            sContents &= "     " & vbNewLine
            If WriteTextToFile(sContents, gsAppPath & "\RunSfc.bat") Then
                bRet = True
            End If
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "WriteSfcScanBatchFile", ex.Message, Erl)
        End Try
        Return bRet
    End Function

    Private Sub cmdSfcLoadSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        cmdSfcLoadSettings.Click
        Try
            ' Without stored values the scan defaults to enabled at 03:30. The last-run label is
            ' saved but never loaded back.
            chkSfc.Checked = ReadIni(gsIniFileName, "Sfc", "chkSfc", True)
            cboSfc_Hour.Text = ReadIni(gsIniFileName, "Sfc", "cboSfc_Hour", "03")
            cboSfc_Minute.Text = ReadIni(gsIniFileName, "Sfc", "cboSfc_Minute", "30")
        Catch ex As Exception
            ' Do nothing
        End Try
    End Sub

#End Region

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
