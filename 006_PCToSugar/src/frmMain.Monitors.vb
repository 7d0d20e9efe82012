''' <summary>
''' The monitoring jobs on this PC: save all, refresh all, service control, logs.
''' </summary>
Partial Public Class frmMain

    Private Sub cmdSaveAll_Click(sender As Object, e As EventArgs) Handles cmdSaveAll.Click
        Try
            WriteToProgramLog("Saving All Settings", False, LogDestination.Program_Log)
            cmdSaveConfiguration_Click(Nothing, Nothing)
            cmdSaveHardDrives_Click(Nothing, Nothing)
            cmdSaveProcesses_Click(Nothing, Nothing)
            cmdSaveServices_Click(Nothing, Nothing)
            cmdSaveILO_Click(Nothing, Nothing)
            cmdSaveServiceControl_Click(Nothing, Nothing)
            cmdMikrotik_Save_Click(Nothing, Nothing)
            SavePsWindowsUpdate()
            cmdSfcSave_Click(Nothing, Nothing)
            cmdWindowsUpdateSave_Click(Nothing, Nothing)
            SetStatus("All Settings Saved.")
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "cmdSaveAll_Click", ex.Message, Erl)
        End Try
    End Sub

    Private Sub cmdRefreshEverything_Click(sender As Object, e As EventArgs) Handles cmdRefreshEverything.Click
        Try
            WriteToProgramLog("Refreshing Everything", False, LogDestination.Program_Log)
            For Each WhatToUpdate As StuffToUpdate In [Enum].GetValues(GetType(StuffToUpdate))
                UpdateMyStuff(WhatToUpdate)
            Next
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "cmdRefreshEverything_Click", ex.Message, Erl)
        End Try
    End Sub

    Private Sub cmdRefreshThisComputer_Click(sender As Object, e As EventArgs) Handles cmdRefreshThisComputer.Click
        Try
            WriteToProgramLog("Manually refreshing This Computer", False, LogDestination.Program_Log)
            UpdateMyStuff(StuffToUpdate.ThisComputer)
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "cmdRefreshThisComputer_Click", ex.Message, Erl)
        End Try
    End Sub

    Private Sub cmdSaveServiceControl_Click(sender As Object, e As EventArgs) Handles cmdSaveServiceControl.Click
        Try
            WriteIni(gsIniFileName, "ServiceControl", "txtServiceUserName", txtServiceUserName.Text)
            ' The password is stored encrypted; cmdLoad_Click decrypts it.
            WriteIni(gsIniFileName, "ServiceControl", "txtServicePassword", EncryptString(txtServicePassword.Text))
            WriteIni(gsIniFileName, "ServiceControl", "rbServiceAsSystem", CStr(rbServiceAsSystem.Checked))
            WriteIni(gsIniFileName, "ServiceControl", "txtServiceServiceName", txtServiceServiceName.Text)
            WriteIni(gsIniFileName, "ServiceControl", "txtServiceDisplayName", txtServiceDisplayName.Text)
            WriteIni(gsIniFileName, "ServiceControl", "txtServiceDescription", txtServiceDescription.Text)
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "cmdSaveServiceControl_Click", ex.Message, Erl)
        End Try
    End Sub

    Private Sub chkFullLogMode_CheckedChanged(sender As Object, e As EventArgs) Handles chkFullLogMode.CheckedChanged
        Try
            ' WriteToProgramLog writes every entry while this is on, else only those it must always write.
            gbFullLogMode = chkFullLogMode.Checked
            WriteIni(gsIniFileName, "Configuration", "chkFullLogMode", CStr(chkFullLogMode.Checked))
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "chkFullLogMode_CheckedChanged", ex.Message, Erl)
        End Try
    End Sub

    Private Sub ViewProgramLogToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ViewProgramLogToolStripMenuItem.Click
        OpenLogFile(gsProgramLogFile)
    End Sub

    Private Sub ViewErrorLogToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ViewErrorLogToolStripMenuItem.Click
        OpenLogFile(gsErrorLogFile)
    End Sub

    Private Sub OpenLogFile(ByVal sFile As String)
        Try
            Dim FInfo As New System.IO.FileInfo(sFile)
            If FInfo.Exists Then
                Process.Start(FInfo.FullName)
            Else
                SetStatus("No Log File: " & FInfo.Name, Color.LightPink)
            End If
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "OpenLogFile", ex.Message & vbCrLf & "File: " & sFile, Erl)
        End Try
    End Sub

    Private Sub cmdOpenTaskScheduler_Click(sender As Object, e As EventArgs) Handles cmdOpenTaskScheduler.Click
        Try
            Shell("mmc taskschd.msc", AppWinStyle.NormalFocus)

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
