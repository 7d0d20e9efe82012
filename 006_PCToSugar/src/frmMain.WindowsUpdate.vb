''' <summary>
''' The Windows Update tab: status, check/download/install, service, schedule, reboot.
''' </summary>
Partial Public Class frmMain

    ''' <summary>
    ''' Shows the update option the registry holds (and whether a Group Policy sets it), a pending
    ''' reboot, and the Windows Update service's start mode and state (scWindowsUpdate).
    ''' </summary>
    Private Sub cmdRefreshWindowsUpdate_Click(sender As Object, e As EventArgs) Handles cmdRefreshWindowsUpdate.Click
        Try
            Dim bFromGPO As Boolean = False
            lblWindowsUpdateOption.Text = AutoUpdateName(ReadAutoUpdateMode(bFromGPO))
            lblWindowsUpdatesFromGPO.Text = CStr(bFromGPO)
            lblGPOAutoUpdateWarning.Text = If(bFromGPO, "A Group Policy sets Windows Update on this PC: it overrides the settings made here", "")
            TimerRebootRequired_Tick(Nothing, Nothing)
            lblWindowsUpdateStartMode.Text = ServiceReturnStartMode(scWindowsUpdate.ServiceName)
            scWindowsUpdate.Refresh()
            lblWindowsUpdateServiceStatus.Text = ReturnServiceStatus(scWindowsUpdate.Status)
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "cmdRefreshWindowsUpdate_Click", ex.Message, Erl)
        End Try
    End Sub

    ''' <summary>
    ''' Runs UShort.vbs (msUpdateScriptFile) with cscript for the action asked and shows what it
    ''' printed. Messages are pumped while it runs, so the form and its timers go on; the flags keep
    ''' a second run from starting meanwhile. The reboot state is read again afterwards.
    ''' </summary>
    Private Sub RunUpdateScript(ByVal WhatToDo As WhatToDo_e)
        Try
            If mbUpdateScriptPresentlyRunning Then Exit Sub
            mbUpdateScriptStarted = True
            mbUpdateScriptPresentlyRunning = True
            mbRunningTheUpdateNow = True
            lblWindowsUpdateLastRanOn.Text = Format(Now, "yyyy-MM-dd HH:mm:ss") & " (" & WhatToDo.ToString & ")"
            Dim pi As New ProcessStartInfo("cscript.exe", "//NoLogo " & DoubleQuoteMyPath(msUpdateScriptFile) & " " & WhatToDo.ToString)
            pi.UseShellExecute = False
            pi.RedirectStandardOutput = True
            pi.RedirectStandardError = True
            pi.CreateNoWindow = True
            Dim ps As Process = Process.Start(pi)
            Dim tOutput As Threading.Tasks.Task(Of String) = ps.StandardOutput.ReadToEndAsync
            Dim tErrors As Threading.Tasks.Task(Of String) = ps.StandardError.ReadToEndAsync
            Do Until tOutput.Wait(100) And tErrors.IsCompleted
                Application.DoEvents()
            Loop
            lblUpdateRestart.Text = tOutput.Result & tErrors.Result
            WriteToProgramLog("UShort.vbs " & WhatToDo.ToString & vbCrLf & lblUpdateRestart.Text, False, LogDestination.Program_Log)
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "RunUpdateScript", ex.Message, Erl)
        Finally
            mbUpdateScriptPresentlyRunning = False
            mbRunningTheUpdateNow = False
            TimerRebootRequired_Tick(Nothing, Nothing)
        End Try
    End Sub

    Private Sub cmdWindowsUpdatesCheckNow_Click(sender As Object, e As EventArgs) Handles cmdWindowsUpdatesCheckNow.Click
        RunUpdateScript(WhatToDo_e.CheckNow)
    End Sub

    Private Sub cmdWindowsUpdatesDownload_Click(sender As Object, e As EventArgs) Handles cmdWindowsUpdatesDownload.Click
        RunUpdateScript(WhatToDo_e.DownloadNow)
    End Sub

    Private Sub cmdWindowsUpdatesInstall_Click(sender As Object, e As EventArgs) Handles cmdWindowsUpdatesInstall.Click
        RunUpdateScript(WhatToDo_e.InstallNow)
    End Sub

    Private Sub cmdWindowsUpdatesAutoDownloadInstall_Click(sender As Object, e As EventArgs) Handles cmdWindowsUpdatesAutoDownloadInstall.Click
        RunUpdateScript(WhatToDo_e.CheckDownloadAndInstall)
    End Sub

    Private Sub cmdWindowsServiceEnable_Click(sender As Object, e As EventArgs) Handles cmdWindowsServiceEnable.Click
        Try
            ServiceChangeStartMode(".", scWindowsUpdate.ServiceName, ServiceProcess.ServiceStartMode.Automatic)
            ServiceControl(scWindowsUpdate.ServiceName, ServiceFunction_enum.Start_e, Me)
            cmdRefreshWindowsUpdate_Click(Nothing, Nothing)
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "cmdWindowsServiceEnable_Click", ex.Message, Erl)
        End Try
    End Sub

    Private Sub cmdWindowsServiceDisable_Click(sender As Object, e As EventArgs) Handles cmdWindowsServiceDisable.Click
        Try
            ServiceChangeStartMode(".", scWindowsUpdate.ServiceName, ServiceProcess.ServiceStartMode.Disabled)
            ServiceControl(scWindowsUpdate.ServiceName, ServiceFunction_enum.Stop_e, Me)
            cmdRefreshWindowsUpdate_Click(Nothing, Nothing)
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "cmdWindowsServiceDisable_Click", ex.Message, Erl)
        End Try
    End Sub

    Private Sub cmdOpenWindowsUpdates_Click(sender As Object, e As EventArgs) Handles cmdOpenWindowsUpdates.Click
        Try
            Process.Start("ms-settings:windowsupdate")
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "cmdOpenWindowsUpdates_Click", ex.Message, Erl)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the control settings cmdLoad_Click reads back (WindowsUpdate section).
    ''' </summary>
    Private Sub cmdWindowsUpdateSave_Click(sender As Object, e As EventArgs) Handles cmdWindowsUpdateSave.Click
        Try
            WriteIni(gsIniFileName, "WindowsUpdate", "gbControlWindowsUpdate", CStr(chkWindowsupdateControlEnable.Checked))
            WriteIni(gsIniFileName, "WindowsUpdate", "cboWindowsUpdateControlDay", CStr(cboWindowsUpdateControlDay.SelectedIndex))
            WriteIni(gsIniFileName, "WindowsUpdate", "cboWindowsUpdateControlTime", CStr(cboWindowsUpdateControlTime.SelectedIndex))
            WriteIni(gsIniFileName, "WindowsUpdate", "cboWindowsUpdateRebootDay", CStr(cboWindowsUpdateRebootDay.SelectedIndex))
            WriteIni(gsIniFileName, "WindowsUpdate", "cboWindowsUpdateRebootTime", CStr(cboWindowsUpdateRebootTime.SelectedIndex))
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "cmdWindowsUpdateSave_Click", ex.Message, Erl)
        End Try
    End Sub

    ''' <summary>
    ''' The box is the control switch: gbControlWindowsUpdate follows it, and its Schedule tab is
    ''' shown while it is on, the Last Run tab while it is off.
    ''' </summary>
    Private Sub chkWindowsupdateControlEnable_CheckedChanged(sender As Object, e As EventArgs) Handles chkWindowsupdateControlEnable.CheckedChanged
        gbControlWindowsUpdate = chkWindowsupdateControlEnable.Checked
        TabControl3.SelectedIndex = If(chkWindowsupdateControlEnable.Checked, 1, 0)
    End Sub

    ''' <summary>
    ''' Sets mdRebootDateTime to the next moment at the reboot day (cboWindowsUpdateRebootDay, Sunday
    ''' = 0 as DayOfWeek counts) and hour (cboWindowsUpdateRebootTime, the hours 0 to 23). An hour
    ''' already begun today counts from next week.
    ''' </summary>
    Private Sub cboWindowsUpdateReboot_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboWindowsUpdateRebootDay.SelectedIndexChanged, cboWindowsUpdateRebootTime.SelectedIndexChanged
        Try
            mdRebootDateTime = Today.AddDays((cboWindowsUpdateRebootDay.SelectedIndex - Today.DayOfWeek + 7) Mod 7).AddHours(cboWindowsUpdateRebootTime.SelectedIndex)
            If mdRebootDateTime <= Now Then mdRebootDateTime = mdRebootDateTime.AddDays(7)
            lblRebootDateAndTime.Text = Format(mdRebootDateTime, "yyyy-MM-dd HH:mm:ss")
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "cboWindowsUpdateReboot_SelectedIndexChanged", ex.Message, Erl)
        End Try
    End Sub

    ''' <summary>
    ''' Shows whether Windows waits for a reboot and lets Restart Now do it; moves the reboot moment
    ''' on once it has passed.
    ''' </summary>
    Private Sub TimerRebootRequired_Tick(sender As Object, e As EventArgs) Handles TimerRebootRequired.Tick
        Try
            mbWindowsNeedsToReboot = WindowsUpdateNeedsToReboot()
            lblWuRebootPending.Visible = mbWindowsNeedsToReboot
            cmdRestartNow.Enabled = mbWindowsNeedsToReboot
            If mdRebootDateTime <= Now Then cboWindowsUpdateReboot_SelectedIndexChanged(Nothing, Nothing)
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "TimerRebootRequired_Tick", ex.Message, Erl)
        End Try
    End Sub

    Private Sub TimerWindowsUpdateReadStatus_Tick(sender As Object, e As EventArgs) Handles TimerWindowsUpdateReadStatus.Tick
        cmdRefreshWindowsUpdate_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Restarts the PC as TimerWindowsUpdateControl_Tick does: once, forced, after 60 seconds.
    ''' </summary>
    Private Sub cmdRestartNow_Click(sender As Object, e As EventArgs) Handles cmdRestartNow.Click
        Try
            If mbComputerIsRebooting Then Exit Sub
            mbComputerIsRebooting = True
            lblUpdateRestart.Text = "Restarting..."
            Shell("shutdown /r /f /t 60", AppWinStyle.Hide)
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "cmdRestartNow_Click", ex.Message, Erl)
        End Try
    End Sub
End Class
