Option Explicit On
Imports System.Net

Module modSugar
    ''' <summary>
    ''' Module name passed as the first argument of every WriteToErrorLog call below, so logged
    ''' errors can be traced to this module.
    ''' </summary>
    Private msModuleName As String = "modSugar"

    ''' <summary>
    ''' One station record. It holds the `gr_stations` columns plus the station-to-account relation
    ''' and account name taken from the joins in ReadStation. Every routine takes it ByRef and fills
    ''' or changes it in place, so one variable carries state from a read through later updates.
    ''' </summary>
    Public Structure Station_struc
        ''' <summary>
        ''' Primary key of the `gr_stations` row. UpdateStation and the relation lookups use it as
        ''' their key, and InsertNewStation replaces it with a freshly generated value.
        ''' </summary>
        Dim ID As String
        Dim sName As String
        ''' <summary>
        ''' Both dates are kept as whatever text ToString gives for the returned cells. The writers
        ''' never send these fields back; they send their own UTC timestamps instead.
        ''' </summary>
        Dim date_entered, date_modified As String
        Dim modified_user_id As String
        Dim created_by As String
        Dim description As String
        Dim deleted As Integer
        Dim assigned_user_id As String
        Dim operating_system, os_version, system_type, up_time_in_seconds As String
        Dim external_ip, internal_ip As String
        Dim isp_name, isp_city As String
        Dim internet_speed As String
        Dim computer_name, computer_model, manufacturer As String
        Dim cpu_name, cpu_identifier, cpu_speed As String
        Dim windows_key, office_version, office_key As String
        Dim anydesk_id, anydesk_name, anydesk_version As String
        ''' <summary>
        ''' Second key for a station. ReadStation matches on this column instead of `id` when
        ''' GetByLocalID is True.
        ''' </summary>
        Dim station_local_id As String
        Dim up_time As String
        Dim total_memory, free_memory, hard_drives As String
        Dim services_monitor As String
        ''' <summary>
        ''' The config_* Integer fields are read through MakeZeroIfNull. For the update and reboot
        ''' settings (config_wu_control, config_wu_day, config_wu_time, Reboot_Day, Reboot_Time) the
        ''' second argument is 1, 7, 22, 3 and 2 respectively; it is 0 for the other config fields.
        ''' </summary>
        Dim config_service_monitor As Integer
        Dim config_services_to_monitor As String
        Dim config_services_interval As Integer
        Dim config_hd_find_drives_auto As Integer
        Dim config_hard_drives As String
        Dim config_hd_auto_clear As String
        ''' <summary>
        ''' ReadStation fills config_friendly_name, config_hd_auto_clear and
        ''' config_report_to_server_every, but UpdateStation does not send them. Changes made to
        ''' these three here therefore never reach the server.
        ''' </summary>
        Dim config_friendly_name As String
        Dim config_anydesk_auto_update As Integer
        Dim config_report_to_server_every As String
        Dim config_wu_control As Integer
        Dim config_wu_day As String
        Dim config_wu_time As String
        ''' <summary>
        ''' Read from and written to the lowercase columns `reboot_day` and `reboot_time`.
        ''' </summary>
        Dim Reboot_Day As Integer
        Dim Reboot_Time As Integer
        ''' <summary>
        ''' printers, services_monitor, config_services_interval, internet_speed, ilo_result,
        ''' ilo_last_read and the mikrotik and sfc_lastrun/sfc_result fields flow one way:
        ''' UpdateStation sends them, but ReadStation never fills them. They must be set by the
        ''' caller before each update.
        ''' </summary>
        Dim printers As String

        Dim process_monitor As String
        Dim config_process_monitor As String

        Dim config_ilo_read As Integer
        Dim config_ilo_url As String
        Dim config_ilo_user, config_ilo_password As String
        Dim config_ilo_version As Integer
        Dim ilo_last_read As String
        Dim ilo_result As String

        Dim send_to_station As Integer
        Dim always_on As Integer
        Dim active_sessions As String

        ''' <summary>
        ''' Id of the `gr_stations_accounts_c` row that links this station to an account. An empty
        ''' value makes UpdateStation and InsertOrUpdateAssociatedAccount insert a new relation row
        ''' instead of updating one.
        ''' </summary>
        Dim RelationID As String
        Dim AssociatedAccountID As String
        Dim AssoiciatedAccountName As String
        ''' <summary>
        ''' Taken from the station's own `account_id_c` column. It is separate from
        ''' AssociatedAccountID, which comes from the relation table, and nothing in this module
        ''' writes it back.
        ''' </summary>
        Dim NewAssociatedAccountID As String

        ''' <summary>
        ''' Sent to the server as `Windows_Update_Log` by UpdateStation; ReadStation does not fill
        ''' it.
        ''' </summary>
        Dim WindowsUpdateLog As String

        Dim mikrotik_model, mikrotik_cloud, mikrotik_ipservice, mikrotik_remoterequest, mikrotik_external_ip, mikrotik_serial, mikrotik_firmware As String
        Dim mikrotik_lastread As String
        Dim sfc_run As Integer
        Dim sfc_result As String
        Dim sfc_lastrun As String

        ''' <summary>
        ''' sfc_hour and sfc_minute are kept as text and passed through unchanged in both
        ''' directions.
        ''' </summary>
        Dim sfc_hour As String
        Dim sfc_minute As String

    End Structure

    ''' <summary>
    ''' Backslashes are doubled first and single quotes second, so a value such as O'Brien\x becomes
    ''' O''Brien\\x. Reversing the order would double the backslashes that the quote step depends
    ''' on. The result is meant to sit inside a single-quoted SQL literal in the queries below.
    ''' </summary>
    Private Function EscapeSql(sValue As String) As String
        Return Replace(Replace(sValue, "\", "\\"), "'", "''")
    End Function

    ''' <summary>
    ''' Fills MyStructure from the server, keyed by ID, or by station_local_id when GetByLocalID is
    ''' True. It returns True as soon as at least one row comes back, whatever ReadAssociatedAccount
    ''' then reports. It returns False when no row matches or when an exception is logged.
    ''' </summary>
    Public Function ReadStation(ByRef MyStructure As Station_struc, Optional GetByLocalID As Boolean = False) As Boolean
        ReadStation = False
        Dim DT As New DataTable
        Try
            Dim sSQL As String = ""
            ' Every `gr_stations` column is selected, plus three aliased columns (RelationID,
            ' AccountID, AccountName). The loop below reads these by name, so renaming an alias
            ' requires changing the matching Item call.
            sSQL += " SELECT `gr_stations`.*, `gr_stations_accounts_c`.`id` AS `RelationID`, `accounts`.`id` AS `AccountID`, `accounts`.`name` AS `AccountName` "
            sSQL += " from `sugarcrm`.`gr_stations` "
            ' The relation join only takes rows with deleted = 0. A station with no live relation
            ' still returns one row, and its three aliased columns are null, which ToString turns
            ' into empty strings.
            sSQL += " LEFT JOIN `sugarcrm`.`gr_stations_accounts_c` ON (`gr_stations`.`id` = `gr_stations_accounts_c`.`gr_stations_accountsgr_stations_idb` AND `gr_stations_accounts_c`.`deleted` = 0)  "
            sSQL += " LEFT JOIN `sugarcrm`.`accounts` ON (`gr_stations_accounts_c`.`gr_stations_accountsaccounts_ida` = `accounts`.`id`)  "
            If GetByLocalID Then
                sSQL += " where `gr_stations`.`station_local_id` = '" & EscapeSql(MyStructure.station_local_id) & "' "
            Else
                sSQL += " where `gr_stations`.`id` = '" & EscapeSql(MyStructure.ID) & "' "
            End If

            ' RESTBigGet receives the finished SQL text and returns a DataTable. Its rows are read
            ' by column name, so the server must return the column names used in the loop.
            DT = RESTBigGet(sSQL)
            If DT.Rows.Count > 0 Then
                ' Each row overwrites every field, so if the join yields several rows (one per
                ' live relation), the values of the last row are kept.
                For i = 0 To DT.Rows.Count - 1
                    MyStructure.active_sessions = DT.Rows(i).Item("active_sessions").ToString
                    ' MakeZeroIfNull gets the cell as text plus a per-field second argument. Its
                    ' result is assigned to Integer or String fields through implicit conversion.
                    MyStructure.always_on = MakeZeroIfNull(DT.Rows(i).Item("always_on").ToString, 0)
                    MyStructure.RelationID = DT.Rows(i).Item("RelationID").ToString
                    MyStructure.AssociatedAccountID = DT.Rows(i).Item("AccountID").ToString
                    MyStructure.AssoiciatedAccountName = DT.Rows(i).Item("AccountName").ToString
                    MyStructure.anydesk_id = DT.Rows(i).Item("anydesk_id").ToString
                    MyStructure.anydesk_name = DT.Rows(i).Item("anydesk_name").ToString
                    MyStructure.anydesk_version = DT.Rows(i).Item("anydesk_version").ToString
                    MyStructure.assigned_user_id = DT.Rows(i).Item("assigned_user_id").ToString
                    MyStructure.computer_model = DT.Rows(i).Item("computer_model").ToString
                    MyStructure.computer_name = DT.Rows(i).Item("computer_name").ToString
                    MyStructure.config_anydesk_auto_update = MakeZeroIfNull(DT.Rows(i).Item("config_anydesk_auto_update").ToString, 0)
                    MyStructure.config_friendly_name = DT.Rows(i).Item("config_friendly_name").ToString
                    MyStructure.config_hard_drives = DT.Rows(i).Item("config_hard_drives").ToString
                    MyStructure.config_hd_auto_clear = DT.Rows(i).Item("config_hd_auto_clear").ToString
                    MyStructure.config_hd_find_drives_auto = MakeZeroIfNull(DT.Rows(i).Item("config_hd_find_drives_auto").ToString, 0)
                    MyStructure.config_ilo_read = MakeZeroIfNull(DT.Rows(i).Item("config_ilo_read").ToString, 0)
                    MyStructure.config_ilo_url = DT.Rows(i).Item("config_ilo_url").ToString
                    MyStructure.config_ilo_user = DT.Rows(i).Item("config_ilo_user").ToString
                    MyStructure.config_ilo_password = DT.Rows(i).Item("config_ilo_password").ToString
                    MyStructure.config_ilo_version = MakeZeroIfNull(DT.Rows(i).Item("config_ilo_version").ToString, 0)
                    MyStructure.config_wu_control = MakeZeroIfNull(DT.Rows(i).Item("config_wu_control").ToString, 1)
                    MyStructure.config_wu_day = MakeZeroIfNull(DT.Rows(i).Item("config_wu_day").ToString, 7)
                    MyStructure.config_wu_time = MakeZeroIfNull(DT.Rows(i).Item("config_wu_time").ToString, 22)
                    MyStructure.Reboot_Day = MakeZeroIfNull(DT.Rows(i).Item("reboot_day").ToString, 3)
                    MyStructure.Reboot_Time = MakeZeroIfNull(DT.Rows(i).Item("reboot_time").ToString, 2)
                    MyStructure.NewAssociatedAccountID = DT.Rows(i).Item("account_id_c").ToString

                    MyStructure.config_services_to_monitor = DT.Rows(i).Item("config_services_to_monitor").ToString
                    MyStructure.process_monitor = DT.Rows(i).Item("process_monitor").ToString
                    MyStructure.config_process_monitor = DT.Rows(i).Item("config_process_monitor").ToString
                    MyStructure.config_report_to_server_every = DT.Rows(i).Item("config_report_to_server_every").ToString

                    MyStructure.cpu_identifier = DT.Rows(i).Item("cpu_identifier").ToString
                    MyStructure.cpu_name = DT.Rows(i).Item("cpu_name").ToString
                    MyStructure.cpu_speed = DT.Rows(i).Item("cpu_speed").ToString
                    MyStructure.created_by = DT.Rows(i).Item("created_by").ToString
                    MyStructure.description = DT.Rows(i).Item("description").ToString
                    MyStructure.date_entered = DT.Rows(i).Item("date_entered").ToString
                    MyStructure.date_modified = DT.Rows(i).Item("date_modified").ToString
                    MyStructure.deleted = MakeZeroIfNull(DT.Rows(i).Item("deleted").ToString, 0)
                    MyStructure.description = DT.Rows(i).Item("description").ToString
                    MyStructure.external_ip = DT.Rows(i).Item("external_ip").ToString
                    MyStructure.free_memory = DT.Rows(i).Item("free_memory").ToString
                    MyStructure.hard_drives = DT.Rows(i).Item("hard_drives").ToString
                    ' ID is rewritten from the row. A lookup by station_local_id therefore also
                    ' leaves the station's real id in MyStructure for the later update calls.
                    MyStructure.ID = DT.Rows(i).Item("id").ToString
                    MyStructure.internal_ip = DT.Rows(i).Item("internal_ip").ToString
                    MyStructure.isp_city = DT.Rows(i).Item("isp_city").ToString
                    MyStructure.isp_name = DT.Rows(i).Item("isp_name").ToString
                    MyStructure.station_local_id = DT.Rows(i).Item("station_local_id").ToString
                    MyStructure.manufacturer = DT.Rows(i).Item("manufacturer").ToString
                    MyStructure.modified_user_id = DT.Rows(i).Item("modified_user_id").ToString
                    MyStructure.office_key = DT.Rows(i).Item("office_key").ToString
                    MyStructure.office_version = DT.Rows(i).Item("office_version").ToString
                    MyStructure.operating_system = DT.Rows(i).Item("operating_system").ToString
                    MyStructure.os_version = DT.Rows(i).Item("os_version").ToString
                    MyStructure.sName = DT.Rows(i).Item("Name").ToString
                    MyStructure.station_local_id = DT.Rows(i).Item("station_local_id").ToString
                    MyStructure.system_type = DT.Rows(i).Item("system_type").ToString
                    MyStructure.total_memory = DT.Rows(i).Item("total_memory").ToString
                    MyStructure.up_time = DT.Rows(i).Item("up_time").ToString
                    MyStructure.up_time_in_seconds = DT.Rows(i).Item("up_time_in_seconds").ToString
                    MyStructure.windows_key = DT.Rows(i).Item("windows_key").ToString
                    MyStructure.send_to_station = MakeZeroIfNull(DT.Rows(i).Item("send_to_station").ToString, "")
                    MyStructure.sfc_run = MakeZeroIfNull(DT.Rows(i).Item("sfc_run").ToString, 0)
                    MyStructure.sfc_hour = DT.Rows(i).Item("sfc_hour").ToString
                    MyStructure.sfc_minute = DT.Rows(i).Item("sfc_minute").ToString
                Next

                ' Runs a second query keyed by the ID just read and overwrites RelationID,
                ' AssociatedAccountID and AssoiciatedAccountName again. Its result does not affect
                ' ReadStation's return value.
                If ReadAssociatedAccount(MyStructure) Then

                Else

                End If
                ' Returning from inside Try still runs the Finally block, so the table is disposed
                ' on success as well as on error.
                Return True
            End If
        Catch ex As Exception
            ' Erl() returns the last numbered line label reached. No statement here carries a
            ' label, so the logged line value gives no position inside this function.
            WriteToErrorLog(msModuleName, "ReadStation", ex.Message, Erl())
        Finally
            DT.Dispose()
            DT = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reloads only the relation id, account id and account name for MyStructure.ID, using an inner
    ''' join that skips deleted relation rows. It returns True if any row is found and leaves the
    ''' three fields unchanged when none is found.
    ''' </summary>
    Public Function ReadAssociatedAccount(ByRef MyStructure As Station_struc) As Boolean
        ReadAssociatedAccount = False
        Dim DT As New DataTable
        Try
            Dim sSQL As String = ""
            sSQL += " SELECT `accounts`.`name` AS `AccountName`, `gr_stations_accounts_c`.`gr_stations_accountsaccounts_ida` AS `AccountID`, `gr_stations_accounts_c`.`id` AS `RelationID` "
            sSQL += " FROM `sugarcrm`.`accounts` "
            sSQL += " INNER JOIN `sugarcrm`.`gr_stations_accounts_c` ON (`accounts`.`id` = `gr_stations_accounts_c`.`gr_stations_accountsaccounts_ida`) "
            sSQL += " WHERE (`gr_stations_accounts_c`.`gr_stations_accountsgr_stations_idb` = '" & EscapeSql(MyStructure.ID) & "' AND `gr_stations_accounts_c`.`deleted` =0); "

            DT = RESTBigGet(sSQL)
            If DT.Rows.Count > 0 Then
                ' With several live relations, the last row returned wins, the same way as in
                ' ReadStation.
                For i = 0 To DT.Rows.Count - 1
                    MyStructure.RelationID = DT.Rows(i).Item("RelationID").ToString
                    MyStructure.AssociatedAccountID = DT.Rows(i).Item("AccountID").ToString
                    MyStructure.AssoiciatedAccountName = DT.Rows(i).Item("AccountName").ToString
                Next

                Return True
            End If
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "ReadAssociatedAccount", ex.Message, Erl())
        Finally
            DT.Dispose()
            DT = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the name of the account whose id matches, or an empty string when no row matches or
    ''' the query throws. The id is taken ByRef but never changed.
    ''' </summary>
    Public Function GetAccountNameFromID(ByRef id As String) As String
        Dim DT As New DataTable
        GetAccountNameFromID = ""
        Try
            Dim sSQL As String = ""
            sSQL += " SELECT `accounts`.`name` AS `AccountName` "
            sSQL += " FROM `sugarcrm`.`accounts` "
            sSQL += " WHERE (`id` = '" & EscapeSql(id) & "'); "

            DT = RESTBigGet(sSQL)
            If DT.Rows.Count > 0 Then
                ' If more than one row comes back, the last name returned is the result.
                For i = 0 To DT.Rows.Count - 1
                    GetAccountNameFromID = DT.Rows(i).Item("AccountName").ToString
                Next
            End If
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "GetAccountNameFromID", ex.Message, Erl())
        Finally
            DT.Dispose()
            DT = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Looks up the id of a live relation row for StationID and writes it into ReturnID, which is
    ''' ByRef. It returns True only when a row is found. When nothing is found, ReturnID keeps
    ''' whatever value the caller passed in.
    ''' </summary>
    Public Function GetStationToAccountRelationID(StationID As String, ByRef ReturnID As String) As Boolean
        GetStationToAccountRelationID = False
        Dim DT As New DataTable
        Try
            ' The query runs only when RESTCheck returns True. Otherwise the function returns
            ' False and ReturnID is untouched.
            If RESTCheck(SecurityProtocolType.SystemDefault, -2, -2) Then
                Dim sSQL As String = ""
                sSQL += " SELECT `id`   "
                sSQL += " FROM `sugarcrm`.`gr_stations_accounts_c` "
                sSQL += " WHERE (`gr_stations_accountsgr_stations_idb` = '" & EscapeSql(StationID) & "' AND `deleted` = 0); "
                ' This DataTable has no Finally block, unlike the read functions above.
                DT = RESTBigGet(sSQL)
                If DT.Rows.Count > 0 Then
                    For i = 0 To DT.Rows.Count - 1
                        ReturnID = DT.Rows(i).Item("id").ToString
                        GetStationToAccountRelationID = True
                    Next
                End If
            End If

        Catch ex As Exception
            WriteToErrorLog(msModuleName, "GetStationToAccountRelationID", ex.Message, Erl())
        End Try
    End Function

    ''' <summary>
    ''' Makes sure a relation row links MyStructure.ID to MyStructure.AssociatedAccountID, either by
    ''' inserting a new row or by updating an existing one. On insert, the new relation id is left
    ''' in MyStructure.RelationID.
    ''' </summary>
    Public Function InsertOrUpdateAssociatedAccount(ByRef MyStructure As Station_struc) As Boolean
        Dim NVC As Specialized.NameValueCollection
        InsertOrUpdateAssociatedAccount = False

        Try
            ' With no account to link, nothing is written, and the call still counts as success.
            If MyStructure.AssociatedAccountID = "" Then
                InsertOrUpdateAssociatedAccount = True
                Exit Function
            End If

            Dim bDoInsert As Boolean = False
            ' When RelationID is empty, the lookup writes any existing live relation id straight
            ' into MyStructure.RelationID. A new id is generated only if that lookup still leaves
            ' it empty, which avoids inserting a second relation row for a station that already
            ' has one.
            If MyStructure.RelationID Is Nothing Or MyStructure.RelationID = "" Then
                If GetStationToAccountRelationID(MyStructure.ID, MyStructure.RelationID) Then

                Else

                End If
                If MyStructure.RelationID = "" Then
                    MyStructure.RelationID = GenerateSugarID()
                    bDoInsert = True
                End If

            End If

            NVC = New Specialized.NameValueCollection
            ' date_modified is stored as UTC text in yyyy-MM-dd HH:mm:ss form, for example
            ' 2024-03-05 14:07:09. The same format is used for every timestamp this module sends.
            NVC.Add("date_modified", Format(Date.UtcNow, "yyyy-MM-dd HH:mm:ss"))
            NVC.Add("gr_stations_accountsgr_stations_idb", MyStructure.ID)
            NVC.Add("gr_stations_accountsaccounts_ida", MyStructure.AssociatedAccountID)
            ' The id and deleted columns are only sent on insert. On update, the relation id is
            ' passed separately as the key value.
            If bDoInsert Then
                NVC.Add("id", MyStructure.RelationID)
                NVC.Add("deleted", 0)
                Dim sReturn As String = RESTInsert("`sugarcrm`.`gr_stations_accounts_c`", NVC)
                ' An insert counts as successful only when RESTInsert's result compares equal to 0
                ' after MakeZeroIfNull.
                If Not MakeZeroIfNull(sReturn, "") = 0 Then
                    Exit Function
                End If
                InsertOrUpdateAssociatedAccount = True
            Else
                Dim sReturn As String = RESTUpdate("`sugarcrm`.`gr_stations_accounts_c`", MyStructure.RelationID, NVC, "ID")
                ' An update counts as successful only when RESTUpdate's result equals 1, so zero
                ' matched rows also return False.
                If Not MakeZeroIfNull(sReturn, "") = 1 Then
                    Exit Function
                End If
                InsertOrUpdateAssociatedAccount = True
            End If
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "InsertOrUpdateAssociatedAccount", ex.Message, Erl())
        End Try
    End Function

    ''' <summary>
    ''' Generates a fresh id, stores it in MyStructure.ID and inserts a minimal `gr_stations` row
    ''' with monitoring switched on. MyStructure.ID already holds the new id even when the insert is
    ''' rejected, so a caller retrying on False should not treat that id as saved.
    ''' </summary>
    Public Function InsertNewStation(ByRef MyStructure As Station_struc) As Boolean
        Dim NVC As Specialized.NameValueCollection
        InsertNewStation = False
        Try
            MyStructure.ID = GenerateSugarID()
            NVC = New Specialized.NameValueCollection
            NVC.Add("id", MyStructure.ID)
            NVC.Add("name", MyStructure.sName)
            NVC.Add("date_modified", Format(Date.UtcNow, "yyyy-MM-dd HH:mm:ss"))
            NVC.Add("deleted", 0)
            ' modified_user_id and created_by are both written as 1 for every station this program
            ' creates.
            NVC.Add("modified_user_id", 1)
            NVC.Add("date_entered", Format(Date.UtcNow, "yyyy-MM-dd HH:mm:ss"))
            NVC.Add("created_by", 1)

            NVC.Add("station_local_id", MyStructure.station_local_id)
            NVC.Add("monitor_this_station", 1)
            ' last_checked_in receives the same UTC text format as the other timestamps.
            ' UpdateStation refreshes it on every update.
            NVC.Add("last_checked_in", Format(Date.UtcNow, "yyyy-MM-dd HH:mm:ss"))

            Dim sReturn As String = RESTInsert("`sugarcrm`.`gr_stations`", NVC)
            ' No answer ("") is no success.
            If Not MakeZeroIfNull(sReturn, -1) = 0 Then
                Exit Function
            End If
            InsertNewStation = True

        Catch ex As Exception
            WriteToErrorLog(msModuleName, "InsertNewStation", ex.Message, Erl())
        End Try

    End Function

    ''' <summary>
    ''' Writes the hardware, configuration and monitoring fields of MyStructure to the `gr_stations`
    ''' row keyed by MyStructure.ID, then inserts or updates the account relation. The result is
    ''' True once the station row update returns 1, whatever happens with the relation afterwards.
    ''' </summary>
    Public Function UpdateStation(ByRef MyStructure As Station_struc) As Boolean
        Dim NVC As Specialized.NameValueCollection
        UpdateStation = False

        Try
            NVC = New Specialized.NameValueCollection
            NVC.Add("name", MyStructure.sName)
            NVC.Add("date_modified", Format(Date.UtcNow, "yyyy-MM-dd HH:mm:ss"))
            ' deleted is forced to 0 on every update, so an update also restores a row that was
            ' marked deleted.
            NVC.Add("deleted", 0)
            NVC.Add("modified_user_id", 1)
            NVC.Add("active_sessions", MyStructure.active_sessions)
            NVC.Add("always_on", MyStructure.always_on)
            NVC.Add("anydesk_id", MyStructure.anydesk_id)
            NVC.Add("anydesk_name", MyStructure.anydesk_name)
            NVC.Add("anydesk_version", MyStructure.anydesk_version)
            NVC.Add("computer_model", MyStructure.computer_model)
            NVC.Add("computer_name", MyStructure.computer_name)
            NVC.Add("config_anydesk_auto_update", MyStructure.config_anydesk_auto_update)

            NVC.Add("config_process_monitor", MyStructure.config_process_monitor)
            NVC.Add("process_monitor", MyStructure.process_monitor)
            NVC.Add("printers", MyStructure.printers)

            NVC.Add("config_services_to_monitor", MyStructure.config_services_to_monitor)
            NVC.Add("config_services_interval", MyStructure.config_services_interval)
            NVC.Add("services_monitor", MyStructure.services_monitor)

            NVC.Add("config_ilo_read", MyStructure.config_ilo_read)
            NVC.Add("config_ilo_url", MyStructure.config_ilo_url)
            NVC.Add("config_ilo_user", MyStructure.config_ilo_user)
            NVC.Add("config_ilo_password", MyStructure.config_ilo_password)
            NVC.Add("config_ilo_version", MyStructure.config_ilo_version)

            NVC.Add("config_hard_drives", MyStructure.config_hard_drives)
            NVC.Add("config_hd_find_drives_auto", MyStructure.config_hd_find_drives_auto)

            NVC.Add("cpu_identifier", MyStructure.cpu_identifier)
            NVC.Add("cpu_name", MyStructure.cpu_name)
            NVC.Add("cpu_speed", MyStructure.cpu_speed)
            NVC.Add("external_ip", MyStructure.external_ip)
            NVC.Add("free_memory", MyStructure.free_memory)
            NVC.Add("hard_drives", MyStructure.hard_drives)
            NVC.Add("ilo_result", MyStructure.ilo_result)
            NVC.Add("ilo_last_read", MyStructure.ilo_last_read)

            NVC.Add("config_wu_control", MyStructure.config_wu_control)
            NVC.Add("config_wu_day", MyStructure.config_wu_day)
            NVC.Add("config_wu_time", MyStructure.config_wu_time)
            NVC.Add("reboot_day", MyStructure.Reboot_Day)
            NVC.Add("reboot_time", MyStructure.Reboot_Time)

            NVC.Add("internal_ip", MyStructure.internal_ip)
            NVC.Add("isp_city", MyStructure.isp_city)
            NVC.Add("isp_name", MyStructure.isp_name)
            NVC.Add("internet_speed", MyStructure.internet_speed)
            NVC.Add("station_local_id", MyStructure.station_local_id)
            NVC.Add("manufacturer", MyStructure.manufacturer)
            NVC.Add("office_key", MyStructure.office_key)
            NVC.Add("office_version", MyStructure.office_version)
            NVC.Add("operating_system", MyStructure.operating_system)
            NVC.Add("os_version", MyStructure.os_version)
            NVC.Add("system_type", MyStructure.system_type)
            NVC.Add("total_memory", MyStructure.total_memory)
            NVC.Add("up_time", MyStructure.up_time)
            NVC.Add("up_time_in_seconds", MyStructure.up_time_in_seconds)
            NVC.Add("windows_key", MyStructure.windows_key)
            ' running_version and location come from the running program and the global gsLocation
            ' rather than from MyStructure.
            NVC.Add("running_version", My.Application.Info.Version.ToString)
            NVC.Add("location", gsLocation)
            ' The column name here has mixed case, unlike the other column names; it is passed to
            ' RESTUpdate exactly as written.
            NVC.Add("Windows_Update_Log", MyStructure.WindowsUpdateLog)

            NVC.Add("mikrotik_cloud", MyStructure.mikrotik_cloud)
            NVC.Add("mikrotik_external_ip", MyStructure.mikrotik_external_ip)
            NVC.Add("mikrotik_firmware", MyStructure.mikrotik_firmware)
            NVC.Add("mikrotik_ipservice", MyStructure.mikrotik_ipservice)
            NVC.Add("mikrotik_lastread", MyStructure.mikrotik_lastread)
            NVC.Add("mikrotik_model", MyStructure.mikrotik_model)
            NVC.Add("mikrotik_remoterequest", MyStructure.mikrotik_remoterequest)
            NVC.Add("mikrotik_serial", MyStructure.mikrotik_serial)

            NVC.Add("sfc_lastrun", MyStructure.sfc_lastrun)
            NVC.Add("sfc_result", MyStructure.sfc_result)
            NVC.Add("sfc_run", MyStructure.sfc_run)
            NVC.Add("sfc_hour", MyStructure.sfc_hour)
            NVC.Add("sfc_minute", MyStructure.sfc_minute)

            NVC.Add("last_checked_in", Format(Date.UtcNow, "yyyy-MM-dd HH:mm:ss"))

            ' RESTUpdate gets the table, the key value, the column/value pairs and the key column
            ' name "ID". A result of 1 is required before the relation step runs.
            Dim sReturn As String = RESTUpdate("`sugarcrm`.`gr_stations`", MyStructure.ID, NVC, "ID")
            If Not MakeZeroIfNull(sReturn, "") = 1 Then
                Exit Function
            End If
            UpdateStation = True

            Dim bDoInsert As Boolean = False
            ' After ReadStation, RelationID holds a string, which is empty when no relation was
            ' joined, so Trim has a value to work on. A structure built without ReadStation needs
            ' RelationID set before this call.
            If MyStructure.RelationID.Trim = "" Then
                bDoInsert = True
            End If

            ' RelationID is passed ByRef, so a successful insert leaves the new relation id in
            ' MyStructure. An empty AssociatedAccountID makes the relation call return False
            ' without writing anything.
            If InsertOrUpdateSugarRelation("`sugarcrm`.`gr_stations_accounts_c`", "gr_stations_accountsgr_stations_idb", MyStructure.ID, "gr_stations_accountsaccounts_ida", MyStructure.AssociatedAccountID, MyStructure.RelationID, bDoInsert) Then
                ' UpdateStation is already True at this point, so a failed relation write does not
                ' change the function's result.
                UpdateStation = True
            End If

        Catch ex As Exception
            WriteToErrorLog(msModuleName, "UpdateStation", ex.Message, Erl())
        End Try
    End Function

    ''' <summary>
    ''' Generic insert-or-update for a two-column relation table. bDoInsert selects the branch; on
    ''' update, ReturnIDOfRelation is the key of the row to change. On a successful insert,
    ''' ReturnIDOfRelation receives the id generated here.
    ''' </summary>
    Public Function InsertOrUpdateSugarRelation(RelationTableName As String, NameOfIDField As String, ValueOfID As String, NameOfRelatingIDField As String, ValueOfRelatingID As String, ByRef ReturnIDOfRelation As String, bDoInsert As Boolean) As Boolean
        InsertOrUpdateSugarRelation = False
        Try
            Dim sID As String = ""
            ' The id is generated before the empty-value check on every call, but only the insert
            ' branch uses it.
            sID = GenerateSugarID()

            ' When either side of the relation is empty, Exit Try skips all writes and the
            ' function returns False.
            If ValueOfID = "" Or ValueOfRelatingID = "" Then Exit Try
            Dim NVC As New Specialized.NameValueCollection
            If bDoInsert Then
                NVC.Add("id", sID)
                NVC.Add("deleted", 0)
            End If
            NVC.Add("date_modified", Format(Date.UtcNow, "yyyy-MM-dd HH:mm:ss"))

            NVC.Add(NameOfIDField, ValueOfID)
            NVC.Add(NameOfRelatingIDField, ValueOfRelatingID)

            If bDoInsert Then
                Dim sReturn As String = RESTInsert(RelationTableName, NVC)
                ' CDbl throws on a non-numeric reply, and the Catch then turns that into False.
                ' Only a reply of 0 counts as a successful insert.
                If CDbl(sReturn) = 0 Then
                    ReturnIDOfRelation = sID
                    InsertOrUpdateSugarRelation = True
                End If
            Else
                ' The update keys on ReturnIDOfRelation as passed in and leaves its value
                ' unchanged.
                Dim sReturn As String = RESTUpdate(RelationTableName, ReturnIDOfRelation, NVC, "ID")
                If MakeZeroIfNull(sReturn, "") = 1 Then
                    InsertOrUpdateSugarRelation = True
                End If
            End If
        Catch ex As Exception
            ' Errors here go only to Debug.Print, not to WriteToErrorLog like the other routines.
            Debug.Print(ex.Message)
            InsertOrUpdateSugarRelation = False
        Finally

        End Try

    End Function

    ''' <summary>
    ''' Sets a single column on one `gr_stations` row. oValue is sent as its ToString text, so a
    ''' Nothing value throws; the error is logged and the function returns False. Success requires
    ''' RESTUpdate to return 1.
    ''' </summary>
    Public Function UpdateStationField(sID As String, sFieldName As String, oValue As Object) As Boolean
        UpdateStationField = False
        Try
            Dim NVC As New Specialized.NameValueCollection
            NVC.Add(sFieldName, oValue.ToString)
            Dim sReturn As String = RESTUpdate("`sugarcrm`.`gr_stations`", sID, NVC, "ID")
            If Not MakeZeroIfNull(sReturn, "") = 1 Then
                Exit Function
            End If
            UpdateStationField = True

        Catch ex As Exception
            WriteToErrorLog(msModuleName, "UpdateStationField", ex.Message, Erl())
        End Try
    End Function

    ''' <summary>
    ''' Writes a task's result and its start and end times to `gr_stations_tasks`, using sID as the
    ''' key. The dates are formatted exactly as given, not converted to UTC the way the other
    ''' timestamps are.
    ''' </summary>
    Public Function UpdateTaskToServer(sID As String, sResult As String, dDateStart As Date, dDateEnd As Date) As Boolean
        Dim sReturn As String
        UpdateTaskToServer = False
        Try
            Dim NVC As New Specialized.NameValueCollection
            ' The id is sent both as a column value and as the key value for RESTUpdate.
            NVC.Add("id", sID)
            NVC.Add("result", sResult)
            NVC.Add("date_start", Format(dDateStart, "yyyy-MM-dd HH:mm:ss"))
            NVC.Add("date_end", Format(dDateEnd, "yyyy-MM-dd HH:mm:ss"))
            sReturn = RESTUpdate("`sugarcrm`.`gr_stations_tasks`", sID, NVC, "ID")
            If Not MakeZeroIfNull(sReturn, "") = 1 Then
                Exit Function
            End If
            UpdateTaskToServer = True
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "UpdateTaskToServer", ex.Message, Erl())
        End Try
    End Function

    Public Function ThereIsNewVersion_old1() As Boolean
        Dim DT As New DataTable
        Dim lsMajor, lsMinor, lsBuild, lsRevision As Integer
        ThereIsNewVersion_old1 = False
        Try
            DT = RESTBigGet("Select * FROM tblVersion")
            If DT.Rows.Count > 0 Then
                For i = 0 To DT.Rows.Count - 1
                    ' Exit For at the end of the loop means only the first row's numbers are used.
                    lsMajor = MakeZeroIfNull(DT.Rows(i).Item("LatestMajor"), "")
                    lsMinor = MakeZeroIfNull(DT.Rows(i).Item("LatestMinor"), "")
                    lsBuild = MakeZeroIfNull(DT.Rows(i).Item("LatestBuild"), "")
                    lsRevision = MakeZeroIfNull(DT.Rows(i).Item("LatestRevision"), "")
                    Exit For
                Next

                ' Equal versions fall through every branch and return False, as does an empty
                ' table.
                If lsMajor > My.Application.Info.Version.Major Then
                    Return True
                ElseIf lsMajor < My.Application.Info.Version.Major Then
                Else
                    If lsMinor > My.Application.Info.Version.Minor Then
                        Return True
                    ElseIf lsMinor < My.Application.Info.Version.Minor Then
                    Else
                        If lsBuild > My.Application.Info.Version.Build Then
                            Return True
                        ElseIf lsBuild < My.Application.Info.Version.Build Then
                        Else
                            If lsRevision > My.Application.Info.Version.Revision Then
                                Return True
                            End If
                        End If
                    End If
                End If


            End If
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "ThereIsNewVersion_old1", ex.Message, Erl())
        Finally
            DT.Dispose()
            DT = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Downloads an executable to a fixed local temp path, starts it and ends this program. A
    ''' non-empty argument first replaces the global gsNewVersionToDownload, so later calls without
    ''' an argument reuse that address.
    ''' </summary>
    Public Sub DownloadAndRunUpdate(Optional sFileToDownload As String = "")
        Try
            If sFileToDownload <> "" Then
                gsNewVersionToDownload = sFileToDownload
            End If
10:         Dim MyWebClient As New System.Net.WebClient

20:         System.IO.Directory.CreateDirectory("C:\Zaldatia\Temp")
30:         Dim lsLocallyDownloadedUpdate As String = "C:\Zaldatia\Temp\" & My.Application.Info.AssemblyName & "Update.exe"

40:         If System.IO.File.Exists(lsLocallyDownloadedUpdate) Then
50:             System.IO.File.Delete(lsLocallyDownloadedUpdate)
60:
            Else

            End If
70:         MyWebClient.DownloadFile(gsNewVersionToDownload, lsLocallyDownloadedUpdate)
80:         Wait(1)
90:         Dim FInfo As New System.IO.FileInfo(lsLocallyDownloadedUpdate)
100:        If FInfo.Exists Then
110:            Process.Start(FInfo.FullName)
120:            End
            End If
        Catch ex As Exception
            ' The numbered labels (10 to 120) make Erl() report the last step reached before the
            ' failure, for example 70 when the download throws.
            WriteToErrorLog(msModuleName, "DownloadAndRunUpdate", ex.Message, Erl())
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Busy-waits while pumping window messages through Application.DoEvents. The UI keeps handling
    ''' events, including re-entrant ones, while the thread stays fully busy. Zero or negative
    ''' values return immediately.
    ''' </summary>
    Public Sub Wait(WaitInSeconds As Integer)
        Try
            Dim stw As New Stopwatch
            stw.Start()
            ' Seconds become milliseconds, so Wait(1) loops until the stopwatch passes 1000 ms.
            ' Values above 2,147,483 overflow this Integer multiply, and the empty Catch then
            ' returns at once.
            WaitInSeconds = WaitInSeconds * 1000
            Do While stw.ElapsedMilliseconds < WaitInSeconds
                Application.DoEvents()
            Loop
            stw.Stop()
        Catch ex As Exception

        End Try
    End Sub

End Module
