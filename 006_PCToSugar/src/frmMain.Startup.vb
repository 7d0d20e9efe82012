' Handles the main form's startup, configuration loading, and the manual refresh and save actions
' for monitored hard drives, processes and services. On load the form checks elevation and reads
' its settings from the program INI file through cmdLoad_Click. It then imports values once from
' an external settings file and, when elevated, may run the first-time registration and service
' installation sequence. UpdateMyStuff is the shared refresh path: it runs a helper executable
' from the application folder, then calls the matching Load routine, with a status message before
' and after. Save handlers write INI values and create or delete scheduled tasks, and they refuse
' to act unless the process is elevated.
Imports System.IO
Imports System.Runtime.InteropServices.Marshal
Imports System.ServiceProcess
Imports Microsoft.Win32
Partial Public Class frmMain
    Inherits Form


    ''' <summary>
    ''' Each case follows the same pattern: set a yellow status, run a helper executable from
    ''' gsAppPath and wait for it, reload that section of the form, then set a plain "Done" status.
    ''' The only exceptions are the order in the first case and the early "Nothing To Read" exits.
    ''' </summary>
    Private Sub UpdateMyStuff(WhatToUpdate As StuffToUpdate)

        Try
            Select Case WhatToUpdate
                Case StuffToUpdate.AnyDeskAndSessions
                    ' Here the reader runs before the status is set, unlike the other cases.
                    ' Path.Combine: the program finds its own DLLs beside it only from a path in the system's separator.
                    RunMyProcess(IO.Path.Combine(gsAppPath, "ASi.exe"), "", True, False, "", 5, True)
                    SetStatus("Updating AnyDesk and Sessions...", Color.Yellow)
                    LoadAnyDeskAndSessions()
                    SetStatus("Done Updating AnyDesk and Sessions.")
                Case StuffToUpdate.HardDrives
                    ' In manual mode with an empty drive list there is nothing to pass to the
                    ' reader, so the reader is skipped and the status turns pink. Auto mode always
                    ' runs it.
                    If rbHardDrivesFindManual.Checked And txtHardDrivesDrives.Text.Trim = "" Then
                        SetStatus("Nothing To Read.", Color.LightPink)
                    Else
                        SetStatus("Updating Hard Drives...", Color.Yellow)
                        RunMyProcess(gsAppPath & "\pcreader.exe", "harddrives", True, False, "", 10, True)
                        LoadHardDrives()
                        SetStatus("Done Updating Hard Drives.")
                    End If
                Case StuffToUpdate.Processes
                    ' The process list is cleared before the empty check, so an empty watch list
                    ' leaves the list view blank. Services below are only cleared in their empty
                    ' branch, so old rows stay until LoadServices replaces them.
                    lstProcesses.Items.Clear()
                    If txtProcesses.Text.Trim = "" Then
                        SetStatus("Nothing To Read.", Color.LightPink)
                    Else
                        SetStatus("Updating Processes...", Color.Yellow)
                        RunMyProcess(gsAppPath & "\pcreader.exe", "processes", True, False, "", 10, True)
                        LoadProcesses()
                        SetStatus("Done Updating Processes.")
                    End If
                Case StuffToUpdate.Services
                    If txtServicesMonitor.Text.Trim = "" Then
                        lstServices.Items.Clear()
                        SetStatus("Nothing To Read.", Color.LightPink)
                    Else
                        SetStatus("Updating Services...", Color.Yellow)
                        RunMyProcess(gsAppPath & "\pcreader.exe", "services", True, False, "", 10, True)
                        LoadServices()
                        SetStatus("Done Updating Services.")
                    End If
                Case StuffToUpdate.ThisComputer
                    SetStatus("Updating This Computer...", Color.Yellow)
                    ' This is the only reader call here whose last argument is False.
                    RunMyProcess(gsAppPath & "\pcreader.exe", "computer", True, False, "", 10, False)
                    LoadThisComputer()
                    SetStatus("Done Updating This Computer.")
                Case StuffToUpdate.ILO
                    SetStatus("Updating ILO...", Color.Yellow)
                    RunMyProcess(gsAppPath & "\ilo.exe", "", True, False, "", 120, True)
                    LoadILO()
                    SetStatus("Done Updating ILO.")
                Case StuffToUpdate.Mikrotik
                    SetStatus("Updating Mikrotik...", Color.Yellow)
                    RunMyProcess(gsAppPath & "\MikroRead.exe", "auto", True, False, "", 20, True)
                    LoadMikrotikValues()
                    SetStatus("Done Updating Mikrotik.")
            End Select


        Catch ex As Exception
            ' An exception from any reader or loader skips the remaining steps of that case, so
            ' the "Done" status is never set and the yellow "Updating" message stays visible.
            WriteToErrorLog(Name, "UpdateMyStuff", ex.Message, Erl)
        Finally
        End Try

    End Sub


    ''' <summary>
    ''' Called with Nothing arguments from frmMain_Load, so it must not depend on sender or e. INI
    ''' fields are read first and the Load routines run afterwards, so every section sees the
    ''' restored settings.
    ''' </summary>
    Private Sub cmdLoad_Click(sender As Object, e As EventArgs) Handles cmdLoad.Click
        Try
            ClearSelectedTaskBoxes()
            WriteToProgramLog("Loading Configuration", False, LogDestination.Program_Log)
            lblAssociatedAccountID.Text = ReadIni(gsIniFileName, "Configuration", "AssociatedAccountID", "")
            txtAssociatedAccountName.Text = ReadIni(gsIniFileName, "Configuration", "AssociatedAccountName", "")
            ' With no saved name, the default is the machine name and the motherboard serial
            ' joined by an underscore, for example "PC01_ABC123".
            txtFriendlyName.Text = ReadIni(gsIniFileName, "Configuration", "FriendlyName", My.Computer.Name & "_" & GetMotherboardSerialNumber)
            chkAlwaysON.Checked = ReadIni(gsIniFileName, "Configuration", "AlwaysON", False)
            lblStationIDOnServer.Text = ReadIni(gsIniFileName, "Configuration", "lblStationIDOnServer", "")
            lblRelationIdOnServer.Text = ReadIni(gsIniFileName, "Configuration", "lblRelationIdOnServer", "")
            ' A missing or null value falls back to index 2, so the combo never starts unselected.
            cboConfiguration.SelectedIndex = (MakeZeroIfNull(ReadIni(gsIniFileName, "Configuration", "cboConfiguration", 2), 2))

            cboExternalIpSearcher.Text = ReadIni(gsIniFileName, "Configuration", "cboExternalIpSearcher", "Opt.1")
            chkFullLogMode.Checked = ReadIni(gsIniFileName, "Configuration", "chkFullLogMode", False)

            chkSfc.Checked = ReadIni(gsIniFileName, "Sfc", "chkSfc", True)
            cboSfc_Hour.Text = ReadIni(gsIniFileName, "Sfc", "cboSfc_Hour", "03")
            cboSfc_Minute.Text = ReadIni(gsIniFileName, "Sfc", "cboSfc_Minute", "30")
            ReadSfcResult()

            LoadWebServiceSettings()

            txtServiceUserName.Text = ReadIni(gsIniFileName, "ServiceControl", "txtServiceUserName", My.User.Name)
            ' The password is stored encrypted in the INI file and decrypted here. The save path
            ' must encrypt it the same way or this read will not round-trip.
            txtServicePassword.Text = DecryptString(ReadIni(gsIniFileName, "ServiceControl", "txtServicePassword", ""))
            rbServiceAsSystem.Checked = ReadIni(gsIniFileName, "ServiceControl", "rbServiceAsSystem", True)
            ' The two radio buttons are kept as exact complements, so exactly one service account
            ' mode is ever selected after loading.
            rbServiceAsUser.Checked = Not rbServiceAsSystem.Checked
            txtServiceServiceName.Text = ReadIni(gsIniFileName, "ServiceControl", "txtServiceServiceName", "PcToSugarService")
            txtServiceDisplayName.Text = ReadIni(gsIniFileName, "ServiceControl", "txtServiceDisplayName", "PcToSugar Service")
            txtServiceDescription.Text = ReadIni(gsIniFileName, "ServiceControl", "txtServiceDescription", "Application use to report the status of a PC to SugarCRM. It will monitor hard drive space, running processes or services.")

            ' The global flag is set first and the checkbox mirrors it. Code reading
            ' gbControlWindowsUpdate therefore sees the INI value even before any checkbox event
            ' fires.
            gbControlWindowsUpdate = ReadIni(gsIniFileName, "WindowsUpdate", "gbControlWindowsUpdate", False)
            chkWindowsupdateControlEnable.Checked = gbControlWindowsUpdate
            cboWindowsUpdateControlDay.SelectedIndex = ReadIni(gsIniFileName, "WindowsUpdate", "cboWindowsUpdateControlDay", 7)
            cboWindowsUpdateControlTime.SelectedIndex = ReadIni(gsIniFileName, "WindowsUpdate", "cboWindowsUpdateControlTime", 22)
            cboWindowsUpdateRebootDay.SelectedIndex = ReadIni(gsIniFileName, "WindowsUpdate", "cboWindowsUpdateRebootDay", 1)
            cboWindowsUpdateRebootTime.SelectedIndex = ReadIni(gsIniFileName, "WindowsUpdate", "cboWindowsUpdateRebootTime", 2)

            LoadThisComputer()
            LoadHardDrives()
            LoadProcesses()
            LoadServices()
            LoadAnyDeskAndSessions()
            LoadILO()
            LoadMikrotikSettings()
            LoadMikrotikValues()
            LoadTasks()
            LoadPowerShellWindowsUpdate()

        Catch ex As Exception
            WriteToErrorLog(Name, "cmdLoad_Click", ex.Message, Erl)
        End Try

    End Sub

    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            WriteToProgramLog("Application is closing: " & e.CloseReason.ToString, False, LogDestination.Program_Log)
        Catch ex As Exception
            WriteToErrorLog(Name, "frmMain_FormClosing", ex.Message, Erl)
        End Try
    End Sub

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The form is shown before the slow work below, so the window appears while the INI is
            ' read and the helpers run. Opacity is restored in Finally.
            Show()
            lblUpdateRestart.Text = ""
            EnableDisableWindowsUpdate(True)
            ' These selections are overwritten by cmdLoad_Click a few lines down. With an empty
            ' INI the control time becomes index 22 instead of 21, and the reboot day becomes 1
            ' instead of DayOfWeek.Wednesday (3).
            cboWindowsUpdateControlDay.SelectedIndex = 7
            cboWindowsUpdateControlTime.SelectedIndex = 21
            cboWindowsUpdateRebootDay.SelectedIndex = DayOfWeek.Wednesday
            cboWindowsUpdateRebootTime.SelectedIndex = 2


            lblIloWarning.Visible = False
            cboiLoVersion.SelectedIndex = 0

            WriteToProgramLog("frmMain_Load", False, LogDestination.Program_Log)
            ' The NOSERVICE check has to run during load so the service timer is switched off
            ' before it can tick.
            DisableServiceTimer()
            Text = My.Application.Info.AssemblyName & ", v." & My.Application.Info.Version.ToString
            ' The result is kept in the global gbRunningElevated, which the save handlers check
            ' later to allow or refuse writes.
            gbRunningElevated = IAmElevated()
            If gbRunningElevated Then
                WriteToProgramLog("I Am Elevated", False, LogDestination.Program_Log)
                ' The Boolean is converted to the text "True" or "False" for display.
                lblRunningElevated.Text = True
                lblRunningElevated.BackColor = Color.LightGreen
            Else
                WriteToProgramLog("I Am NOT Elevated", False, LogDestination.Program_Log)
                lblRunningElevated.Text = False
                lblRunningElevated.BackColor = Color.Yellow
            End If

            WriteToProgramLog("Application just opened", False, LogDestination.Program_Log)
            lblLocalID.Text = GetOrSetUniqueID()

            ' The program INI is loaded first, then the one-time import runs. The import can
            ' therefore overwrite freshly loaded fields on its only pass.
            cmdLoad_Click(Nothing, Nothing)
            ReadInfoFromSugarMON()

            If gbRunningElevated Then

                WriteToProgramLog("gbRunningElevated is True", False, LogDestination.Program_Log)

                If My.Application.CommandLineArgs.Count > 0 Then
                    WriteToProgramLog("Arguments Specified: " & ArgumentsToString(), False, LogDestination.Program_Log)
                    For Each arg As String In My.Application.CommandLineArgs
                        ' This is a case-insensitive substring match, so any argument containing
                        ' FIRSTTIME triggers setup and then Close, which ends the load.
                        If arg.ToUpper.Contains("FIRSTTIME") Then
                            WriteToProgramLog("Running for the first time", False, LogDestination.Program_Log)
                            RunFirstSetup()
                            Close()
                            Exit Sub
                        End If
                    Next
                Else
                    WriteToProgramLog("No Arguments Specified", False, LogDestination.Program_Log)
                End If

                WriteToProgramLog("About To Read Text Boxes", False, LogDestination.Program_Log)
                ' First setup runs automatically when a local ID exists but no station ID has been
                ' saved from the server yet. Once registration fills lblStationIDOnServer, later
                ' starts take the other branch.
                If lblLocalID.Text.Trim <> "" And lblStationIDOnServer.Text.Trim = "" Then
                    WriteToProgramLog("Still no lblLocalID.Text or lblStationIDOnServer.Text", False, LogDestination.Program_Log)
                    RunFirstSetup()
                Else
                    WriteToProgramLog("No Need for First Setup", False, LogDestination.Program_Log)
                End If

            Else


                WriteToProgramLog("gbRunningElevated is False", False, LogDestination.Program_Log)


            End If
            ' Timer100 is started only after configuration and any first setup have finished, so
            ' its ticks see loaded values.
            Timer100.Enabled = True

            ' This centers the form in the screen working area. For example, a width of 1920 and a
            ' form width of 800 give Left = 960 − 400 = 560.
            Left = My.Computer.Screen.WorkingArea.Width / 2 - Width / 2
            Top = My.Computer.Screen.WorkingArea.Height / 2 - Height / 2

            FixILOReadServiceUsernameAndPassword()

            EstablishProperProtocol()


            ' miSecondsToSend is reset to 60 on every start.
            miSecondsToSend = 60
            Dim sFILE As String = gsAppPath & "\WinUpdateLog.txt"
            ' Results of a previous update run are shown only if the log file exists next to the
            ' executable. Otherwise the box keeps its current text.
            If System.IO.File.Exists(sFILE) Then
                txtPowerShellUpdateResults.Text = My.Computer.FileSystem.ReadAllText(sFILE)
            End If

            LoadTasks()
            ' Saving everything at startup rewrites the INI and the scheduled tasks from the
            ' values just loaded and imported.
            cmdSaveAll_Click(Nothing, Nothing)

            cmdRefreshWindowsUpdate_Click(Nothing, Nothing)


270:        cmdSfcSave_Click(Nothing, Nothing)

            Wait(3)
            ' After a three-second wait, taskkill with /f ends every process named schtasks.exe,
            ' including any scheduler calls from the save steps above that are still running.
            Shell("taskkill /im schtasks.exe /f", AppWinStyle.Hide, False, -1)

        Catch ex As Exception
            WriteToErrorLog(Name, "frmMain_Load", ex.Message, Erl)
        Finally
            ' Setting this in Finally makes the form visible even when an exception cut the load
            ' short.
            Opacity = 1
        End Try

    End Sub

    ''' <summary>
    ''' The full sequence runs only if registration produced a station ID. Without one, nothing is
    ''' installed or reported, and first setup is tried again on the next elevated start.
    ''' </summary>
    Private Sub RunFirstSetup()

        Try
            WriteToProgramLog("Running First Setup", False, LogDestination.Program_Log)
            MouseWait(Me)

            cmdRegisterOnServer_Click(Nothing, Nothing) 'If necessary, this will get my ID on the server


            If lblStationIDOnServer.Text.Trim <> "" Then
                With frmFirstTimeRunning
                    .Show()
                    ' The first save and report use the freshly refreshed data before the service
                    ' is installed and started. The second save and report then record the state
                    ' after the service is running.
                    cmdSaveAll_Click(Nothing, Nothing)
                    cmdRefreshEverything_Click(Nothing, Nothing)
                    cmdReportToServer_Click(Nothing, Nothing)

                    cmdServiceInstall_Click(Nothing, Nothing)
                    cmdServiceStart_Click(Nothing, Nothing)

                    cmdSaveAll_Click(Nothing, Nothing)
                    cmdReportToServer_Click(Nothing, Nothing)
                End With
            End If

        Catch ex As Exception
            WriteToErrorLog(Name, "RunFirstSetup", ex.Message, Erl)
        Finally
            MouseGo(Me)
            ' The progress form is disposed in Finally, so it closes whether setup succeeded,
            ' failed or was skipped.
            frmFirstTimeRunning.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Imports monitoring settings from an external Settings.ini into the form fields once per
    ''' installation, guarded by a flag in the program's own INI file.
    ''' </summary>
    Private Sub ReadInfoFromSugarMON()
        Try
            WriteToProgramLog("Reading Configuration from SugarMON", False, LogDestination.Program_Log)
            Dim bDoneReadFromSugarMon As Boolean = ReadIni(gsIniFileName, "Configuration", "ReadInfoFromSugarMON", False)
            If bDoneReadFromSugarMon Then
                Exit Sub
            End If

            Dim sFullFileName As String = "C:\zaldatia\sugarmon\Settings.ini"
            ' If the external file is absent, the routine exits before writing the flag, so the
            ' import is retried on every start until the file appears.
            If Not System.IO.File.Exists(sFullFileName) Then Exit Sub
            chkAlwaysON.Checked = ReadIni(sFullFileName, "Settings", "gbAlwaysOn", True)
            txtFriendlyName.Text = ReadIni(sFullFileName, "Settings", "gsFriendlyName", My.Computer.Name & "_" & GetMotherboardSerialNumber)
            lblAssociatedAccountID.Text = ReadIni(sFullFileName, "Settings", "gsAssociatedAccountID", "")
            txtAssociatedAccountName.Text = ReadIni(sFullFileName, "Settings", "gsAssociatedAccountName", "")

            ' A null minimum falls back to 1000.
            txtHardDrivesMinimum.Text = MakeZeroIfNull(ReadIni(sFullFileName, "Settings", "gsHardDrivesMinimumAllowed", 1000), 1000)
            rbHardDrivesFindManual.Checked = ReadIni(sFullFileName, "Settings", "gbHardDrivesManualCheck", False)
            txtHardDrivesDrives.Text = ReadIni(sFullFileName, "Settings", "gsHardDrivesToCheck", "")

            txtProcesses.Text = ReadIni(sFullFileName, "Settings", "gsProcessesToMonitor", "")
            txtServicesMonitor.Text = ReadIni(sFullFileName, "Settings", "gsServicesMonitor", "")
            ' The flag is written only after every read succeeds. An exception above leaves it
            ' unset, so the import runs again next time.
            WriteIni(gsIniFileName, "Configuration", "ReadInfoFromSugarMON", True) 'Only go through this once

        Catch ex As Exception
            WriteToErrorLog(Name, "ReadInfoFromSugarMON", ex.Message, Erl)
        End Try
    End Sub
    ''' <summary>
    ''' Any argument containing NOSERVICE, in any letter case, disables TimerService. The loop stops
    ''' at the first match.
    ''' </summary>
    Private Sub DisableServiceTimer()
        Try

            If My.Application.CommandLineArgs.Count > 0 Then
                For Each arg As String In My.Application.CommandLineArgs
                    If arg.ToUpper.Contains("NOSERVICE") Then
                        WriteToProgramLog("Disable Service Timer", False, LogDestination.Program_Log)
                        TimerService.Enabled = False
                        Exit Sub
                    End If
                Next
            End If

        Catch ex As Exception
            WriteToErrorLog(Name, "DisableServiceTimer", ex.Message, Erl)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the manual drive list from the checked rows, using the first character of each row's
    ''' text and the current minimum value. For example, checked rows "C:" and "D:" with a minimum
    ''' of 1000 give "C,1000;D,1000;".
    ''' </summary>
    Private Sub cmdManual_Click(sender As Object, e As EventArgs) Handles cmdManual.Click
        Try
            Dim sTemp As String = ""
            If lstHardDrives.Items.Count > 0 Then
                For Each lvi As ListViewItem In lstHardDrives.Items
                    If lvi.Checked Then
                        sTemp &= lvi.Text.Substring(0, 1) & "," & MakeZeroIfNull(txtHardDrivesMinimum.Text, "") & ";"
                    End If
                Next
                ' If no row is checked, both manual mode and the existing drive list are left
                ' unchanged.
                If sTemp <> "" Then
                    rbHardDrivesFindManual.Checked = True
                    txtHardDrivesDrives.Text = sTemp
                End If
            End If
        Catch ex As Exception
            WriteToErrorLog(Name, "cmdManual_Click", ex.Message, Erl)
        End Try
    End Sub

    Private Sub cmdRefreshHardDrives_Click(sender As Object, e As EventArgs) Handles cmdRefreshHardDrives.Click
        Try
            WriteToProgramLog("Manually refreshing hard drives", False, LogDestination.Program_Log)
            UpdateMyStuff(StuffToUpdate.HardDrives)
        Catch ex As Exception
            WriteToErrorLog(Name, "cmdRefreshHardDrives_Click", ex.Message, Erl)
        End Try
    End Sub

    ''' <summary>
    ''' When manual mode has an empty drive list, the scheduled hard-drive task is deleted. In every
    ''' other case it is created with the selected interval index and run as SYSTEM.
    ''' </summary>
    Private Sub cmdSaveHardDrives_Click(sender As Object, e As EventArgs) Handles cmdSaveHardDrives.Click
        Try
            If gbRunningElevated Then
                WriteIni(gsIniFileName, "HardDrives", "rbHardDrivesFindAuto", rbHardDrivesFindAuto.Checked)
                WriteIni(gsIniFileName, "HardDrives", "txtHardDrivesMinimum", txtHardDrivesMinimum.Text)
                WriteIni(gsIniFileName, "HardDrives", "txtHardDrivesDrives", txtHardDrivesDrives.Text)
                WriteIni(gsIniFileName, "HardDrives", "cboHardDriveInterval", cboHardDriveInterval.SelectedIndex)
                If txtHardDrivesDrives.Text = "" And rbHardDrivesFindManual.Checked Then
                    TaskScheduler("Refresh_Hard_Drives", gsAppPath & "\PcReader.exe", "HardDrives", TaskSchedulerFunction_e.Delete, cboHardDriveInterval.SelectedIndex, "NT AUTHORITY\SYSTEM", "")
                Else
                    TaskScheduler("Refresh_Hard_Drives", gsAppPath & "\PcReader.exe", "HardDrives", TaskSchedulerFunction_e.Create, cboHardDriveInterval.SelectedIndex, "NT AUTHORITY\SYSTEM", "")
                End If
            Else
                MsgBox("Please Run Elevated to Save any Changes")
            End If
        Catch ex As Exception
            WriteToErrorLog(Name, "cmdSaveHardDrives_Click", ex.Message, Erl)
        End Try
    End Sub

    Private Sub cmdSaveProcesses_Click(sender As Object, e As EventArgs) Handles cmdSaveProcesses.Click
        Try
            If gbRunningElevated Then
                WriteIni(gsIniFileName, "ProcessMonitor", "txtProcesses", txtProcesses.Text)
                WriteIni(gsIniFileName, "ProcessMonitor", "cboProcessesInterval", cboProcessesInterval.SelectedIndex)
                ' An empty process list deletes the scheduled task. Otherwise the task is created
                ' with the interval index chosen in the combo box.
                If txtProcesses.Text.Trim = "" Then
                    TaskScheduler("Refresh_Processes", gsAppPath & "\PcReader.exe", "Processes", TaskSchedulerFunction_e.Delete, 3, "NT AUTHORITY\SYSTEM", "")
                Else
                    TaskScheduler("Refresh_Processes", gsAppPath & "\PcReader.exe", "Processes", TaskSchedulerFunction_e.Create, cboProcessesInterval.SelectedIndex, "NT AUTHORITY\SYSTEM", "")
                End If
            Else
                MsgBox("Please Run Elevated to Save any Changes")
            End If
        Catch ex As Exception
            WriteToErrorLog(Name, "cmdSaveProcesses_Click", ex.Message, Erl)
        End Try
    End Sub

    ''' <summary>
    ''' The dialog receives the current list text and False here, and True for services. Its return
    ''' value is not used by either handler.
    ''' </summary>
    Private Sub cmdSelectProcess_Click(sender As Object, e As EventArgs) Handles cmdSelectProcess.Click
        If frmServiceSelection.LoadTheForm(txtProcesses.Text, False, Me) Then
        Else
        End If
    End Sub

    Private Sub cmdRefreshProcesses_Click(sender As Object, e As EventArgs) Handles cmdRefreshProcesses.Click
        Try
            WriteToProgramLog("Manually refreshing processes", False, LogDestination.Program_Log)
            UpdateMyStuff(StuffToUpdate.Processes)
        Catch ex As Exception
            WriteToErrorLog(Name, "cmdRefreshProcesses_Click", ex.Message, Erl)
        End Try
    End Sub

    Private Sub cmdSelectServices_Click(sender As Object, e As EventArgs) Handles cmdSelectServices.Click
        Try
            If frmServiceSelection.LoadTheForm(txtServicesMonitor.Text, True, Me) Then

            End If
        Catch ex As Exception
            WriteToErrorLog(Name, "cmdSelectServices_Click", ex.Message, Erl)
        End Try
    End Sub

End Class
