' Loads the saved monitoring settings and last readings from INI and XML files into this form's
' controls, and drives a scheduled Windows update and reboot cycle. TimerTime counts down a start
' delay and then enables TimerWindowsUpdateControl. On each tick, that timer checks the update
' slot, starts the update handlers at most once per slot, and issues a delayed forced restart when
' a reboot is pending and the configured reboot minute arrives. Form-level Boolean flags carry
' state between ticks so an update run or shutdown is not started twice. Each loader catches its
' own exceptions and logs them through WriteToErrorLog with Erl.
Imports System.ServiceProcess
Imports System.IO
Imports System.Management
Imports Microsoft.Win32
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.FileIO
Imports System.Security.Cryptography
Imports System.Net.Mail
Imports System.Drawing.Printing

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Dim msModuleName As String = "frmMain"
    Dim mbStationIsRegisteredOnServer As Boolean = False
    Dim mbShowedConfigurationPage As Boolean = False
    Dim miWindowsVersion As Integer = 0
    Dim mbStartedtheUpdateService As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Order matters here: CheckIfShouldRunWindowsUpdates runs before the reboot-pending check, so
    ''' any restart it triggers sees the cmdRestartNow state from the previous tick. The reboot day
    ''' combo is compared directly with DayOfWeek, so index 0 is Sunday, unlike the control day
    ''' combo, which is offset by one.
    ''' </summary>
    Private Sub TimerWindowsUpdateControl_Tick(sender As Object, e As EventArgs) Handles TimerWindowsUpdateControl.Tick
        Try
            If mbRunningTheUpdateNow Then Exit Sub
            If chkWindowsupdateControlEnable.Checked = False Then Exit Sub
            lblRebootDateAndTime.Text = Format(mdRebootDateTime, "yyyy-MM-dd HH:mm:ss")
            CheckIfShouldRunWindowsUpdates()
            mbWindowsNeedsToReboot = WindowsUpdateNeedsToReboot()
            lblWuRebootPending.Visible = mbWindowsNeedsToReboot
            cmdRestartNow.Enabled = mbWindowsNeedsToReboot
            If mbWindowsNeedsToReboot = False Then Exit Sub
            ' DateDiff gives the seconds from now to mdRebootDateTime. For example, a reboot 90
            ' seconds away passes 90 to SecondsToText, and the value turns negative once that time
            ' has passed.
            lblWuRebootPending.Text = "A Reboot is Pending, rebooting in " & SecondsToText(DateDiff(DateInterval.Second, Now, mdRebootDateTime), UpToUnit.Days)
            If Now.DayOfWeek <> cboWindowsUpdateRebootDay.SelectedIndex Then Exit Sub
            If Now.Hour <> cboWindowsUpdateRebootTime.SelectedIndex Then Exit Sub
            ' Only the first five seconds of the matching minute qualify, so later ticks in that
            ' hour or minute do nothing.
            If Now.Second >= 5 Then Exit Sub
            If mdRebootDateTime.Minute <> Now.Minute Then Exit Sub
            If mbComputerIsRebooting Then Exit Sub
            ' The flag is set before the shutdown command so another tick inside the five-second
            ' window cannot issue a second one. The shutdown arguments /r /f /t 60 restart, force
            ' applications closed and wait 60 seconds.
            mbComputerIsRebooting = True
            Shell("shutdown /r /f /t 60", AppWinStyle.Hide)
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "TimerWindowsUpdateControl_Tick", ex.Message, Erl)
        End Try
    End Sub

    ''' <summary>
    ''' TimerTime decrements this once per tick; when it reaches zero, the update control timer is
    ''' enabled. With the initial 10, that happens on the tenth tick.
    ''' </summary>
    Dim miWindowsUpdateTimerDelay As Integer = 10
    ''' <summary>
    ''' Guards the enabling step so it happens once; afterwards each TimerTime tick exits right
    ''' after the label update.
    ''' </summary>
    Dim mbWindowsUpdateTimerEnabled As Boolean = False
    Dim mbWindowsNeedsToReboot As Boolean = False
    Dim mbComputerIsRebooting As Boolean = False
    Dim mbRunningTheUpdateNow As Boolean = False
    Dim mbPowerShellUpdateIsRunning As Boolean = False


    Private Sub CheckIfShouldRunWindowsUpdates()
        Try
            ' The control day counts 0 = every day, then 1 = Sunday ... 7 = Saturday (DayOfWeek + 1);
            ' the control time holds the hours 0 to 23. Outside that slot the next one may run again.
            If (cboWindowsUpdateControlDay.SelectedIndex = 0 Or cboWindowsUpdateControlDay.SelectedIndex = Now.DayOfWeek + 1) And Now.Hour = cboWindowsUpdateControlTime.SelectedIndex Then
                RunTheUpdateScriptAndRebootIfNeeded()
            Else
                mbUpdateScriptStarted = False
            End If
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "CheckIfShouldRunWindowsUpdates", ex.Message, Erl)
        End Try
    End Sub

    Dim miSecondsToSend As Integer = 600
    ''' <summary>
    ''' Path of the update script, located in the application's own folder.
    ''' </summary>
    Dim msUpdateScriptFile As String = My.Application.Info.DirectoryPath & "\UShort.vbs"
    Dim mbUpdateScriptStarted As Boolean = False
    Dim mbUpdateScriptPresentlyRunning As Boolean = False

    ''' <summary>
    ''' Calls the install and restart button handlers directly with Nothing arguments, so any code
    ''' in them must not rely on sender or e. The restart happens only if the last tick found a
    ''' reboot pending, which is what enabled cmdRestartNow.
    ''' </summary>
    Private Sub RunTheUpdateScriptAndRebootIfNeeded()
        Try
            If mbUpdateScriptStarted Then Exit Sub
            If mbUpdateScriptPresentlyRunning Then Exit Sub
            lblUpdateRestart.Text = "Installing Updates..."
            cmdWindowsUpdatesAutoDownloadInstall_Click(Nothing, Nothing)
            ' Waits two units before the reboot-pending check.
            Wait(2)
            If cmdRestartNow.Enabled Then
                cmdRestartNow_Click(Nothing, Nothing)
            End If
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "RunTheUpdateScriptAndRebootIfNeeded", ex.Message, Erl)
        End Try
    End Sub

    ''' <summary>
    ''' Runs only when ILO reading is on, the service runs as SYSTEM, and the external Settings.ini
    ''' exists. It then copies the service account from that file and saves the service and ILO
    ''' settings through their button handlers.
    ''' </summary>
    Private Sub FixILOReadServiceUsernameAndPassword()
        Try
            If chkILORead.Checked = False Then Exit Sub
            If rbServiceAsSystem.Checked = False Then Exit Sub
            If IO.File.Exists("C:\zaldatia\sugarmon\Settings.ini") = False Then Exit Sub
            Dim sSettingsFile As String = "C:\zaldatia\sugarmon\Settings.ini"
            txtServiceUserName.Text = ReadIni(sSettingsFile, "Settings", "gsServiceControlUsername", My.User.Name)
            ' The stored password is encrypted, so it is decrypted before it goes into the text
            ' box.
            txtServicePassword.Text = DecryptString(ReadIni(sSettingsFile, "Settings", "gsServiceControlUserPassword", ""))
            ' The INI value is converted implicitly to Boolean. When the key is missing, the
            ' default True selects run-as-user.
            rbServiceAsUser.Checked = ReadIni(sSettingsFile, "Settings", "gbServiceControlRunAsUser", True)
            ' VB treats the second = as a comparison, so the system option is set to the opposite
            ' of the user option.
            rbServiceAsSystem.Checked = rbServiceAsUser.Checked = False
            cmdSaveServiceControl_Click(Nothing, Nothing)
            cmdSaveILO_Click(Nothing, Nothing)
        Catch ex As Exception
            WriteToErrorLog(Name, "FixILOReadServiceUsernameAndPassword", ex.Message, Erl)
        End Try
    End Sub


    ''' <summary>
    ''' Only the friendly name is checked. Each empty required field adds one to iError and is
    ''' shaded pink, and the result is True only when iError stays zero. An exception leaves the
    ''' initial False in place.
    ''' </summary>
    Private Function ValidateControls() As Boolean
        ValidateControls = False
        Try
            Dim iError As Integer = 0
            If txtFriendlyName.Text.Trim = "" Then
                iError += 1
                txtFriendlyName.BackColor = Color.LightPink
            Else
                txtFriendlyName.BackColor = SystemColors.Window
            End If
            ValidateControls = iError = 0
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "ValidateControls", ex.Message, Erl)
        End Try
    End Function

    ''' <summary>
    ''' An omitted colour arrives as an empty Color, which equals Nothing and falls back to
    ''' ButtonFace.
    ''' </summary>
    Public Function SetStatus(ByVal sText As String, Optional cBackColor As Color = Nothing) As Boolean
        SetStatus = False
        Try
            lblStatus.Text = sText
            If cBackColor = Nothing Then
                lblStatus.BackColor = SystemColors.ButtonFace
            Else
                lblStatus.BackColor = cBackColor
            End If
            ' Invalidating and refreshing repaint at once, so the status text shows even when the
            ' caller keeps the UI thread busy right afterwards. The function returns True only if
            ' every step ran.
            lblStatus.Invalidate()
            Me.Refresh()
            SetStatus = True
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "SetStatus", ex.Message, Erl)
        End Try
    End Function

    Dim miReturnedResult As Integer = 0
    Dim msPowerShellResult As String = ""
    Dim msPowerShellError As String = ""
    Dim msPowerShellScript As String = ""
    Dim mbPowerShellNoWindow As Boolean = False
    Dim mbPowerShellWindowsIsRunning As Boolean = False
    Dim miCurrentProcessID As Integer = -1
    Dim miPowerShellWindowsUpdateSeconds As Integer = 5
    Dim miSfcProcessID As Integer = 0
    Dim mbSfcScanIsRunning As Boolean = False

    Private Sub TimerTime_Tick(sender As Object, e As EventArgs) Handles TimerTime.Tick
        ' The numeric line labels give Erl a value, so the error log records the last label
        ' reached before a failure.
        Try
10:         lblDateTime.Text = Format(Date.UtcNow, "yyyy/MM/dd HH:mm:ss")

20:         miWindowsUpdateTimerDelay -= 1

30:         If miWindowsUpdateTimerDelay <= 0 Then
40:             lblWindowsUpdateTimerDelay.Visible = False

50:             If mbWindowsUpdateTimerEnabled Then Exit Sub

60:             mbWindowsUpdateTimerEnabled = True
                ' Enabled only once, because the flag set just above makes every later tick exit
                ' before reaching here.
                TimerWindowsUpdateControl.Enabled = True
            Else
70:             lblWindowsUpdateTimerDelay.Text = "Delayed Check: " & miWindowsUpdateTimerDelay
            End If

        Catch ex As Exception
            WriteToErrorLog(Name, "TimerTime_Tick", ex.Message, Erl)
        End Try
    End Sub


    ''' <summary>
    ''' Every value comes from the ThisComputer section through ReadIniValue, with "N/A" shown when
    ''' a key is absent.
    ''' </summary>
    Private Sub LoadThisComputer()
        Try
            WriteToProgramLog("Loading This Computer Configuration", False, LogDestination.Program_Log)

            lblOperatingSystem.Text = ReadIniValue("ThisComputer", "lblOperatingSystem", "N/A")
            lblOsVersion.Text = ReadIniValue("ThisComputer", "lblOsVersion", "N/A")
            lblSystemType.Text = ReadIniValue("ThisComputer", "lblSystemType", "N/A")

            lblUpTimeInSeconds.Text = ReadIniValue("ThisComputer", "lblUpTimeInSeconds", "N/A")
            lblUpTime.Text = ReadIniValue("ThisComputer", "lblUpTime", "N/A")

            ' Each ", " separator becomes a line break, so "A, B" is shown as "A ," on one line
            ' and "B" on the next.
            txtWindowsKey.Text = ReadIniValue("ThisComputer", "lblWindowsKey", "N/A").ToString.Replace(", ", " , " & vbNewLine)

            lblOfficeVersion.Text = ReadIniValue("ThisComputer", "lblOfficeVersion", "N/A")
            lblOfficeKey.Text = ReadIniValue("ThisComputer", "lblOfficeKey", "N/A")
            lblOfficeArcitecture.Text = ReadIniValue("ThisComputer", "lblOfficeArcitecture", "N/A")

            lblComputerName.Text = ReadIniValue("ThisComputer", "lblComputerName", "N/A")
            lblComputerModel.Text = ReadIniValue("ThisComputer", "lblComputerModel", "N/A")
            lblManufacturer.Text = ReadIniValue("ThisComputer", "lblManufacturer", "N/A")

            lblCpuName.Text = ReadIniValue("ThisComputer", "lblCpuName", "N/A")
            lblCpuIdentifier.Text = ReadIniValue("ThisComputer", "lblCpuIdentifier", "N/A")
            lblCpuSpeed.Text = ReadIniValue("ThisComputer", "lblCpuSpeed", "N/A")

            lblTotalMemory.Text = ReadIniValue("ThisComputer", "lblTotalMemory", "N/A")
            lblFreeMemory.Text = ReadIniValue("ThisComputer", "lblFreeMemory", "N/A")

            Dim dTotalMemory As Double = MakeZeroIfNull(lblTotalMemory.Text, "")
            Dim dFreeMemory As Double = MakeZeroIfNull(lblFreeMemory.Text, "")
            ' The percentage is added only when both values are positive, which also avoids
            ' dividing by zero. For example, total 16000 and free 4000 gives "4000, 25%", rounded
            ' to no decimals with digit grouping.
            If dTotalMemory > 0 And dFreeMemory > 0 Then
                Dim sPercent As String = FormatNumber((dFreeMemory / dTotalMemory) * 100, 0, , , TriState.True) & "%"
                lblFreeMemory.Text = lblFreeMemory.Text & ", " & sPercent
            End If

            lblISP.Text = ReadIniValue("ThisComputer", "lblISP", "N/A")
            ' Stored in a global rather than a control, and defaults to an empty string instead of
            ' "N/A".
            gsLocation = ReadIniValue("ThisComputer", "gsLocation", "")
            lblIspCity.Text = ReadIniValue("ThisComputer", "lblIspCity", "N/A")
            lblExternalIP.Text = ReadIniValue("ThisComputer", "lblExternalIP", "N/A")
            ' The internet speed comes from the Settings section of gsIniFileName, not from
            ' ThisComputer.
            lblInternetSpeed.Text = ReadIni(gsIniFileName, "Settings", "InternetSpeed", "N/A")
            lblIpAddresses.Text = ReadIniValue("ThisComputer", "lblIpAddresses", "N/A")

            XMLToListView(lstPrinters, My.Application.Info.DirectoryPath & "\Printers.xml", True)
        Catch ex As Exception
            WriteToErrorLog(Name, "LoadThisComputer", ex.Message, Erl)
        End Try
    End Sub

    Private Sub LoadHardDrives()
        Try
            WriteToProgramLog("Loading Hard Drive Configuration", False, LogDestination.Program_Log)
            ' A single stored Boolean sets both radio buttons, so exactly one of them ends up
            ' checked.
            Dim bCheckAllDrives As Boolean = ReadIni(gsIniFileName, "HardDrives", "rbHardDrivesFindAuto", True)
            rbHardDrivesFindAuto.Checked = bCheckAllDrives
            rbHardDrivesFindManual.Checked = bCheckAllDrives = False

            ' Defaults to 1000 when no minimum is saved.
            txtHardDrivesMinimum.Text = ReadIni(gsIniFileName, "HardDrives", "txtHardDrivesMinimum", 1000)
            txtHardDrivesDrives.Text = ReadIni(gsIniFileName, "HardDrives", "txtHardDrivesDrives", "")

            ' A stored index beyond the combo's items throws, and the Catch then skips the rest of
            ' this load.
            cboHardDriveInterval.SelectedIndex = ReadIni(gsIniFileName, "HardDrives", "cboHardDriveInterval", 1)

            lstHardDrives.Items.Clear()
            Dim sFile As String = My.Application.Info.DirectoryPath & "\HardDrives.xml"
            Dim oFile As New IO.FileInfo(sFile)
            ' Without the XML file, the list stays empty after Clear and the last-reading label
            ' keeps its previous text.
            If oFile.Exists Then
                XMLToListView(lstHardDrives, sFile, True)
                lblLastReadingHardDrives.Text = Format(oFile.LastWriteTime, "yyyy-MM-dd HH:mm:ss")
            End If

            ' Colouring runs whether or not any rows were loaded.
            ColorMyDrivesList()
        Catch ex As Exception
            WriteToErrorLog(Name, "LoadHardDrives", ex.Message, Erl)
        End Try
    End Sub

    Private Sub LoadProcesses()
        Try
            WriteToProgramLog("Loading Processes Configuration", False, LogDestination.Program_Log)
            lstProcesses.Items.Clear()
            txtProcesses.Text = ReadIni(gsIniFileName, "ProcessMonitor", "txtProcesses", "")

            cboProcessesInterval.SelectedIndex = ReadIni(gsIniFileName, "ProcessMonitor", "cboProcessesInterval", 1)

            ' Processes.xml is read only when a process list is configured, so a blank list leaves
            ' the ListView empty even if the file exists.
            If txtProcesses.Text.Trim <> "" Then
                Dim sFile As String = My.Application.Info.DirectoryPath & "\Processes.xml"
                Dim oFile As New IO.FileInfo(sFile)
                If oFile.Exists Then
                    XMLToListView(lstProcesses, sFile, True)
                    lblLastReadingProcesses.Text = Format(oFile.LastWriteTime, "yyyy-MM-dd HH:mm:ss")
                End If
            End If
            ColorMyProcessesList()
        Catch ex As Exception
            WriteToErrorLog(Name, "LoadProcesses", ex.Message, Erl)
        End Try
    End Sub


    Private Sub LoadServices()
        Try
            WriteToProgramLog("Loading Services Configuration", False, LogDestination.Program_Log)
            lstServices.Items.Clear()
            txtServicesMonitor.Text = ReadIni(gsIniFileName, "ServicesMonitor", "txtServicesMonitor", "")

            cboServicesMonitorInterval.SelectedIndex = ReadIni(gsIniFileName, "ServicesMonitor", "cboServicesMonitorInterval", 1)

            ' Same rule as processes: the Services.xml readings are shown only when some services
            ' are listed for monitoring.
            If txtServicesMonitor.Text.Trim <> "" Then
                Dim sFile As String = My.Application.Info.DirectoryPath & "\Services.xml"
                Dim oFile As New IO.FileInfo(sFile)
                If oFile.Exists Then
                    XMLToListView(lstServices, sFile, True)
                    lblLastReadingServices.Text = Format(oFile.LastWriteTime, "yyyy-MM-dd HH:mm:ss")
                End If
            End If
            ColorMyServicesList()
        Catch ex As Exception
            WriteToErrorLog(Name, "LoadServices", ex.Message, Erl)
        End Try
    End Sub

    Private Sub LoadAnyDeskAndSessions()
        Try
            WriteToProgramLog("Loading AnyDesk-Sessions Configuration", False, LogDestination.Program_Log)
            lblAnyDeskID.Text = ReadIni(gsIniFileName, "AnyDeskActiveSessionsAndILO", "lblAnyDeskID", "N/A")
            lblAnydeskName.Text = ReadIni(gsIniFileName, "AnyDeskActiveSessionsAndILO", "lblAnydeskName", "N/A")
            lblAnyDeskVersion.Text = ReadIni(gsIniFileName, "AnyDeskActiveSessionsAndILO", "lblAnyDeskVersion", "N/A")
            ' The ReadIni result is converted implicitly to Boolean, with False as the default.
            chkAnyDeskKeepUpToDate.Checked = ReadIni(gsIniFileName, "AnyDeskActiveSessionsAndILO", "chkAnyDeskKeepUpToDate", False)

            XMLToListView(lstActiveSessions, My.Application.Info.DirectoryPath & "\ActiveSessions.xml", True)
        Catch ex As Exception
            WriteToErrorLog(Name, "LoadAnyDeskAndSessions", ex.Message, Erl)
        End Try
    End Sub


    Private Sub LoadILO()
        Try
            WriteToProgramLog("Loading ILO Configuration", False, LogDestination.Program_Log)
            ' The INI key name differs from the control name, so renaming the checkbox must keep
            ' the key "chkOtherStuffILO" for old settings to load.
            chkILORead.Checked = ReadIni(gsIniFileName, "ILO", "chkOtherStuffILO", False)
            txtILOAddress.Text = ReadIni(gsIniFileName, "ILO", "txtILOAddress", "")
            txtILOUser.Text = ReadIni(gsIniFileName, "ILO", "txtILOUser", "")
            ' The ILO password is stored encrypted and decrypted here for display.
            txtILOPassword.Text = DecryptString(ReadIni(gsIniFileName, "ILO", "txtILOPassword", ""))
            cboiLoVersion.Text = ReadIni(gsIniFileName, "ILO", "cboiLoVersion", "")

            ' Defaults to index 5 when no interval is saved.
            cboIloInterval.SelectedIndex = ReadIni(gsIniFileName, "ILO", "cboIloInterval", 5)

            ' These labels show the last saved ILO readings, stored under keys with the
            ' gsIloReading_ prefix.
            lbliLoBios.Text = ReadIni(gsIniFileName, "ILO", "gsIloReading_Bios", "N/A")
            lbliLoDrives.Text = ReadIni(gsIniFileName, "ILO", "gsIloReading_Drives", "N/A")
            lbliLoFans.Text = ReadIni(gsIniFileName, "ILO", "gsIloReading_Fans", "N/A")
            lbliLoMemory.Text = ReadIni(gsIniFileName, "ILO", "gsIloReading_Memory", "N/A")
            lbliLoNetwork.Text = ReadIni(gsIniFileName, "ILO", "gsIloReading_Network", "N/A")
            lbliLoPowerSupplies.Text = ReadIni(gsIniFileName, "ILO", "gsIloReading_PowerSupplies", "N/A")
            lbliLoProcessors.Text = ReadIni(gsIniFileName, "ILO", "gsIloReading_Processors", "N/A")
            lbliLoTemperatures.Text = ReadIni(gsIniFileName, "ILO", "gsIloReading_Temperatures", "N/A")
            lbliLoVrms.Text = ReadIni(gsIniFileName, "ILO", "gsIloReading_Vrms", "N/A")

            lbliLoLastRead.Text = ReadIni(gsIniFileName, "ILO", "iLoLastRead", "N/A")
        Catch ex As Exception
            WriteToErrorLog(Name, "LoadILO", ex.Message, Erl)
        End Try
    End Sub

    Private Sub LoadPowerShellWindowsUpdate()
        Try
            chkPowerShellWindowsUpdateEnable.Checked = ReadIni(gsIniFileName, "PsWindowsUpdate", "chkPowerShellWindowsUpdateEnable", False)
            chkPsAutoReboot.Checked = ReadIni(gsIniFileName, "PsWindowsUpdate", "chkPsAutoReboot", False)
            chkPsUpdateShowWindow.Checked = ReadIni(gsIniFileName, "PsWindowsUpdate", "chkPsUpdateShowWindow", True)
            chkExecutionPolicy.Checked = ReadIni(gsIniFileName, "PsWindowsUpdate", "chkExecutionPolicy", True)
            chkNuGet.Checked = ReadIni(gsIniFileName, "PsWindowsUpdate", "chkNuGet", True)
            chkPSWindowsUpdate.Checked = ReadIni(gsIniFileName, "PsWindowsUpdate", "chkPSWindowsUpdate", True)
            chkWindowsUpdate.Checked = ReadIni(gsIniFileName, "PsWindowsUpdate", "chkWindowsUpdate", True)

            chkWindowsUpdateDayMon.Checked = ReadIni(gsIniFileName, "PsWindowsUpdate", "chkWindowsUpdateDayMon", False)
            chkWindowsUpdateDayTue.Checked = ReadIni(gsIniFileName, "PsWindowsUpdate", "chkWindowsUpdateDayTue", False)
            chkWindowsUpdateDayWed.Checked = ReadIni(gsIniFileName, "PsWindowsUpdate", "chkWindowsUpdateDayWed", False)
            chkWindowsUpdateDayThu.Checked = ReadIni(gsIniFileName, "PsWindowsUpdate", "chkWindowsUpdateDayThu", False)
            chkWindowsUpdateDayFri.Checked = ReadIni(gsIniFileName, "PsWindowsUpdate", "chkWindowsUpdateDayFri", False)
            ' Saturday is the only update day checked by default.
            chkWindowsUpdateDaySat.Checked = ReadIni(gsIniFileName, "PsWindowsUpdate", "chkWindowsUpdateDaySat", True)
            chkWindowsUpdateDaySun.Checked = ReadIni(gsIniFileName, "PsWindowsUpdate", "chkWindowsUpdateDaySun", False)

            ' Combines today's date with the stored time string, so a default of "15:31:00" yields
            ' today at 15:31. Both parts pass through string conversion, so CDate parses them with
            ' the current culture.
            dpWindowsUpdateTime.Value = CDate(DateSerial(Now.Year, Now.Month, Now.Date.Day) & " " & ReadIni(gsIniFileName, "PsWindowsUpdate", "dpWindowsUpdateTime", "15:31:00"))
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "LoadPowerShellWindowsUpdate", ex.Message, Erl)
        End Try
    End Sub


    Private Sub LoadTasks()
        Try
            lstTasks.Items.Clear()
            ' Cleared first so a reload does not append duplicate rows to the task list.
            XMLToListView(lstTasks, gsTaskXmlFile, True)
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "LoadTasks", ex.Message, Erl)
        End Try
    End Sub

End Class
