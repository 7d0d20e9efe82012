Option Explicit On
Imports System.Data.SqlClient
Imports System.ServiceProcess
Imports VB = Microsoft.VisualBasic

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub cmdSaveServices_Click(sender As System.Object, e As System.EventArgs) Handles cmdSaveServices.Click
        Try
            If gbRunningElevated Then
                WriteIni(gsIniFileName, "ServicesMonitor", "txtServicesMonitor", txtServicesMonitor.Text)
                ' The interval is stored as a list index, not as text, and the same index is
                ' passed to TaskScheduler. Reordering the combo items changes the meaning of saved
                ' values, and with nothing selected the index is -1.
                WriteIni(gsIniFileName, "ServicesMonitor", "cboServicesMonitorInterval", CStr(cboServicesMonitorInterval.SelectedIndex))

                ' An empty monitor list removes the Refresh_Services task instead of scheduling
                ' it.
                If txtServicesMonitor.Text = "" Then
                    TaskScheduler("Refresh_Services", gsAppPath & "\PcReader.exe", "Services", TaskSchedulerFunction_e.Delete, 3, "NT AUTHORITY\SYSTEM", "")
                Else
                    TaskScheduler("Refresh_Services", gsAppPath & "\PcReader.exe", "Services", TaskSchedulerFunction_e.Create, cboServicesMonitorInterval.SelectedIndex, "NT AUTHORITY\SYSTEM", "")
                End If

            Else
                MsgBox("Please Run Elevated to Save any Changes")
            End If

        Catch ex As Exception
            ' This method has no numbered labels, so Erl() reports 0.
            WriteToErrorLog(Me.Name, "cmdSaveServices_Click", ex.Message, Erl())
        End Try

    End Sub

    Private Sub ColorMyProcessesList()
        Try
            Dim iErrorCount As Integer = 0

            For lLoop As Integer = 0 To (lstProcesses.Items.Count - 1)
                Dim dShouldBe As Double
                Dim dInstances As Double

                dShouldBe = MakeZeroIfNull(lstProcesses.Items(lLoop).SubItems(3).Text, "")
                dInstances = MakeZeroIfNull(lstProcesses.Items(lLoop).SubItems(2).Text, "")

                ' A row turns pink only when column 3 is strictly greater than column 2. For
                ' example, 120 against 100 is flagged, and 100 against 100 is not.
                If dInstances < dShouldBe Then
                    iErrorCount += 1
                    lstProcesses.Items(lLoop).BackColor = System.Drawing.Color.LightPink
                Else
                    lstProcesses.Items(lLoop).BackColor = System.Drawing.SystemColors.Window
                End If
            Next

            If iErrorCount > 0 Then
                ' Tab positions are hard-coded: 1 is drives, 2 is processes, 3 is services, and 6
                ' is configuration in Timer100. Reordering the tabs puts the counts on the wrong
                ' pages.
                TabControl1.TabPages(2).Text = "Processes (" & CStr(iErrorCount) & ")"
            Else
                TabControl1.TabPages(2).Text = "Processes"
            End If

        Catch ex As Exception
            WriteToErrorLog(Me.Name, "ColorMyProcessesList", ex.Message, Erl())
        End Try
    End Sub

    Private Sub ColorMyServicesList()
        Try
            Dim iErrorCount As Integer = 0

            For lLoop As Integer = 0 To (lstServices.Items.Count - 1)

                ' Only the exact text "False" counts as a problem. Any other value, including an
                ' empty cell or different casing, is shown as normal.
                If lstServices.Items(lLoop).SubItems(1).Text = "False" Then
                    iErrorCount += 1
                    lstServices.Items(lLoop).BackColor = System.Drawing.Color.LightPink
                Else
                    lstServices.Items(lLoop).BackColor = System.Drawing.SystemColors.Window
                End If
            Next

            If iErrorCount > 0 Then
                TabControl1.TabPages(3).Text = "Services (" & CStr(iErrorCount) & ")"
            Else
                TabControl1.TabPages(3).Text = "Services"
            End If

        Catch ex As Exception
            WriteToErrorLog(msModuleName, "ColorMyServicesList", ex.Message, Erl())
        End Try
    End Sub

    Private Sub ColorMyDrivesList()
        Try
            Dim iErrorCount As Integer = 0

            For lLoop As Integer = 0 To (lstHardDrives.Items.Count - 1)
                Dim dMinimumSize As Double
                Dim dFreeSpace As Double

                dMinimumSize = MakeZeroIfNull(lstHardDrives.Items(lLoop).SubItems(5).Text, "")
                dFreeSpace = MakeZeroIfNull(lstHardDrives.Items(lLoop).SubItems(4).Text, "")

                ' Same rule as the process list, using columns 5 and 4: a row is flagged only when
                ' column 5 is larger.
                If dFreeSpace < dMinimumSize Then
                    iErrorCount += 1
                    lstHardDrives.Items(lLoop).BackColor = System.Drawing.Color.LightPink
                Else
                    lstHardDrives.Items(lLoop).BackColor = System.Drawing.SystemColors.Window
                End If
            Next

            If iErrorCount > 0 Then
                TabControl1.TabPages(1).Text = "Drives Stats (" & CStr(iErrorCount) & ")"
            Else
                TabControl1.TabPages(1).Text = "Drives Stats"
            End If

        Catch ex As Exception
            WriteToErrorLog(msModuleName, "ColorMyDrivesList", ex.Message, Erl())
        End Try
    End Sub

    Private Sub rbHardDrivesFindAuto_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbHardDrivesFindAuto.CheckedChanged
        ' The Auto button raises this event whenever it changes either way, so reading the Manual
        ' button leaves the drive box enabled only in manual mode.
        txtHardDrivesDrives.Enabled = rbHardDrivesFindManual.Checked
    End Sub

    Private Sub cmdSaveILO_Click(sender As System.Object, e As System.EventArgs) Handles cmdSaveILO.Click
        Try
            If gbRunningElevated Then
                WriteIni(gsIniFileName, "ILO", "chkOtherStuffILO", CStr(chkILORead.Checked))
                WriteIni(gsIniFileName, "ILO", "txtILOAddress", txtILOAddress.Text)
                ' The password goes through EncryptString before it is written, so the INI never
                ' holds the typed text.
                WriteIni(gsIniFileName, "ILO", "txtILOPassword", EncryptString(txtILOPassword.Text))
                WriteIni(gsIniFileName, "ILO", "txtILOUser", txtILOUser.Text)
                WriteIni(gsIniFileName, "ILO", "cboiLoVersion", cboiLoVersion.Text)
                WriteIni(gsIniFileName, "ILO", "cboIloInterval", CStr(cboIloInterval.SelectedIndex))
                WriteIni(gsIniFileName, "AnyDeskActiveSessionsAndILO", "chkAnyDeskKeepUpToDate", CStr(chkAnyDeskKeepUpToDate.Checked))

                If chkILORead.Checked = True Then
                    ' The ILO task runs under the service user name and password, not SYSTEM. This
                    ' matches the warning in Timer100 when ILO reading is on and the service runs
                    ' as system.
                    TaskScheduler("Refresh_ILO", gsAppPath & "\RunILO.bat", "", TaskSchedulerFunction_e.Create, cboIloInterval.SelectedIndex, txtServiceUserName.Text, txtServicePassword.Text)

                Else
                    TaskScheduler("Refresh_ILO", gsAppPath & "\RunILO.bat", "", TaskSchedulerFunction_e.Delete, 3, "NT AUTHORITY\SYSTEM", "")
                End If

            Else
                MsgBox("Please Run Elevated to Save any Changes")
            End If

        Catch ex As Exception
            WriteToErrorLog(Me.Name, "cmdSaveILO_Click", ex.Message, Erl())
        End Try
    End Sub

    Private Sub chkILORead_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkILORead.CheckedChanged
        GroupBoxILO.Enabled = chkILORead.Checked
    End Sub

    Private Sub Label77_DoubleClick(sender As System.Object, e As System.EventArgs) Handles Label77.DoubleClick
        Call ShowHidePassword(txtILOPassword)
    End Sub

    Private Sub cmdServiceStart_Click(sender As System.Object, e As System.EventArgs) Handles cmdServiceStart.Click
        Try
            ServiceControl(txtServiceServiceName.Text, ServiceFunction_enum.Start_e, Me, "", "", "", "", "")

        Catch ex As Exception
            WriteToErrorLog(msModuleName, "cmdServiceStart_Click", ex.Message, Erl())
        End Try

    End Sub

    Private Sub cmdServiceStop_Click(sender As System.Object, e As System.EventArgs) Handles cmdServiceStop.Click
        Try
            ServiceControl(txtServiceServiceName.Text, ServiceFunction_enum.Stop_e, Me, "", "", "", "", "")

        Catch ex As Exception
            WriteToErrorLog(msModuleName, "cmdServiceStop_Click", ex.Message, Erl())
        End Try

    End Sub

    Private Sub cmdServiceRestart_Click(sender As System.Object, e As System.EventArgs) Handles cmdServiceRestart.Click
        Try
            SetStatus("Stoping Service...", Color.Yellow)
            ' Start is only tried when the stop reports success. The two-second wait sits between
            ' the stop and the start.
            If ServiceControl(txtServiceServiceName.Text, ServiceFunction_enum.Stop_e, Me, "", "", "", "", "") Then
                Call Wait(2)

                SetStatus("Starting Service...", Color.Yellow)
                If ServiceControl(txtServiceServiceName.Text, ServiceFunction_enum.Start_e, Me, "", "", "", "", "") Then

                End If

            End If

        Catch ex As Exception
            WriteToErrorLog(msModuleName, "cmdServiceRestart_Click", ex.Message, Erl())
            SetStatus("Something went wrong", Nothing)
        Finally
            ' Finally also runs after the Catch, so the status text always ends as "Finished",
            ' replacing "Something went wrong".
            SetStatus("Finished", Nothing)
        End Try

    End Sub

    Private Sub cmdServiceInstall_Click(sender As System.Object, e As System.EventArgs) Handles cmdServiceInstall.Click
        Try
            ' As 005's Install: the suite's service host (003, shipped as InstallUtil.blank) becomes <service name>.exe,
            ' an existing one is kept, and its MyService.ini names this program as the one to keep running.
            Dim sHost As String = gsAppPath & "\" & txtServiceServiceName.Text & ".exe"
            If Not IO.File.Exists(sHost) Then IO.File.Copy(gsAppPath & "\InstallUtil.blank", sHost)
            WriteIni(gsAppPath & "\MyService.ini", "Settings", "ExeToLoad", gsAppPath & "\PCToSugar.exe")
            If ServiceControl(txtServiceServiceName.Text, ServiceFunction_enum.Install_e, Me, "", txtServiceUserName.Text, txtServicePassword.Text, txtServiceDisplayName.Text, txtServiceDescription.Text) Then
                ' The status timer starts only when the install reports success.
                TimerService.Enabled = True
            End If

        Catch ex As Exception
            WriteToErrorLog(msModuleName, "cmdServiceInstall_Click", ex.Message, Erl())
        End Try

    End Sub

    Private Sub cmdServiceRemove_Click(sender As System.Object, e As System.EventArgs) Handles cmdServiceRemove.Click
        Try
            ServiceControl(txtServiceServiceName.Text, ServiceFunction_enum.UnInstall_e, Me, "", "", "", "", "")
            ' The timer is switched off whether or not the uninstall succeeded.
            TimerService.Enabled = False

        Catch ex As Exception
            WriteToErrorLog(msModuleName, "cmdServiceRemove_Click", ex.Message, Erl())
        End Try

    End Sub

    Private Sub cmdServiceOpenServices_Click(sender As System.Object, e As System.EventArgs) Handles cmdServiceOpenServices.Click
        Try
            Shell("mmc services.msc", AppWinStyle.NormalFocus)

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub TimerService_Tick(sender As System.Object, e As System.EventArgs) Handles TimerService.Tick
        Try

            CheckStatusOfService()

        Catch ex As Exception
            WriteToErrorLog(msModuleName, "TimerService_Tick", ex.Message, Erl())
        End Try

    End Sub

    Private Sub CheckStatusOfService()
        Try
            ' The timer is stopped while the status is read so a tick cannot re-enter this check.
            ' If anything below throws, it is not switched back on, and polling stays off until a
            ' successful install enables it again.
            TimerService.Enabled = False

            ' ServiceController caches Status until Refresh is called, so without this line the
            ' label would keep showing a stale state.
            scPcToSugarService.Refresh()
            lblServiceStatus.Text = ReturnServiceStatus(scPcToSugarService.Status)

            Select Case lblServiceStatus.Text
                Case "Stopped"
                    lblServiceStatusStrip.Text = ("Stopped")
                    lblServiceStatusStrip.BackColor = Color.LightPink
                Case "Running"
                    lblServiceStatusStrip.Text = ("Running")
                    ' A running service shows the same background as the date label, so only
                    ' problem states stand out.
                    lblServiceStatusStrip.BackColor = lblDateTime.BackColor
                Case Else
                    lblServiceStatusStrip.Text = lblServiceStatus.Text
                    lblServiceStatusStrip.BackColor = Color.LightPink

            End Select

            TimerService.Enabled = True

        Catch ex As Exception
            ' Any failure here, including a service that does not exist, shows as this one
            ' message.
            lblServiceStatusStrip.Text = ("Error Or Not Installed")
            lblServiceStatusStrip.BackColor = Color.LightPink
        End Try

    End Sub

    Private Sub cmdServiceMe_Click(sender As System.Object, e As System.EventArgs) Handles cmdServiceMe.Click
        txtServiceUserName.Text = My.User.Name

    End Sub

    Private Sub rbServiceAsSystem_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbServiceAsSystem.CheckedChanged
        ' Running as system needs no user name or password, so those fields and the "me" button
        ' are disabled.
        txtServiceUserName.Enabled = Not rbServiceAsSystem.Checked
        txtServicePassword.Enabled = Not rbServiceAsSystem.Checked
        cmdServiceMe.Enabled = Not rbServiceAsSystem.Checked

    End Sub

    Private Sub cmdRefreshServicesMonitor_Click(sender As System.Object, e As System.EventArgs) Handles cmdRefreshServicesMonitor.Click
        Try
            WriteToProgramLog("Manually refreshing services", False, LogDestination.Program_Log)
            UpdateMyStuff(StuffToUpdate.Services)

        Catch ex As Exception
            WriteToErrorLog(Me.Name, "cmdRefreshServicesMonitor_Click", ex.Message, Erl())
        End Try

    End Sub

    Private Sub cmdRefreshAnyDeskGet_Click(sender As System.Object, e As System.EventArgs) Handles cmdRefreshAnyDeskGet.Click
        Try
            WriteToProgramLog("Manually refreshing AnyDesk and Sessions", False, LogDestination.Program_Log)
            UpdateMyStuff(StuffToUpdate.AnyDeskAndSessions)

        Catch ex As Exception
            WriteToErrorLog(Me.Name, "cmdRefreshAnyDeskGet_Click", ex.Message, Erl())
        End Try

    End Sub

    Private Sub cmdRefreshILO_Click(sender As System.Object, e As System.EventArgs) Handles cmdRefreshILO.Click
        Try
            UpdateMyStuff(StuffToUpdate.ILO)

        Catch ex As Exception
            WriteToErrorLog(Me.Name, "cmdRefreshILO_Click", ex.Message, Erl())
        End Try

    End Sub

    Private Sub RefreshToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles RefreshToolStripMenuItem.Click
        Try
            UpdateMyStuff(StuffToUpdate.ThisComputer)

        Catch ex As Exception
            WriteToErrorLog(Me.Name, "RefreshToolStripMenuItem_Click", ex.Message, Erl())
        End Try

    End Sub

    Private Sub cmdKeepOnTop_Click(sender As System.Object, e As System.EventArgs) Handles cmdKeepOnTop.Click
        Try
            If Me.TopMost Then
                ' The button colour mirrors TopMost, so it has to be changed together with the
                ' flag.
                cmdKeepOnTop.BackColor = Color.FromKnownColor(KnownColor.Control)
                Me.TopMost = False
            Else
                cmdKeepOnTop.BackColor = Color.LightGreen
                Me.TopMost = True
            End If

        Catch ex As System.Exception
            WriteToErrorLog(Me.Name, "cmdKeepOnTop_Click", ex.Message, Erl())
        End Try

    End Sub

    Private Sub cmdSaveConfiguration_Click(sender As System.Object, e As System.EventArgs) Handles cmdSaveConfiguration.Click
        Try
            If ValidateControls() = False Then Exit Sub
            WriteIni(gsIniFileName, "Configuration", "lblRelationIdOnServer", lblRelationIdOnServer.Text)
            WriteIni(gsIniFileName, "Configuration", "AssociatedAccountID", lblAssociatedAccountID.Text)
            WriteIni(gsIniFileName, "Configuration", "AssociatedAccountName", txtAssociatedAccountName.Text)
            WriteIni(gsIniFileName, "Configuration", "FriendlyName", txtFriendlyName.Text)
            WriteIni(gsIniFileName, "Configuration", "AlwaysON", CStr(chkAlwaysON.Checked))
            WriteIni(gsIniFileName, "Configuration", "cboExternalIpSearcher", cboExternalIpSearcher.Text)
            WriteIni(gsIniFileName, "Configuration", "lblStationIDOnServer", lblStationIDOnServer.Text)

            WriteIni(gsIniFileName, "Configuration", "cboConfiguration", CStr(cboConfiguration.SelectedIndex))

            WriteIni(gsIniFileName, "Sfc", "chkSfc", CStr(chkSfc.Checked))
            WriteIni(gsIniFileName, "Sfc", "cboSfc_Hour", cboSfc_Hour.Text)
            WriteIni(gsIniFileName, "Sfc", "cboSfc_Minute", cboSfc_Minute.Text)
            WriteIni(gsIniFileName, "Sfc", "lblSfcLastRun", lblSfcLastRun.Text)

            Call SaveWebServiceSettings()

            ' The INI values above are written even when not elevated; only the scheduled tasks
            ' need elevation here. The other save buttons write nothing when not elevated.
            If gbRunningElevated Then
                TaskScheduler("Refresh_This_Computer", gsAppPath & "\PcReader.exe", "computer", TaskSchedulerFunction_e.Create, cboConfiguration.SelectedIndex, "NT AUTHORITY\SYSTEM", "")
                Dim objRandom As New Random
                Dim iRandom As Integer = objRandom.Next(1, 58)
                Dim sRandomMinutte As String = Format(iRandom, "00")

                ' Every configuration save removes the speed test task.
                TaskScheduler("Refresh_Speed_Test", gsAppPath & "\SyvoDor.exe", "auto", TaskSchedulerFunction_e.Delete, 3, "NT AUTHORITY\SYSTEM", "")
            Else
                MsgBox("Please Run Elevated to Save any Changes")
            End If

        Catch ex As Exception
            WriteToErrorLog(Me.Name, "cmdSaveConfiguration_Click", ex.Message, Erl())
        End Try

    End Sub

    Private Sub cmdAssociatedAccountFind_Click(sender As System.Object, e As System.EventArgs) Handles cmdAssociatedAccountFind.Click
        Try
            If frmPickAccount.LoadTheForm(lblAssociatedAccountID.Text, txtAssociatedAccountName.Text, Me) = True Then
                WriteIni(gsIniFileName, "Configuration", "AssociatedAccountID", lblAssociatedAccountID.Text)
                WriteIni(gsIniFileName, "Configuration", "AssociatedAccountName", txtAssociatedAccountName.Text)
                cmdReportToServer_Click(Nothing, Nothing)
            End If

        Catch ex As Exception
            WriteToErrorLog(Me.Name, "cmdAssociatedAccountFind_Click", ex.Message, Erl())
        End Try

    End Sub

    Private Sub Timer100_Tick(sender As System.Object, e As System.EventArgs) Handles Timer100.Tick
        Dim bLocalStationOK As Boolean
        Dim bOnServerStationOK As Boolean
        Dim bCanReport As Boolean
        Dim bCanReportToServer As Boolean

        Try
10:
            If lblLocalID.Text.Trim = "" Then
                LabelStationIdLocal.BackColor = Color.LightPink
            Else
20:
                LabelStationIdLocal.BackColor = Color.Transparent
                bLocalStationOK = True
                bCanReport = True
            End If

30:
            If lblStationIDOnServer.Text.Trim = "" Then
                LabelStationIdOnServer.BackColor = Color.LightPink
                cmdRegisterOnServer.Enabled = True
                cmdReadFromServer.Enabled = False
            Else
40:
                cmdRegisterOnServer.Enabled = False
                cmdReadFromServer.Enabled = True
                LabelStationIdOnServer.BackColor = Color.Transparent
                bOnServerStationOK = True
                bCanReportToServer = True
            End If

50:
            ' Only the local ID and server ID checks above feed this button; the later checks that
            ' also set bCanReport run after this line and do not change it.
            cmdReportToServer.Enabled = bCanReport And bCanReportToServer

60:
            If lblRelationIdOnServer.Text.Trim = "" Then
                LabelRelationID.BackColor = Color.Yellow
            Else

70:
                LabelRelationID.BackColor = Color.Transparent
                bCanReport = True
            End If

80:
            If txtAssociatedAccountName.Text.Trim = "" Then
                txtAssociatedAccountName.BackColor = Color.Yellow
            Else
90:
                txtAssociatedAccountName.BackColor = System.Drawing.SystemColors.Window
                bCanReport = True
            End If

100:
            If lblLocalID.Text.Trim = "" Then
                mbStationIsRegisteredOnServer = False
                SetStatus("New Installation, please configure Name and Account", Color.Yellow)
            Else
110:
                ' This flag comes only from the local ID, not from the server ID.
                mbStationIsRegisteredOnServer = True
            End If

            ' See if we need to show configuration form at first load
120:
            ' mbShowedConfigurationPage is set only here, so the jump to the configuration tab
            ' happens at most once while the form is open.
            If mbShowedConfigurationPage Then
            Else
                If mbStationIsRegisteredOnServer Then
                Else
130:
                    TabControl1.SelectedIndex = 6
                    mbShowedConfigurationPage = True
                End If
            End If

140:

            If txtFriendlyName.Text.Trim = "" Then
                txtFriendlyName.BackColor = Color.LightPink
            Else
150:
                txtFriendlyName.BackColor = System.Drawing.SystemColors.Window
            End If

160:
            If rbServiceAsUser.Checked Then
                If txtServicePassword.Text.Trim = "" Then
                    txtServicePassword.BackColor = Color.LightPink
                Else
170:
                    txtServicePassword.BackColor = System.Drawing.SystemColors.Window
                End If
            End If

180:
            GroupBoxServiceControl.Enabled = gbRunningElevated

            lblAssociatedAccountSpliter.Visible = (lblRelationIdOnServer.Text.Trim = "")
            lblAssociatedAccountWarning.Visible = (lblRelationIdOnServer.Text.Trim = "")

190:
            If lblRelationIdOnServer.Text = "" Then
                If lblAssociatedAccountID.Text.Trim <> "" Then
                    lblAssociatedAccountWarning.Text = "Please Report Station To Server"
                End If
            End If

200:
            ' Automatic reporting needs both the local ID and the server station ID.
            TimerReport.Enabled = bLocalStationOK And bOnServerStationOK

210:
            ' More than 60 seconds shows the normal colour, 11 to 60 shows yellow, and 10 or less
            ' shows violet. For example, 45 is yellow and 10 is violet.
            If miSecondsToSend > 60 Then
230:
                lblSecondsToReport.BackColor = Color.FromKnownColor(KnownColor.Control)
            Else
                lblSecondsToReport.BackColor = Color.Yellow
                If miSecondsToSend > 10 Then
                Else
220:
                    lblSecondsToReport.BackColor = Color.Violet
                End If
            End If

240:
            ' ILO reading needs a real account, so it is flagged whenever the service is set to
            ' run as system.
            Dim bMissingILOCredentials As Boolean = False
            If chkILORead.Checked Then
                If rbServiceAsSystem.Checked Then
                    bMissingILOCredentials = True
                Else
                    bMissingILOCredentials = False
                End If
            Else
                bMissingILOCredentials = False
            End If

250:
            lblIloWarning.Visible = bMissingILOCredentials

260:
            If bMissingILOCredentials Then
                ' Because the tick repeats, this message is set again on every tick while the
                ' condition holds.
                SetStatus("Specify User Name and Password in Service Control, to use ILO", Color.LightPink)

            End If

        Catch ex As Exception
            ' The numbered labels in this method make Erl() return the last one passed (10 to
            ' 260), so the log shows which step failed.
            WriteToErrorLog(Me.Name, "Timer100_Tick", ex.Message, Erl())
        End Try
    End Sub

    Private Sub TestInternetSpeedNowToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles TestInternetSpeedNowToolStripMenuItem.Click
        Dim sMsg As String = ""
        sMsg &= "This will run the Speed Test from BELL" & vbCrLf
        sMsg &= "" & vbCrLf
        sMsg &= "Keep in mind that this test will use all the bandwith available." & vbCrLf
        sMsg &= "The result will be felt by everything else on the network." & vbCrLf
        sMsg &= "" & vbCrLf
        sMsg &= "Are you sure you want to run this now?" & vbCrLf

        ' The test is started only after the user confirms, because it uses the available
        ' bandwidth.
        If MsgBox(sMsg, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            ' Path.Combine: the program finds its own DLLs beside it only from a path in the system's separator.
            Call RunMyProcess(IO.Path.Combine(gsAppPath, "SyvoDor.exe"), "", True, False, "", 90, True)
            Call LoadThisComputer()

        End If

    End Sub

End Class
