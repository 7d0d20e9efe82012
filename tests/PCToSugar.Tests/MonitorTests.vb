Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' The monitor jobs through frmMain. The program folder (gsAppPath, beside the INI) is the folder of the test's copy of
' PCToSugar: the helper programs are copied there from the root bin/, where they build, and leave their INI keys and XML
' files there. SCHTASKS is stubs/bin's stand-in keeping its tasks in a file of the test; `who` and `lpstat` of the test
' come first on PATH; web lookups go to a closed port.
<Collection("PCToSugar")>
Public Class MonitorTests
    Implements IDisposable

    Private ReadOnly msRoot As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", ".."))
    Private ReadOnly msTemp As String = Path.Combine(Path.GetTempPath, "MonitorTests_" & Guid.NewGuid.ToString("N"))
    Private ReadOnly msOldPath As String = Environment.GetEnvironmentVariable("PATH")

    Public Sub New()
        Directory.CreateDirectory(msTemp)
        ' Copied once a run: the assemblies this test already loaded are never overwritten.
        Dim sBin As String = Path.Combine(msRoot, "bin")
        For Each sFile As String In Directory.GetFiles(sBin, "*.dll").Concat({"pcreader.exe", "ilo.exe", "MikroRead.exe", "ASi.exe", "InstallUtil.blank", "RunILO.bat"}.Select(Function(s) Path.Combine(sBin, s)))
            Dim sCopy As String = Path.Combine(gsAppPath, Path.GetFileName(sFile))
            If Not File.Exists(sCopy) Then File.Copy(sFile, sCopy)
        Next
        File.Delete(gsIniFileName)
        WriteScript("who", "echo 'alice    pts/3        2024-05-01 10:00 00:05        4321 (192.0.2.44)'")
        WriteScript("lpstat", "echo 'device for Office: ipp://printer.test/ipp/print'")
        Environment.SetEnvironmentVariable("PATH", msTemp & ":" & Path.Combine(msRoot, "stubs", "bin") & ":" & msOldPath)
        Environment.SetEnvironmentVariable("SCHTASKS_FILE", Path.Combine(msTemp, "schtasks"))
        Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:9")
        Environment.SetEnvironmentVariable("https_proxy", "http://127.0.0.1:9")
        gbRunningElevated = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("PATH", msOldPath)
        For Each sVariable As String In {"SCHTASKS_FILE", "http_proxy", "https_proxy"}
            Environment.SetEnvironmentVariable(sVariable, Nothing)
        Next
        gbRunningElevated = False
        gbFullLogMode = False
        Directory.Delete(msTemp, True)
    End Sub

    Private Sub WriteScript(ByVal sName As String, ByVal sLine As String)
        File.WriteAllText(Path.Combine(msTemp, sName), "#!/bin/sh" & vbLf & sLine & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(msTemp, sName)).WaitForExit()
    End Sub

    Private Shared Sub Click(ByVal f As frmMain, ByVal sHandler As String)
        GetType(frmMain).GetMethod(sHandler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {Nothing, EventArgs.Empty})
    End Sub

    Private Shared Function Key(ByVal sSection As String, ByVal sKey As String) As String
        Return ReadIni(gsIniFileName, sSection, sKey, "missing")
    End Function

    ' The SCHTASKS arguments the task was created with, or "" when there is no such task.
    Private Function Task(ByVal sName As String) As String
        Dim sFile As String = Path.Combine(msTemp, "schtasks")
        If Not File.Exists(sFile) Then Return ""
        Return If(File.ReadAllLines(sFile).FirstOrDefault(Function(s) s.StartsWith("Zaldatia\" & sName & vbTab)), "")
    End Function

    <Fact>
    Public Sub RefreshThisComputer_ShowsThisMachineAndItsPrinters()
        Using f As New frmMain
            Click(f, "cmdRefreshThisComputer_Click")
            Assert.Equal(Environment.MachineName, f.lblComputerName.Text)
            Assert.Equal(Key("ThisComputer", "lblCpuName"), f.lblCpuName.Text)
            Assert.NotEqual("N/A", f.lblOperatingSystem.Text)
            Assert.True(CLng(f.lblUpTimeInSeconds.Text) > 0)
            Assert.Contains("%", f.lblFreeMemory.Text)
            Assert.Equal(Key("ThisComputer", "lblIpAddresses"), f.lblIpAddresses.Text)
            Assert.Equal("Office", f.lstPrinters.Items(0).Text)
            Assert.Equal("ipp://printer.test/ipp/print", f.lstPrinters.Items(0).SubItems(1).Text)
        End Using
    End Sub

    <Fact>
    Public Sub HardDrives_SaveWritesAndSchedules_RefreshListsAutomaticOrManualDrives()
        Using f As New frmMain
            f.rbHardDrivesFindAuto.Checked = True
            f.txtHardDrivesMinimum.Text = "1"
            f.cboHardDriveInterval.SelectedIndex = 2
            Click(f, "cmdSaveHardDrives_Click")
            Assert.Equal("True", Key("HardDrives", "rbHardDrivesFindAuto"))
            Assert.Equal("1", Key("HardDrives", "txtHardDrivesMinimum"))
            Assert.Contains("/SC MINUTE /MO 30", Task("Refresh_Hard_Drives"))
            Click(f, "cmdRefreshHardDrives_Click")
            Assert.NotEmpty(f.lstHardDrives.Items)

            ' Manual: the checked drive with the minimum, saved and read alone.
            f.lstHardDrives.Items(0).Checked = True
            Dim sDrive As String = f.lstHardDrives.Items(0).Text
            Click(f, "cmdManual_Click")
            Assert.True(f.rbHardDrivesFindManual.Checked)
            Assert.Equal(sDrive.Substring(0, 1) & ",1;", f.txtHardDrivesDrives.Text)
            Click(f, "cmdSaveHardDrives_Click")
            Assert.Equal(f.txtHardDrivesDrives.Text, Key("HardDrives", "txtHardDrivesDrives"))
            Click(f, "cmdRefreshHardDrives_Click")
            Assert.Equal(sDrive, f.lstHardDrives.Items(0).Text)

            ' Manual with no drive has nothing to read: the task goes.
            f.txtHardDrivesDrives.Text = ""
            Click(f, "cmdSaveHardDrives_Click")
            Assert.Equal("", Task("Refresh_Hard_Drives"))
        End Using
    End Sub

    <Fact>
    Public Sub HardDrives_ADriveBelowItsMinimumIsFlagged_OneAboveIsNot()
        Using f As New frmMain
            f.rbHardDrivesFindAuto.Checked = True
            f.txtHardDrivesMinimum.Text = "999999999"
            Click(f, "cmdSaveHardDrives_Click")
            Click(f, "cmdRefreshHardDrives_Click")
            Assert.Equal(Color.LightPink, f.lstHardDrives.Items(0).BackColor)
            Assert.Equal("Drives Stats (" & f.lstHardDrives.Items.Count & ")", f.TabControl1.TabPages(1).Text)

            f.txtHardDrivesMinimum.Text = "1"
            Click(f, "cmdSaveHardDrives_Click")
            Click(f, "cmdRefreshHardDrives_Click")
            Assert.Equal(SystemColors.Window, f.lstHardDrives.Items(0).BackColor)
            Assert.Equal("Drives Stats", f.TabControl1.TabPages(1).Text)
        End Using
    End Sub

    <Fact>
    Public Sub ProcessesAndServices_SaveWritesAndSchedules_RefreshShowsRunningStateAndCounts()
        Dim sRunning As String = "sleep"
        Using f As New frmMain, pRunning As Process = Process.Start(sRunning, "60")
            f.txtProcesses.Text = sRunning
            f.cboProcessesInterval.SelectedIndex = 0
            Click(f, "cmdSaveProcesses_Click")
            Assert.Equal(sRunning, Key("ProcessMonitor", "txtProcesses"))
            Assert.Contains("/SC MINUTE /MO 5", Task("Refresh_Processes"))
            Click(f, "cmdRefreshProcesses_Click")
            Assert.Equal(sRunning, f.lstProcesses.Items(0).Text)
            Assert.Equal("True", f.lstProcesses.Items(0).SubItems(1).Text)
            Assert.Equal(SystemColors.Window, f.lstProcesses.Items(0).BackColor)
            Assert.Equal("Processes", f.TabControl1.TabPages(2).Text)

            f.txtServicesMonitor.Text = "no_such_service"
            f.cboServicesMonitorInterval.SelectedIndex = 6
            Click(f, "cmdSaveServices_Click")
            Assert.Equal("6", Key("ServicesMonitor", "cboServicesMonitorInterval"))
            Assert.Contains("/SC WEEKLY", Task("Refresh_Services"))
            Click(f, "cmdRefreshServicesMonitor_Click")
            Assert.Equal("False", f.lstServices.Items(0).SubItems(1).Text)
            Assert.Equal(Color.LightPink, f.lstServices.Items(0).BackColor)
            Assert.Equal("Services (1)", f.TabControl1.TabPages(3).Text)
            pRunning.Kill()
        End Using
    End Sub

    <Fact>
    Public Sub AMonitoredProcessThatIsNotRunningIsFlagged()
        Using f As New frmMain
            f.txtProcesses.Text = "NoSuchProcess"
            Click(f, "cmdSaveProcesses_Click")
            Click(f, "cmdRefreshProcesses_Click")
            Dim lvi As ListViewItem = f.lstProcesses.Items(0)
            Assert.Equal({"NoSuchProcess", "False", "0"}, {lvi.Text, lvi.SubItems(1).Text, lvi.SubItems(2).Text})
            Assert.Equal(Color.LightPink, lvi.BackColor)
            Assert.Equal("Processes (1)", f.TabControl1.TabPages(2).Text)
        End Using
    End Sub

    <Fact>
    Public Sub SfcScanNow_ShowsTheResultFileLineForLine()
        ' No cmd.exe here: the scan fails to start and is logged, and the result file sfc left is shown.
        Dim sResult As String = "Beginning system scan." & vbCrLf & "Verification 100% complete." & vbCrLf
        Dim sFile As String = Path.Combine(gsAppPath, "SfcResult.txt")
        File.WriteAllText(sFile, sResult)
        Try
            Using f As New frmMain
                Click(f, "cmdSfcScanNow_Click")
                Assert.StartsWith(sResult & vbCrLf & vbCrLf & "Scan Finished @ ", f.txtSfcResult.Text)
            End Using
        Finally
            File.Delete(sFile)
        End Try
    End Sub

    <Fact>
    Public Sub AnyDeskAndSessions_RunsAsiAndShowsItsSessionsAndKeys()
        Using f As New frmMain
            Click(f, "cmdRefreshAnyDeskGet_Click")
            Assert.Equal("4321", f.lstActiveSessions.Items(0).Text)
            Assert.Equal("ALICE", f.lstActiveSessions.Items(0).SubItems(1).Text)
            ' No AnyDesk on this PC and no internet: asi.exe wrote its empty external IP, no AnyDesk id.
            Assert.Equal("", Key("ThisComputer", "lblExternalIP"))
            Assert.Equal("N/A", f.lblAnyDeskID.Text)
        End Using
    End Sub

    <Fact>
    Public Sub IloAndMikrotik_SaveThenReadNowShowsTheValues()
        Using f As New frmMain
            f.chkILORead.Checked = True
            f.txtILOAddress.Text = "ilo.test"
            f.txtILOUser.Text = "admin"
            f.txtILOPassword.Text = "secret"
            f.cboIloInterval.SelectedIndex = 5
            Click(f, "cmdSaveILO_Click")
            Assert.Equal("secret", DecryptString(Key("ILO", "txtILOPassword")))
            Assert.NotEqual("secret", Key("ILO", "txtILOPassword"))
            Assert.Contains("/SC DAILY", Task("Refresh_ILO"))
            ' the task's RunILO.bat reads the iLO through ilo.exe beside it
            Process.Start("sh", Path.Combine(gsAppPath, "RunILO.bat")).WaitForExit()
            Assert.Contains("ilo.test", Key("ILO", "gsIloReading_Bios"))
            Click(f, "cmdRefreshILO_Click")
            Assert.Contains("ilo.test", f.lbliLoBios.Text)
            Assert.NotEqual("N/A", f.lbliLoLastRead.Text)

            f.txtMikrotik_IP.Text = "router.test"
            f.txtMikrotik_User.Text = "admin"
            Click(f, "cmdMikrotik_Save_Click")
            Assert.Equal("router.test", Key("Mikrotik", "IP"))
            Assert.NotEqual("", Task("Refresh_Mikrotik"))
            Click(f, "cmdMikrotik_ReadNow_Click")
            Assert.Contains("router.test", f.lblFirmware.Text)
            Assert.NotEqual("", f.lblMikrotik_LastRead.Text)
        End Using
    End Sub

    <Fact>
    Public Sub SaveAllLoadAndRefreshEverything_FullLogSwitchAndLogViewer()
        Using f As New frmMain
            Click(f, "cmdLoad_Click")
            f.txtFriendlyName.Text = "MonitorTests PC"
            f.txtProcesses.Text = "NoSuchProcess"
            f.rbServiceAsUser.Checked = True
            f.txtServiceUserName.Text = "svcuser"
            f.txtServicePassword.Text = "pw"
            f.txtServiceServiceName.Text = "MonitorTestsService"
            f.txtMikrotik_IP.Text = "router.test"
            f.chkFullLogMode.Checked = True
            f.chkAnyDeskKeepUpToDate.Checked = True
            Click(f, "cmdSaveAll_Click")
        End Using
        Assert.Equal("MonitorTests PC", Key("Configuration", "FriendlyName"))
        Assert.Equal("pw", DecryptString(Key("ServiceControl", "txtServicePassword")))
        Assert.NotEqual("missing", Key("PsWindowsUpdate", "chkNuGet"))
        For Each sTask As String In {"Refresh_This_Computer", "Refresh_Hard_Drives", "Refresh_Processes", "Refresh_Mikrotik", "Run_Sfc"}
            Assert.True(Task(sTask) <> "", sTask & " in " & File.ReadAllText(Path.Combine(msTemp, "schtasks")))
        Next

        gbFullLogMode = False
        Using f As New frmMain
            Click(f, "cmdLoad_Click")
            Assert.True(gbFullLogMode)
            Assert.Equal({"svcuser", "pw", "False", "MonitorTestsService"}, {f.txtServiceUserName.Text, f.txtServicePassword.Text, CStr(f.rbServiceAsSystem.Checked), f.txtServiceServiceName.Text})
            Assert.True(f.chkAnyDeskKeepUpToDate.Checked)
            ' saved again at another hour, the SFC task is replaced
            f.cboSfc_Hour.Text = "05"
            Click(f, "cmdSfcSave_Click")
            Assert.Contains("/ST 05:", Task("Run_Sfc"))
            ' from a program folder with a space, the scan's output still goes to SfcResult.txt there
            Dim sAppPath As String = gsAppPath
            gsAppPath = Path.Combine(msTemp, "My App")
            Directory.CreateDirectory(gsAppPath)
            Click(f, "cmdSfcSave_Click")
            gsAppPath = sAppPath
            Assert.Contains("sfc /scannow >""" & Path.Combine(msTemp, "My App") & "\SfcResult.txt""", File.ReadAllText(Path.Combine(msTemp, "My App", "RunSfc.bat")))
            ' Install: the service host (003) as MonitorTestsService.exe, told to keep PCToSugar.exe running
            Click(f, "cmdServiceInstall_Click")
            Assert.True(File.Exists(Path.Combine(gsAppPath, "MonitorTestsService.exe")))
            Assert.EndsWith("PCToSugar.exe", ReadIni(Path.Combine(gsAppPath, "MyService.ini"), "Settings", "ExeToLoad", "missing"))

            Click(f, "cmdRefreshEverything_Click")
            Assert.Equal(Environment.MachineName, f.lblComputerName.Text)
            Assert.NotEmpty(f.lstHardDrives.Items)
            Assert.Equal("NoSuchProcess", f.lstProcesses.Items(0).Text)
            Assert.Equal("4321", f.lstActiveSessions.Items(0).Text)
            Assert.NotEqual("N/A", f.lbliLoLastRead.Text)
            Assert.Contains("router.test", f.lblFirmware.Text)
            Assert.Contains("Refreshing Everything", File.ReadAllText(gsProgramLogFile))

            ' Full log off: the entries stop, and the viewer tells that there is no program log.
            f.chkFullLogMode.Checked = False
            Assert.False(gbFullLogMode)
            Assert.Equal("False", Key("Configuration", "chkFullLogMode"))
            File.Delete(gsProgramLogFile)
            Click(f, "cmdRefreshThisComputer_Click")
            Click(f, "ViewProgramLogToolStripMenuItem_Click")
            Assert.False(File.Exists(gsProgramLogFile))
            Assert.StartsWith("No Log File:", f.lblStatus.Text)
        End Using
    End Sub
End Class
