Imports System.Collections.Specialized
Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports PCToSugar
Imports Xunit

' frmMain's server jobs against the stand-in server (stubs/SugarRest) on 127.0.0.1:$SUGARREST_PORT.
<Collection("PCToSugar")>
Public Class ServerJobTests
    Implements IDisposable

    Private ReadOnly msServer As String = "127.0.0.1:" & Environment.GetEnvironmentVariable("SUGARREST_PORT")
    Private ReadOnly msDir As String = Path.Combine(Path.GetTempPath, "ServerJobTests_" & Guid.NewGuid.ToString)
    Private ReadOnly msSaved() As String = {gsIniFileName, gsAppPath, gsTaskXmlFile, gsErrorLogFile, gsNewVersionToDownload, modREST.gsWebService}
    Private ReadOnly moSecurity() As Object = {modREST.gbWebServiceSecure, modREST.gbWebServiceOverWriteSecurity, modREST.gbCertificateAcceptAny, modREST.goSecurityProtocolType}

    Public Sub New()
        Directory.CreateDirectory(msDir)
        gsIniFileName = Path.Combine(msDir, "Settings.ini")
        gsAppPath = msDir
        gsTaskXmlFile = Path.Combine(msDir, "Tasks.xml")
        gsErrorLogFile = Path.Combine(msDir, "ErrorLog.txt")
        modREST.gsWebService = msServer
        modREST.gbWebServiceSecure = False
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        gsIniFileName = msSaved(0) : gsAppPath = msSaved(1) : gsTaskXmlFile = msSaved(2)
        gsErrorLogFile = msSaved(3) : gsNewVersionToDownload = msSaved(4) : modREST.gsWebService = msSaved(5)
        modREST.gbWebServiceSecure = moSecurity(0) : modREST.gbWebServiceOverWriteSecurity = moSecurity(1)
        modREST.gbCertificateAcceptAny = moSecurity(2) : modREST.goSecurityProtocolType = moSecurity(3)
        ' rm, as Mono with MONO_IOMAP cannot delete the folder named C:\Zaldatia\Temp that the update makes in it.
        Process.Start("rm", "-rf """ & msDir & """").WaitForExit()
    End Sub

    Private Shared Sub Click(ByVal f As Form, ByVal sHandler As String)
        f.GetType.GetMethod(sHandler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {Nothing, EventArgs.Empty})
    End Sub

    ' Rows of a query on the stand-in; the values are bound as @v0, @v1, ...
    Private Shared Function Rows(ByVal sSQL As String, ParamArray sValues() As String) As DataTable
        Dim NVC As New NameValueCollection
        For i As Integer = 0 To sValues.Length - 1
            NVC.Add("v" & i, sValues(i))
        Next
        Return modREST.RESTBigGet(sSQL, NVC)
    End Function

    Private Shared Function Insert(ByVal sTable As String, ParamArray sNamesAndValues() As String) As String
        Dim NVC As New NameValueCollection
        NVC.Add("id", Guid.NewGuid.ToString)
        For i As Integer = 0 To sNamesAndValues.Length - 1 Step 2
            NVC.Add(sNamesAndValues(i), sNamesAndValues(i + 1))
        Next
        Assert.Equal("0", modREST.RESTInsert("`sugarcrm`.`" & sTable & "`", NVC))
        Return NVC("id")
    End Function

    ' A frmMain as the program creates it, registered on the server under a new local id.
    Private Shared Function RegisteredForm() As frmMain
        Dim f As New frmMain
        f.lblLocalID.Text = Guid.NewGuid.ToString
        f.txtFriendlyName.Text = "Test Station"
        Click(f, "cmdRegisterOnServer_Click")
        Assert.NotEqual("", f.lblStationIDOnServer.Text)
        Return f
    End Function

    <Fact>
    Public Sub Register_MakesTheStationRow_AndFindsTheSameRowAgain()
        Using f As frmMain = RegisteredForm()
            Dim sID As String = f.lblStationIDOnServer.Text
            Assert.Equal(sID, modINI.ReadIni(gsIniFileName, "Configuration", "lblStationIDOnServer", ""))
            Dim DT As DataTable = Rows("SELECT `id`, `name` FROM `sugarcrm`.`gr_stations` WHERE `station_local_id` = @v0", f.lblLocalID.Text)
            Assert.Equal(1, DT.Rows.Count)
            Assert.Equal(sID, DT.Rows(0)("id"))
            Assert.Equal("Test Station", DT.Rows(0)("name"))

            f.lblStationIDOnServer.Text = ""
            Click(f, "cmdRegisterOnServer_Click")
            Assert.Equal(sID, f.lblStationIDOnServer.Text)
            Assert.Equal(1, Rows("SELECT `id` FROM `sugarcrm`.`gr_stations` WHERE `station_local_id` = @v0", f.lblLocalID.Text).Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub Register_ServerUnreachable_GivesNoIdAndLogs()
        modREST.gsWebService = "127.0.0.1:9"
        Using f As New frmMain
            f.lblLocalID.Text = Guid.NewGuid.ToString
            Click(f, "cmdRegisterOnServer_Click")
            Assert.Equal("", f.lblStationIDOnServer.Text)
            Assert.Equal("", f.lblRelationIdOnServer.Text)
            Assert.False(File.Exists(gsIniFileName))
            Assert.Contains("Routine: RESTInsert", File.ReadAllText(gsErrorLogFile))
        End Using
    End Sub

    <Fact>
    Public Sub Report_WritesTheFormAndTheAccountRelation_AndTheCountdownReportsAgain()
        Dim sAccount As String = Insert("accounts", "name", "Report Account")
        File.WriteAllText(Path.Combine(msDir, "HardDrives.xml"), "<HardDrives><Drive><Letter>C:\</Letter></Drive></HardDrives>")
        Using f As frmMain = RegisteredForm()
            Dim sID As String = f.lblStationIDOnServer.Text
            f.txtFriendlyName.Text = "Front Desk"
            f.lblComputerName.Text = "PC-01"
            f.txtProcesses.Text = "notepad.exe"
            f.chkAlwaysON.Checked = True
            f.lblAssociatedAccountID.Text = sAccount
            Click(f, "cmdReportToServer_Click")

            Dim DT As DataTable = Rows("SELECT `name`, `computer_name`, `config_process_monitor`, `always_on`, `hard_drives` FROM `sugarcrm`.`gr_stations` WHERE `id` = @v0", sID)
            Assert.Equal({"Front Desk", "PC-01", "notepad.exe", "1", "<HardDrives><Drive><Letter>C:\</Letter></Drive></HardDrives>"}, DT.Rows(0).ItemArray)
            Dim sRelation As String = f.lblRelationIdOnServer.Text
            Assert.Equal(sRelation, modINI.ReadIni(gsIniFileName, "Configuration", "lblRelationIdOnServer", ""))
            Dim sRelations As String = "SELECT `id`, `gr_stations_accountsaccounts_ida` FROM `sugarcrm`.`gr_stations_accounts_c` WHERE `gr_stations_accountsgr_stations_idb` = @v0"
            Assert.Equal({sRelation, sAccount}, Rows(sRelations, sID).Rows(0).ItemArray)

            ' The countdown's last second reports again, nothing changed: still a success, the same relation.
            f.lblStatus.Text = ""
            GetType(frmMain).GetField("miSecondsToSend", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, 1)
            Click(f, "TimerReport_Tick")
            Assert.Equal("Reported To Server.", f.lblStatus.Text)
            Assert.Equal(sRelation, f.lblRelationIdOnServer.Text)
            Assert.Equal(1, Rows(sRelations, sID).Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub ReadBack_PutsTheServersValuesAndAccountIntoTheForm()
        Dim sAccount As String = Insert("accounts", "name", "Set On Server")
        Using f As frmMain = RegisteredForm()
            Dim NVC As New NameValueCollection
            NVC.Add("name", "Renamed")
            NVC.Add("config_process_monitor", "explorer.exe")
            NVC.Add("always_on", "1")
            NVC.Add("account_id_c", sAccount)
            Assert.Equal("1", modREST.RESTUpdate("`sugarcrm`.`gr_stations`", f.lblStationIDOnServer.Text, NVC, "ID"))

            Click(f, "cmdReadFromServer_Click")
            Assert.Equal("Renamed", f.txtFriendlyName.Text)
            Assert.Equal("explorer.exe", f.txtProcesses.Text)
            Assert.True(f.chkAlwaysON.Checked)
            Assert.Equal(sAccount, f.lblAssociatedAccountID.Text)
            Assert.Equal("Set On Server", f.txtAssociatedAccountName.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Account_PickerListsAndFilters_TheChosenOneIsSavedAndReported()
        Dim sTag As String = Guid.NewGuid.ToString
        Insert("accounts", "name", "Acme " & sTag)
        Dim sChosen As String = Insert("accounts", "name", "Zenith " & sTag)
        Dim iAccounts As Integer = CInt(Rows("SELECT COUNT(*) AS `n` FROM `sugarcrm`.`accounts` WHERE `name` IS NOT NULL").Rows(0)("n"))
        Dim iListed, iFiltered As Integer
        Using f As frmMain = RegisteredForm(), oTimer As New Timer With {.Interval = 100}
            ' The picker is modal: the timer types into it and double-clicks the one row left.
            AddHandler oTimer.Tick,
                Sub()
                    Dim p As frmPickAccount = Application.OpenForms.OfType(Of frmPickAccount).FirstOrDefault
                    If p Is Nothing OrElse Not p.Visible Then Exit Sub
                    oTimer.Stop()
                    Try
                        iListed = p.lstSearch.Items.Count
                        p.txtSearch.Text = "zenith " & sTag
                        p.GetType.GetMethod("txtSearchAccount_KeyUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(p, {Nothing, New KeyEventArgs(Keys.H)})
                        iFiltered = p.lstSearch.Items.Count
                        p.lstSearch.Items(0).Selected = True
                        Click(p, "lstSearch_DoubleClick")
                    Finally
                        p.Close()
                    End Try
                End Sub
            oTimer.Start()
            Click(f, "cmdAssociatedAccountFind_Click")

            Assert.Equal(iAccounts, iListed)
            Assert.Equal(1, iFiltered)
            Assert.Equal(sChosen, f.lblAssociatedAccountID.Text)
            Assert.Equal(sChosen, modINI.ReadIni(gsIniFileName, "Configuration", "AssociatedAccountID", ""))
            Assert.Equal("Zenith " & sTag, modINI.ReadIni(gsIniFileName, "Configuration", "AssociatedAccountName", ""))
            Dim DT As DataTable = Rows("SELECT `gr_stations_accountsaccounts_ida` FROM `sugarcrm`.`gr_stations_accounts_c` WHERE `gr_stations_accountsgr_stations_idb` = @v0", f.lblStationIDOnServer.Text)
            Assert.Equal(sChosen, DT.Rows(0)(0))
        End Using
    End Sub

    <Fact>
    Public Sub Tasks_AreListed_ADueOneRunsOnceAndItsResultReachesTheServer()
        Using f As frmMain = RegisteredForm()
            Dim sStation As String = f.lblStationIDOnServer.Text
            ' The due task closes its output and goes on running: it is waited for its seconds_to_run (5), not 60.
            Dim sDue As String = Insert("gr_stations_tasks", "station_id", sStation, "date_time_to_run_at", Format(Now.AddMinutes(-1), "yyyy-MM-dd HH:mm:ss"),
                                        "name", "Due", "task", "sh -c ""echo due task ran; exec >&-; sleep 20""", "command_type", "Program", "seconds_to_run", "5")
            Dim sLater As String = Insert("gr_stations_tasks", "station_id", sStation, "date_time_to_run_at", Format(Now.AddDays(1), "yyyy-MM-dd HH:mm:ss"),
                                          "name", "Later", "task", "echo later", "command_type", "Program")
            Click(f, "cmdTasksGet_Click")
            Assert.Equal({sDue, sLater}, f.lstTasks.Items.Cast(Of ListViewItem).Select(Function(lvi) lvi.Text))
            Dim lstSaved As New ListView
            XMLToListView(lstSaved, gsTaskXmlFile, True)
            Assert.Equal(2, lstSaved.Items.Count)

            Dim oWatch As Stopwatch = Stopwatch.StartNew
            Click(f, "TimerTasks_Tick")
            Assert.InRange(oWatch.Elapsed.TotalSeconds, 4, 15)
            Assert.Equal({"1", "1"}, {f.lstTasks.Items(0).SubItems(8).Text, f.lstTasks.Items(0).SubItems(9).Text})
            Assert.Equal("0", f.lstTasks.Items(1).SubItems(9).Text)
            Dim DT As DataTable = Rows("SELECT `result`, `date_end` FROM `sugarcrm`.`gr_stations_tasks` WHERE `id` = @v0", sDue)
            Assert.Contains("due task ran", DT.Rows(0)("result"))
            Assert.Equal("", Rows("SELECT `date_end` FROM `sugarcrm`.`gr_stations_tasks` WHERE `id` = @v0", sLater).Rows(0)(0))

            Dim hList As IntPtr = f.lstTasks.Handle
            f.lstTasks.Items(0).Selected = True
            Click(f, "lstTasks_Click")
            Assert.Equal("sh -c ""echo due task ran; exec >&-; sleep 20""", f.txtTaskTask.Text)
            Assert.Contains("due task ran", f.txtTaskResult.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Connectivity_ShowsUpAndDown_AndANewerVersionLeadsToTheDownload()
        Using f As New frmMain
            Click(f, "cmdCheckConnectivity_Click")
            Assert.Equal(Color.LightGreen, f.lblHttp.BackColor)
            modREST.gsWebService = "127.0.0.1:9"
            Click(f, "cmdCheckConnectivity_Click")
            Assert.Equal(Color.LightPink, f.lblHttp.BackColor)
            modREST.gsWebService = msServer

            ' Left to find the protocol, it tries https (once accepting any certificate) and ends on http;
            ' no later connection accepts a certificate unchecked.
            modREST.gbWebServiceOverWriteSecurity = False
            Click(f, "cmdCheckConnectivity_Click")
            Assert.Equal("http", f.lblHttp.Text)
            Assert.Null(Net.ServicePointManager.ServerCertificateValidationCallback)

            ' A newer version on the server leads to the download step (line 70), which fails there at the
            ' drive-letter path C:\Zaldatia\Temp\..., before any request is sent.
            Dim NVC As New NameValueCollection
            NVC.Add("LatestMajor", "999")
            Assert.Equal("0", modREST.RESTInsert("`sugarcrm`.`tblVersion`", NVC))
            gsNewVersionToDownload = "http://" & msServer & "/sugarcrm/rest/PCToSugarUpdate.exe"
            Dim sCurrentDirectory As String = Environment.CurrentDirectory
            Try
                Environment.CurrentDirectory = msDir
                Click(f, "cmdUpdate_Click")
            Finally
                Environment.CurrentDirectory = sCurrentDirectory
                modREST.RESTBigGet("DELETE FROM `sugarcrm`.`tblVersion` WHERE `LatestMajor` = 999")
            End Try
            Assert.Contains("Routine: DownloadAndRunUpdate" & vbCrLf & "Line Number: 70", File.ReadAllText(gsErrorLogFile))
        End Using
    End Sub
End Class
