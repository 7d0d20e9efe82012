''' <summary>
''' The server jobs: register, report, read back, account, tasks, connectivity, update.
''' </summary>
Partial Public Class frmMain

    Private Sub cmdRegisterOnServer_Click(sender As Object, e As EventArgs) Handles cmdRegisterOnServer.Click
        Try
            SetStatus("Registering On Server...", Color.Yellow)
            Dim MyStation As New Station_struc
            MyStation.station_local_id = lblLocalID.Text
            MyStation.sName = txtFriendlyName.Text
            ' This station's row is found by its local id; only when there is none is a new row made.
            If ReadStation(MyStation, GetByLocalID:=True) OrElse InsertNewStation(MyStation) Then
                lblStationIDOnServer.Text = MyStation.ID
                lblRelationIdOnServer.Text = MyStation.RelationID
                WriteIni(gsIniFileName, "Configuration", "lblStationIDOnServer", lblStationIDOnServer.Text)
                WriteIni(gsIniFileName, "Configuration", "lblRelationIdOnServer", lblRelationIdOnServer.Text)
                SetStatus("Registered On Server.")
            Else
                SetStatus("Could Not Register On Server.", Color.LightPink)
            End If
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "cmdRegisterOnServer_Click", ex.Message, Erl)
        End Try
    End Sub

    Private Sub cmdReportToServer_Click(sender As Object, e As EventArgs) Handles cmdReportToServer.Click
        Try
            ' The countdown restarts first, so a tick during the report does not start another one.
            miSecondsToSend = 600
            SetStatus("Reporting To Server...", Color.Yellow)
            Dim MyStation As New Station_struc
            With MyStation
                .ID = lblStationIDOnServer.Text
                .station_local_id = lblLocalID.Text
                .sName = txtFriendlyName.Text
                .RelationID = lblRelationIdOnServer.Text
                .AssociatedAccountID = lblAssociatedAccountID.Text
                .always_on = IIf(chkAlwaysON.Checked, 1, 0)

                .operating_system = lblOperatingSystem.Text
                .os_version = lblOsVersion.Text
                .system_type = lblSystemType.Text
                .up_time = lblUpTime.Text
                .up_time_in_seconds = lblUpTimeInSeconds.Text
                .windows_key = txtWindowsKey.Text
                .office_version = lblOfficeVersion.Text
                .office_key = lblOfficeKey.Text
                .computer_name = lblComputerName.Text
                .computer_model = lblComputerModel.Text
                .manufacturer = lblManufacturer.Text
                .cpu_name = lblCpuName.Text
                .cpu_identifier = lblCpuIdentifier.Text
                .cpu_speed = lblCpuSpeed.Text
                .total_memory = lblTotalMemory.Text
                .free_memory = lblFreeMemory.Text
                .isp_name = lblISP.Text
                .isp_city = lblIspCity.Text
                .external_ip = lblExternalIP.Text
                .internal_ip = lblIpAddresses.Text
                .internet_speed = lblInternetSpeed.Text
                .printers = XmlFileText("Printers.xml")

                .config_hd_find_drives_auto = IIf(rbHardDrivesFindAuto.Checked, 1, 0)
                .config_hard_drives = txtHardDrivesDrives.Text
                .hard_drives = XmlFileText("HardDrives.xml")
                .config_process_monitor = txtProcesses.Text
                .process_monitor = XmlFileText("Processes.xml")
                .config_services_to_monitor = txtServicesMonitor.Text
                .config_services_interval = cboServicesMonitorInterval.SelectedIndex
                .services_monitor = XmlFileText("Services.xml")

                .anydesk_id = lblAnyDeskID.Text
                .anydesk_name = lblAnydeskName.Text
                .anydesk_version = lblAnyDeskVersion.Text
                .config_anydesk_auto_update = IIf(chkAnyDeskKeepUpToDate.Checked, 1, 0)
                .active_sessions = XmlFileText("ActiveSessions.xml")

                .config_ilo_read = IIf(chkILORead.Checked, 1, 0)
                .config_ilo_url = txtILOAddress.Text
                .config_ilo_user = txtILOUser.Text
                .config_ilo_password = txtILOPassword.Text
                .config_ilo_version = MakeZeroIfNull(cboiLoVersion.Text.Replace("iLO", ""), 0)
                .ilo_last_read = lbliLoLastRead.Text
                .ilo_result = "Bios: " & lbliLoBios.Text & ", Drives: " & lbliLoDrives.Text & ", Fans: " & lbliLoFans.Text & ", Memory: " & lbliLoMemory.Text &
                    ", Network: " & lbliLoNetwork.Text & ", Power Supplies: " & lbliLoPowerSupplies.Text & ", Processors: " & lbliLoProcessors.Text &
                    ", Temperatures: " & lbliLoTemperatures.Text & ", Vrms: " & lbliLoVrms.Text

                .config_wu_control = IIf(chkWindowsupdateControlEnable.Checked, 1, 0)
                .config_wu_day = cboWindowsUpdateControlDay.SelectedIndex
                .config_wu_time = cboWindowsUpdateControlTime.SelectedIndex
                .Reboot_Day = cboWindowsUpdateRebootDay.SelectedIndex
                .Reboot_Time = cboWindowsUpdateRebootTime.SelectedIndex
                .WindowsUpdateLog = txtPowerShellUpdateResults.Text

                .mikrotik_model = lblMikrotik_model.Text
                .mikrotik_cloud = lblCloud.Text
                .mikrotik_ipservice = lblIpServices.Text
                .mikrotik_remoterequest = lblAllowRequestDNS.Text
                .mikrotik_external_ip = lblMikrotik_ExternalIP.Text
                .mikrotik_serial = lblSerialNumber.Text
                .mikrotik_firmware = lblFirmware.Text
                .mikrotik_lastread = lblMikrotik_LastRead.Text

                .sfc_run = IIf(chkSfc.Checked, 1, 0)
                .sfc_hour = cboSfc_Hour.Text
                .sfc_minute = cboSfc_Minute.Text
                .sfc_lastrun = lblSfcLastRun.Text
                .sfc_result = txtSfcResult.Text
            End With

            If UpdateStation(MyStation) Then
                ' A new relation to the account gets its id here.
                lblRelationIdOnServer.Text = MyStation.RelationID
                WriteIni(gsIniFileName, "Configuration", "lblRelationIdOnServer", lblRelationIdOnServer.Text)
                SetStatus("Reported To Server.")
            Else
                SetStatus("Could Not Report To Server.", Color.LightPink)
            End If
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "cmdReportToServer_Click", ex.Message, Erl)
        End Try
    End Sub

    ''' <summary>The text of a file the monitors write in the program folder; "" when there is none.</summary>
    Private Function XmlFileText(ByVal sFileName As String) As String
        Dim sFile As String = gsAppPath & "\" & sFileName
        If IO.File.Exists(sFile) Then Return IO.File.ReadAllText(sFile)
        Return ""
    End Function

    Private Sub TimerReport_Tick(sender As Object, e As EventArgs) Handles TimerReport.Tick
        Try
            miSecondsToSend -= 1
            lblSecondsToReport.Text = miSecondsToSend
            If miSecondsToSend <= 0 Then cmdReportToServer_Click(Nothing, Nothing)
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "TimerReport_Tick", ex.Message, Erl)
        End Try
    End Sub

    Private Sub lblSecondsToReport_Click(sender As Object, e As EventArgs) Handles lblSecondsToReport.Click
        cmdReportToServer_Click(Nothing, Nothing)
    End Sub

    Private Sub cmdReadFromServer_Click(sender As Object, e As EventArgs) Handles cmdReadFromServer.Click
        Try
            SetStatus("Reading From Server...", Color.Yellow)
            Dim MyStation As New Station_struc
            MyStation.ID = lblStationIDOnServer.Text
            ' ReadStation also reads the associated account (ReadAssociatedAccount).
            If ReadStation(MyStation) Then
                With MyStation
                    txtFriendlyName.Text = .sName
                    chkAlwaysON.Checked = .always_on
                    rbHardDrivesFindAuto.Checked = .config_hd_find_drives_auto
                    rbHardDrivesFindManual.Checked = rbHardDrivesFindAuto.Checked = False
                    txtHardDrivesDrives.Text = .config_hard_drives
                    txtProcesses.Text = .config_process_monitor
                    txtServicesMonitor.Text = .config_services_to_monitor
                    chkAnyDeskKeepUpToDate.Checked = .config_anydesk_auto_update
                    chkILORead.Checked = .config_ilo_read
                    txtILOAddress.Text = .config_ilo_url
                    txtILOUser.Text = .config_ilo_user
                    txtILOPassword.Text = .config_ilo_password
                    cboiLoVersion.Text = "iLO " & .config_ilo_version
                    chkWindowsupdateControlEnable.Checked = .config_wu_control
                    cboWindowsUpdateControlDay.SelectedIndex = .config_wu_day
                    cboWindowsUpdateControlTime.SelectedIndex = .config_wu_time
                    cboWindowsUpdateRebootDay.SelectedIndex = .Reboot_Day
                    cboWindowsUpdateRebootTime.SelectedIndex = .Reboot_Time
                    chkSfc.Checked = .sfc_run
                    cboSfc_Hour.Text = .sfc_hour
                    cboSfc_Minute.Text = .sfc_minute

                    ' An account set on the server's station (account_id_c) takes the place of the related one.
                    If .NewAssociatedAccountID <> "" And .NewAssociatedAccountID <> .AssociatedAccountID Then
                        .AssociatedAccountID = .NewAssociatedAccountID
                        .AssoiciatedAccountName = GetAccountNameFromID(.NewAssociatedAccountID)
                    End If
                    lblAssociatedAccountID.Text = .AssociatedAccountID
                    txtAssociatedAccountName.Text = .AssoiciatedAccountName
                    lblRelationIdOnServer.Text = .RelationID
                End With
                SetStatus("Read From Server.")
            Else
                SetStatus("Could Not Read From Server.", Color.LightPink)
            End If
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "cmdReadFromServer_Click", ex.Message, Erl)
        End Try
    End Sub

    Private Sub cmdTasksGet_Click(sender As Object, e As EventArgs) Handles cmdTasksGet.Click
        Try
            ' The columns in the order of ListCol_Tasks; a task with an end date has run and was reported.
            Dim sSQL As String = ""
            sSQL += " SELECT `id`, `date_time_to_run_at`, `name`, `task`, `result`, `command_type`, `date_start`, `date_end`, "
            sSQL += " IF(`date_end` IS NULL, 0, 1) AS `reported_to_server`, IF(`date_end` IS NULL, 0, 1) AS `task_ran`, `seconds_to_run` "
            sSQL += " FROM `sugarcrm`.`gr_stations_tasks` "
            sSQL += " WHERE `station_id` = @station_id AND `deleted` = 0 ORDER BY `date_time_to_run_at` "
            Dim NVC As New Specialized.NameValueCollection
            NVC.Add("station_id", lblStationIDOnServer.Text)
            Dim DT As DataTable = RESTBigGet(sSQL, NVC)
            ' Without an answer from the server the list stays as it is.
            If DT.Columns.Contains("id") Then
                DataTableToSeachList(lstTasks, DT, "")
                SaveTaskList()
                ClearSelectedTaskBoxes()
            End If
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "cmdTasksGet_Click", ex.Message, Erl)
        End Try
    End Sub

    Private Sub lstTasks_Click(sender As Object, e As EventArgs) Handles lstTasks.Click
        Try
            If lstTasks.SelectedItems.Count > 0 Then
                txtTaskTask.Text = lstTasks.SelectedItems(0).SubItems(ListCol_Tasks.Task_e).Text
                txtTaskResult.Text = lstTasks.SelectedItems(0).SubItems(ListCol_Tasks.Result_e).Text
            End If
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "lstTasks_Click", ex.Message, Erl)
        End Try
    End Sub

    Private Sub RunTaskNowToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RunTaskNowToolStripMenuItem.Click
        Try
            For Each lvi As ListViewItem In lstTasks.SelectedItems
                RunTaskNow(lvi)
            Next
            SaveTaskList()
            lstTasks_Click(Nothing, Nothing)
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "RunTaskNowToolStripMenuItem_Click", ex.Message, Erl)
        End Try
    End Sub

    Private Sub cmdCheckConnectivity_Click(sender As Object, e As EventArgs) Handles cmdCheckConnectivity.Click
        Try
            ' It finds the protocol only when the settings do not fix it (gbWebServiceOverWriteSecurity).
            EstablishProperProtocol()
            If RESTCheck() Then
                lblHttp.Text = IIf(gbWebServiceSecure, "https", "http")
                lblHttp.BackColor = Color.LightGreen
            Else
                lblHttp.Text = "No Connection"
                lblHttp.BackColor = Color.LightPink
            End If
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "cmdCheckConnectivity_Click", ex.Message, Erl)
        End Try
    End Sub

    Private Sub TimerProtocol_Tick(sender As Object, e As EventArgs) Handles TimerProtocol.Tick
        cmdCheckConnectivity_Click(Nothing, Nothing)
    End Sub

    Private Sub cmdUpdate_Click(sender As Object, e As EventArgs) Handles cmdUpdate.Click
        Try
            If ThereIsNewVersion_old1() Then
                ' DownloadAndRunUpdate ends this program once it has started the new version.
                DownloadAndRunUpdate()
                SetStatus("Could Not Download New Version.", Color.LightPink)
            Else
                SetStatus("No New Version.")
            End If
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "cmdUpdate_Click", ex.Message, Erl)
        End Try
    End Sub
End Class
