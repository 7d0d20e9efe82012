Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.cmdLoad = New System.Windows.Forms.ToolStripButton()
        Me.cmdReportToServer = New System.Windows.Forms.ToolStripButton()
        Me.cmdUpdate = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ViewProgramLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewErrorLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdKeepOnTop = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdSaveAll = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdRefreshEverything = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.This_Computer = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.lblOperatingSystem = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblOsVersion = New System.Windows.Forms.TextBox()
        Me.lblSystemType = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.lblOfficeVersion = New System.Windows.Forms.TextBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.lblOfficeKey = New System.Windows.Forms.TextBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.lblOfficeArcitecture = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.lblUpTime = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.lblUpTimeInSeconds = New System.Windows.Forms.Label()
        Me.WindowsKeyLabel = New System.Windows.Forms.Label()
        Me.txtWindowsKey = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.lblComputerName = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.lblManufacturer = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.lblComputerModel = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.lblCpuName = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.lblCpuIdentifier = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblCpuSpeed = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblTotalMemory = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblFreeMemory = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.lblISP = New System.Windows.Forms.TextBox()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.lblIspCity = New System.Windows.Forms.TextBox()
        Me.lblGetExternalIP = New System.Windows.Forms.Label()
        Me.lblExternalIP = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblIpAddresses = New System.Windows.Forms.TextBox()
        Me.Label_InternetSpeed = New System.Windows.Forms.Label()
        Me.lblInternetSpeed = New System.Windows.Forms.TextBox()
        Me.lstPrinters = New System.Windows.Forms.ListView()
        Me.Printer_Name = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Printer_Port = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmdRefreshThisComputer = New System.Windows.Forms.Button()
        Me.Hard_Drives = New System.Windows.Forms.TabPage()
        Me.rbHardDrivesFindAuto = New System.Windows.Forms.RadioButton()
        Me.rbHardDrivesFindManual = New System.Windows.Forms.RadioButton()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.txtHardDrivesMinimum = New System.Windows.Forms.TextBox()
        Me.cmdManual = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtHardDrivesDrives = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cboHardDriveInterval = New System.Windows.Forms.ComboBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.lblLastReadingHardDrives = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.lstHardDrives = New System.Windows.Forms.ListView()
        Me.Letter = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Label = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Type = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TotalSize = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.FreeSpace = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TheMinimumSize = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmdRefreshHardDrives = New System.Windows.Forms.Button()
        Me.cmdSaveHardDrives = New System.Windows.Forms.Button()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.lblClearTempAndIE = New System.Windows.Forms.Label()
        Me.Process_Monitor = New System.Windows.Forms.TabPage()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtProcesses = New System.Windows.Forms.TextBox()
        Me.cmdSelectProcess = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cboProcessesInterval = New System.Windows.Forms.ComboBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.lblLastReadingProcesses = New System.Windows.Forms.Label()
        Me.lstProcesses = New System.Windows.Forms.ListView()
        Me.ProcessName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Running = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Instances = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ShouldBe = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmdRefreshProcesses = New System.Windows.Forms.Button()
        Me.cmdSaveProcesses = New System.Windows.Forms.Button()
        Me.Services_Monitor = New System.Windows.Forms.TabPage()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.txtServicesMonitor = New System.Windows.Forms.TextBox()
        Me.cmdSelectServices = New System.Windows.Forms.Button()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.cboServicesMonitorInterval = New System.Windows.Forms.ComboBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.lblLastReadingServices = New System.Windows.Forms.Label()
        Me.lstServices = New System.Windows.Forms.ListView()
        Me.ServiceName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.IsRunning = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Restart = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LastRestarted = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.cmdRefreshServicesMonitor = New System.Windows.Forms.Button()
        Me.cmdSaveServices = New System.Windows.Forms.Button()
        Me.AnyDeskOthers = New System.Windows.Forms.TabPage()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.lblAnyDeskID = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblAnydeskName = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.lblAnyDeskVersion = New System.Windows.Forms.Label()
        Me.chkAnyDeskKeepUpToDate = New System.Windows.Forms.CheckBox()
        Me.cmdRefreshAnyDeskGet = New System.Windows.Forms.Button()
        Me.lstActiveSessions = New System.Windows.Forms.ListView()
        Me.Session_e = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.UserName_e = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.State_e = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.IdleTime_ed = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ClientBuildNumber_e = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ClientDisplay_e = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ClientIP_e = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.RemotePC_e = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ConnectTime_e = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.CurrentTime_e = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.DisconnectTime_e = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.DomainName_e = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LastInputTime_e = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LoginTime_e = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Server_e = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.UserAccount_e = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.WindowStationName_e = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.MemoryUsed_e = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chkILORead = New System.Windows.Forms.CheckBox()
        Me.cmdRefreshILO = New System.Windows.Forms.Button()
        Me.cmdSaveILO = New System.Windows.Forms.Button()
        Me.lblIloWarning = New System.Windows.Forms.Label()
        Me.GroupBoxILO = New System.Windows.Forms.GroupBox()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.txtILOAddress = New System.Windows.Forms.TextBox()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.txtILOUser = New System.Windows.Forms.TextBox()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.txtILOPassword = New System.Windows.Forms.TextBox()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.cboiLoVersion = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.cboIloInterval = New System.Windows.Forms.ComboBox()
        Me.LabelIlo1 = New System.Windows.Forms.Label()
        Me.lblIloSecondsToNextRead = New System.Windows.Forms.Label()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.lbliLoLastRead = New System.Windows.Forms.Label()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.lbliLoBios = New System.Windows.Forms.Label()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.lbliLoMemory = New System.Windows.Forms.Label()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.lbliLoProcessors = New System.Windows.Forms.Label()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.lbliLoNetwork = New System.Windows.Forms.Label()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.lbliLoDrives = New System.Windows.Forms.Label()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.lbliLoPowerSupplies = New System.Windows.Forms.Label()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.lbliLoVrms = New System.Windows.Forms.Label()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.lbliLoTemperatures = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.lbliLoFans = New System.Windows.Forms.Label()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.txtMikrotik_IP = New System.Windows.Forms.TextBox()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.txtMikrotik_User = New System.Windows.Forms.TextBox()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.txtMikrotik_Password = New System.Windows.Forms.TextBox()
        Me.cmdMikrotik_Find = New System.Windows.Forms.Button()
        Me.cmdMikrotik_Save = New System.Windows.Forms.Button()
        Me.cmdMikrotik_ReadNow = New System.Windows.Forms.Button()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.lblMikrotik_model = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.lblFirmware = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.lblSerialNumber = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.lblMikrotik_ExternalIP = New System.Windows.Forms.Label()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.lblIpServices = New System.Windows.Forms.Label()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.lblCloud = New System.Windows.Forms.Label()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.lblAllowRequestDNS = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.lblMikrotik_LastRead = New System.Windows.Forms.Label()
        Me.Service_Control = New System.Windows.Forms.TabPage()
        Me.GroupBoxServiceControl = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtServiceServiceName = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtServiceDisplayName = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtServiceDescription = New System.Windows.Forms.TextBox()
        Me.rbServiceAsSystem = New System.Windows.Forms.RadioButton()
        Me.rbServiceAsUser = New System.Windows.Forms.RadioButton()
        Me.label23423 = New System.Windows.Forms.Label()
        Me.txtServiceUserName = New System.Windows.Forms.TextBox()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.txtServicePassword = New System.Windows.Forms.TextBox()
        Me.cmdServiceMe = New System.Windows.Forms.Button()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.lblServiceStatus = New System.Windows.Forms.Label()
        Me.cmdServiceInstall = New System.Windows.Forms.Button()
        Me.cmdServiceRemove = New System.Windows.Forms.Button()
        Me.cmdServiceStart = New System.Windows.Forms.Button()
        Me.cmdServiceStop = New System.Windows.Forms.Button()
        Me.cmdServiceRestart = New System.Windows.Forms.Button()
        Me.cmdServiceOpenServices = New System.Windows.Forms.Button()
        Me.cmdSaveServiceControl = New System.Windows.Forms.Button()
        Me.cmdOpenTaskScheduler = New System.Windows.Forms.Button()
        Me.Configuration_tab = New System.Windows.Forms.TabPage()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtFriendlyName = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtAssociatedAccountName = New System.Windows.Forms.TextBox()
        Me.LabelAccountID = New System.Windows.Forms.Label()
        Me.lblAssociatedAccountID = New System.Windows.Forms.TextBox()
        Me.LabelStationIdLocal = New System.Windows.Forms.Label()
        Me.lblLocalID = New System.Windows.Forms.TextBox()
        Me.LabelStationIdOnServer = New System.Windows.Forms.Label()
        Me.lblStationIDOnServer = New System.Windows.Forms.TextBox()
        Me.LabelRelationID = New System.Windows.Forms.Label()
        Me.lblRelationIdOnServer = New System.Windows.Forms.TextBox()
        Me.cmdAssociatedAccountFind = New System.Windows.Forms.Button()
        Me.cmdNewID = New System.Windows.Forms.Button()
        Me.cmdRegisterOnServer = New System.Windows.Forms.Button()
        Me.cmdReadFromServer = New System.Windows.Forms.Button()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.cboConfiguration = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboExternalIpSearcher = New System.Windows.Forms.ComboBox()
        Me.chkAlwaysON = New System.Windows.Forms.CheckBox()
        Me.chkFullLogMode = New System.Windows.Forms.CheckBox()
        Me.cmdCheckConnectivity = New System.Windows.Forms.Button()
        Me.cmdSaveConfiguration = New System.Windows.Forms.Button()
        Me.Task_tab = New System.Windows.Forms.TabPage()
        Me.cmdTasksGet = New System.Windows.Forms.Button()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.lstTasks = New System.Windows.Forms.ListView()
        Me.ID_c = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.DateToRun_c = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TaskName_c = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Task_c = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Result_c = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.CommandType = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Date_Start = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Date_End = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ReportedToServer = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Task_Ran = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Seconds_To_Run = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.txtTaskTask = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txtTaskResult = New System.Windows.Forms.TextBox()
        Me.WindowsUpdates = New System.Windows.Forms.TabPage()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.lblWindowsUpdateServiceStatus = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.lblWindowsUpdateStartMode = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.lblWindowsUpdateOption = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.lblWindowsUpdatesFromGPO = New System.Windows.Forms.Label()
        Me.lblGPOAutoUpdateWarning = New System.Windows.Forms.Label()
        Me.lblWuRebootPending = New System.Windows.Forms.Label()
        Me.cmdRefreshWindowsUpdate = New System.Windows.Forms.Button()
        Me.cmdWindowsUpdatesCheckNow = New System.Windows.Forms.Button()
        Me.cmdWindowsUpdatesDownload = New System.Windows.Forms.Button()
        Me.cmdWindowsUpdatesInstall = New System.Windows.Forms.Button()
        Me.cmdOpenWindowsUpdates = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.cmdWindowsServiceEnable = New System.Windows.Forms.Button()
        Me.cmdWindowsServiceDisable = New System.Windows.Forms.Button()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.cmdWindowsUpdatesAutoDownloadInstall = New System.Windows.Forms.Button()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.chkWindowsupdateControlEnable = New System.Windows.Forms.CheckBox()
        Me.lblWindowsUpdateControlStatus = New System.Windows.Forms.Label()
        Me.lblWindowsUpdateControlStatus2 = New System.Windows.Forms.Label()
        Me.lblWindowsUpdateTimerDelay = New System.Windows.Forms.Label()
        Me.lblWuTimerIndicator = New System.Windows.Forms.Label()
        Me.cmdWindowsUpdateSave = New System.Windows.Forms.Button()
        Me.TabControl3 = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.GroupBoxUpdatesVBS = New System.Windows.Forms.GroupBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.lblWindowsUpdateLastRanOn = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.lblWindowsUpdateLastReboot = New System.Windows.Forms.Label()
        Me.lblUpdateRestart = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.GroupBoxDayTimeWindowsUpdate = New System.Windows.Forms.GroupBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.cboWindowsUpdateControlDay = New System.Windows.Forms.ComboBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.cboWindowsUpdateControlTime = New System.Windows.Forms.ComboBox()
        Me.GroupBoxReboot = New System.Windows.Forms.GroupBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.cboWindowsUpdateRebootDay = New System.Windows.Forms.ComboBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.cboWindowsUpdateRebootTime = New System.Windows.Forms.ComboBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.lblRebootDateAndTime = New System.Windows.Forms.Label()
        Me.cmdRestartNow = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.chkPowerShellWindowsUpdateEnable = New System.Windows.Forms.CheckBox()
        Me.GroupBoxPsUpdateOptions = New System.Windows.Forms.GroupBox()
        Me.chkExecutionPolicy = New System.Windows.Forms.CheckBox()
        Me.chkNuGet = New System.Windows.Forms.CheckBox()
        Me.chkPSWindowsUpdate = New System.Windows.Forms.CheckBox()
        Me.chkWindowsUpdate = New System.Windows.Forms.CheckBox()
        Me.chkPsAutoReboot = New System.Windows.Forms.CheckBox()
        Me.chkPsUpdateShowWindow = New System.Windows.Forms.CheckBox()
        Me.GroupBoxPsUpdateSchedule = New System.Windows.Forms.GroupBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.chkWindowsUpdateDaySun = New System.Windows.Forms.CheckBox()
        Me.chkWindowsUpdateDayMon = New System.Windows.Forms.CheckBox()
        Me.chkWindowsUpdateDayTue = New System.Windows.Forms.CheckBox()
        Me.chkWindowsUpdateDayWed = New System.Windows.Forms.CheckBox()
        Me.chkWindowsUpdateDayThu = New System.Windows.Forms.CheckBox()
        Me.chkWindowsUpdateDayFri = New System.Windows.Forms.CheckBox()
        Me.chkWindowsUpdateDaySat = New System.Windows.Forms.CheckBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.dpWindowsUpdateTime = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.lblPsWUSeconds = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.lblTimeDiff = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.lblCounting = New System.Windows.Forms.Label()
        Me.cmdPsWindowsUpdateSave = New System.Windows.Forms.Button()
        Me.cmdWinUpdateViaPowerShell = New System.Windows.Forms.Button()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.lblCurrentProcessID = New System.Windows.Forms.Label()
        Me.lblHidingOrNot = New System.Windows.Forms.Label()
        Me.txtPowerShellUpdateResults = New System.Windows.Forms.TextBox()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.chkSfc = New System.Windows.Forms.CheckBox()
        Me.lblSfcTimer = New System.Windows.Forms.Label()
        Me.GroupBoxSfc = New System.Windows.Forms.GroupBox()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.cboSfc_Hour = New System.Windows.Forms.ComboBox()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.cboSfc_Minute = New System.Windows.Forms.ComboBox()
        Me.cmdSfcSave = New System.Windows.Forms.Button()
        Me.cmdSfcLoadSettings = New System.Windows.Forms.Button()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.lblSfcLastRun = New System.Windows.Forms.Label()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.lblSfcProcessID = New System.Windows.Forms.Label()
        Me.cmdSfcScanNow = New System.Windows.Forms.Button()
        Me.cmdSfcKill = New System.Windows.Forms.Button()
        Me.cmdSfcReloadLog = New System.Windows.Forms.Button()
        Me.Sfc_Wait = New System.Windows.Forms.PictureBox()
        Me.PictureBoxSfcWait = New System.Windows.Forms.PictureBox()
        Me.txtSfcResult = New System.Windows.Forms.TextBox()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblDateTime = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel6 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblSecondsToReport = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel5 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel7 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblServiceStatusStrip = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel8 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblHttp = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblRunningElevated = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblAssociatedAccountSpliter = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblAssociatedAccountWarning = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblBackColor = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.rcPrintersList = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RefreshToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.rcInternetSpeed = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TestInternetSpeedNowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.rcTaskslist = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RunTaskNowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MarkAsRanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MarkAsNotRanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ReportToServerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TimerTime = New System.Windows.Forms.Timer(Me.components)
        Me.TimerService = New System.Windows.Forms.Timer(Me.components)
        Me.Timer100 = New System.Windows.Forms.Timer(Me.components)
        Me.TimerReport = New System.Windows.Forms.Timer(Me.components)
        Me.TimerWindowsUpdateReadStatus = New System.Windows.Forms.Timer(Me.components)
        Me.TimerWindowsUpdateControl = New System.Windows.Forms.Timer(Me.components)
        Me.TimerRebootRequired = New System.Windows.Forms.Timer(Me.components)
        Me.TimerProtocol = New System.Windows.Forms.Timer(Me.components)
        Me.TimerWindowsUpdatesPowerShell = New System.Windows.Forms.Timer(Me.components)
        Me.TimerShowPowerShellUpdateWindow = New System.Windows.Forms.Timer(Me.components)
        Me.TimerSfc = New System.Windows.Forms.Timer(Me.components)
        Me.TimerTasks = New System.Windows.Forms.Timer(Me.components)
        Me.scPcToSugarService = New System.ServiceProcess.ServiceController("PcToSugarService")
        Me.scWindowsUpdate = New System.ServiceProcess.ServiceController("wuauserv")
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdLoad, Me.cmdReportToServer, Me.cmdUpdate, Me.ToolStripSeparator3, Me.ToolStripDropDownButton1, Me.ToolStripSeparator1, Me.cmdKeepOnTop, Me.ToolStripSeparator2, Me.cmdSaveAll, Me.ToolStripSeparator4, Me.cmdRefreshEverything, Me.ToolStripSeparator5})
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'cmdLoad
        '
        Me.cmdLoad.Name = "cmdLoad"
        Me.cmdLoad.Text = "Load"
        '
        'cmdReportToServer
        '
        Me.cmdReportToServer.Name = "cmdReportToServer"
        Me.cmdReportToServer.Text = "Report To Server"
        '
        'cmdUpdate
        '
        Me.cmdUpdate.Name = "cmdUpdate"
        Me.cmdUpdate.Text = "Update"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ViewProgramLogToolStripMenuItem, Me.ViewErrorLogToolStripMenuItem})
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Text = "Logs"
        '
        'ViewProgramLogToolStripMenuItem
        '
        Me.ViewProgramLogToolStripMenuItem.Name = "ViewProgramLogToolStripMenuItem"
        Me.ViewProgramLogToolStripMenuItem.Text = "View Program Log"
        '
        'ViewErrorLogToolStripMenuItem
        '
        Me.ViewErrorLogToolStripMenuItem.Name = "ViewErrorLogToolStripMenuItem"
        Me.ViewErrorLogToolStripMenuItem.Text = "View Error Log"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'cmdKeepOnTop
        '
        Me.cmdKeepOnTop.Name = "cmdKeepOnTop"
        Me.cmdKeepOnTop.Text = "Keep On Top"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'cmdSaveAll
        '
        Me.cmdSaveAll.Name = "cmdSaveAll"
        Me.cmdSaveAll.Text = "Save All"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        '
        'cmdRefreshEverything
        '
        Me.cmdRefreshEverything.Name = "cmdRefreshEverything"
        Me.cmdRefreshEverything.Text = "Refresh Everything"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.This_Computer)
        Me.TabControl1.Controls.Add(Me.Hard_Drives)
        Me.TabControl1.Controls.Add(Me.Process_Monitor)
        Me.TabControl1.Controls.Add(Me.Services_Monitor)
        Me.TabControl1.Controls.Add(Me.AnyDeskOthers)
        Me.TabControl1.Controls.Add(Me.Service_Control)
        Me.TabControl1.Controls.Add(Me.Configuration_tab)
        Me.TabControl1.Controls.Add(Me.Task_tab)
        Me.TabControl1.Controls.Add(Me.WindowsUpdates)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Name = "TabControl1"
        '
        'This_Computer
        '
        Me.This_Computer.Controls.Add(Me.GroupBox1)
        Me.This_Computer.Controls.Add(Me.GroupBox2)
        Me.This_Computer.Controls.Add(Me.GroupBox3)
        Me.This_Computer.Controls.Add(Me.lstPrinters)
        Me.This_Computer.Controls.Add(Me.cmdRefreshThisComputer)
        Me.This_Computer.Name = "This_Computer"
        Me.This_Computer.Text = "This Computer"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.lblOperatingSystem)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.lblOsVersion)
        Me.GroupBox1.Controls.Add(Me.lblSystemType)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.lblOfficeVersion)
        Me.GroupBox1.Controls.Add(Me.Label60)
        Me.GroupBox1.Controls.Add(Me.lblOfficeKey)
        Me.GroupBox1.Controls.Add(Me.Label62)
        Me.GroupBox1.Controls.Add(Me.lblOfficeArcitecture)
        Me.GroupBox1.Controls.Add(Me.Label43)
        Me.GroupBox1.Controls.Add(Me.lblUpTime)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.lblUpTimeInSeconds)
        Me.GroupBox1.Controls.Add(Me.WindowsKeyLabel)
        Me.GroupBox1.Controls.Add(Me.txtWindowsKey)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(480, 262)
        Me.GroupBox1.Text = "Operating System"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(10, 23)
        Me.Label18.Name = "Label18"
        Me.Label18.Text = "Operating System:"
        '
        'lblOperatingSystem
        '
        Me.lblOperatingSystem.Location = New System.Drawing.Point(160, 20)
        Me.lblOperatingSystem.Name = "lblOperatingSystem"
        Me.lblOperatingSystem.Size = New System.Drawing.Size(310, 20)
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(10, 49)
        Me.Label14.Name = "Label14"
        Me.Label14.Text = "Version / Type:"
        '
        'lblOsVersion
        '
        Me.lblOsVersion.Location = New System.Drawing.Point(160, 46)
        Me.lblOsVersion.Name = "lblOsVersion"
        Me.lblOsVersion.Size = New System.Drawing.Size(180, 20)
        '
        'lblSystemType
        '
        Me.lblSystemType.Location = New System.Drawing.Point(346, 46)
        Me.lblSystemType.Name = "lblSystemType"
        Me.lblSystemType.Size = New System.Drawing.Size(124, 20)
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(10, 75)
        Me.Label19.Name = "Label19"
        Me.Label19.Text = "Office Version:"
        '
        'lblOfficeVersion
        '
        Me.lblOfficeVersion.Location = New System.Drawing.Point(160, 72)
        Me.lblOfficeVersion.Name = "lblOfficeVersion"
        Me.lblOfficeVersion.Size = New System.Drawing.Size(310, 20)
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(10, 101)
        Me.Label60.Name = "Label60"
        Me.Label60.Text = "Office Key:"
        '
        'lblOfficeKey
        '
        Me.lblOfficeKey.Location = New System.Drawing.Point(160, 98)
        Me.lblOfficeKey.Name = "lblOfficeKey"
        Me.lblOfficeKey.Size = New System.Drawing.Size(310, 20)
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(10, 126)
        Me.Label62.Name = "Label62"
        Me.Label62.Text = "Office Architecture:"
        '
        'lblOfficeArcitecture
        '
        Me.lblOfficeArcitecture.AutoSize = True
        Me.lblOfficeArcitecture.Location = New System.Drawing.Point(160, 126)
        Me.lblOfficeArcitecture.Name = "lblOfficeArcitecture"
        Me.lblOfficeArcitecture.Text = "N/A"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(10, 148)
        Me.Label43.Name = "Label43"
        Me.Label43.Text = "Up Time:"
        '
        'lblUpTime
        '
        Me.lblUpTime.AutoSize = True
        Me.lblUpTime.Location = New System.Drawing.Point(160, 148)
        Me.lblUpTime.Name = "lblUpTime"
        Me.lblUpTime.Text = "N/A"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(10, 170)
        Me.Label24.Name = "Label24"
        Me.Label24.Text = "Up Time (seconds):"
        '
        'lblUpTimeInSeconds
        '
        Me.lblUpTimeInSeconds.AutoSize = True
        Me.lblUpTimeInSeconds.Location = New System.Drawing.Point(160, 170)
        Me.lblUpTimeInSeconds.Name = "lblUpTimeInSeconds"
        Me.lblUpTimeInSeconds.Text = "N/A"
        '
        'WindowsKeyLabel
        '
        Me.WindowsKeyLabel.AutoSize = True
        Me.WindowsKeyLabel.Location = New System.Drawing.Point(10, 195)
        Me.WindowsKeyLabel.Name = "WindowsKeyLabel"
        Me.WindowsKeyLabel.Text = "Windows Key:"
        '
        'txtWindowsKey
        '
        Me.txtWindowsKey.Location = New System.Drawing.Point(160, 192)
        Me.txtWindowsKey.Multiline = True
        Me.txtWindowsKey.Name = "txtWindowsKey"
        Me.txtWindowsKey.Size = New System.Drawing.Size(310, 60)
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label63)
        Me.GroupBox2.Controls.Add(Me.lblComputerName)
        Me.GroupBox2.Controls.Add(Me.Label38)
        Me.GroupBox2.Controls.Add(Me.lblManufacturer)
        Me.GroupBox2.Controls.Add(Me.Label40)
        Me.GroupBox2.Controls.Add(Me.lblComputerModel)
        Me.GroupBox2.Controls.Add(Me.Label65)
        Me.GroupBox2.Controls.Add(Me.lblCpuName)
        Me.GroupBox2.Controls.Add(Me.Label64)
        Me.GroupBox2.Controls.Add(Me.lblCpuIdentifier)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.lblCpuSpeed)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.lblTotalMemory)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.lblFreeMemory)
        Me.GroupBox2.Location = New System.Drawing.Point(492, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(492, 200)
        Me.GroupBox2.Text = "Hardware"
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(10, 22)
        Me.Label63.Name = "Label63"
        Me.Label63.Text = "Computer Name:"
        '
        'lblComputerName
        '
        Me.lblComputerName.AutoSize = True
        Me.lblComputerName.Location = New System.Drawing.Point(120, 22)
        Me.lblComputerName.Name = "lblComputerName"
        Me.lblComputerName.Text = "N/A"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(10, 44)
        Me.Label38.Name = "Label38"
        Me.Label38.Text = "Manufacturer:"
        '
        'lblManufacturer
        '
        Me.lblManufacturer.AutoSize = True
        Me.lblManufacturer.Location = New System.Drawing.Point(120, 44)
        Me.lblManufacturer.Name = "lblManufacturer"
        Me.lblManufacturer.Text = "N/A"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(10, 66)
        Me.Label40.Name = "Label40"
        Me.Label40.Text = "Model:"
        '
        'lblComputerModel
        '
        Me.lblComputerModel.AutoSize = True
        Me.lblComputerModel.Location = New System.Drawing.Point(120, 66)
        Me.lblComputerModel.Name = "lblComputerModel"
        Me.lblComputerModel.Text = "N/A"
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(10, 88)
        Me.Label65.Name = "Label65"
        Me.Label65.Text = "CPU:"
        '
        'lblCpuName
        '
        Me.lblCpuName.AutoSize = True
        Me.lblCpuName.Location = New System.Drawing.Point(120, 88)
        Me.lblCpuName.Name = "lblCpuName"
        Me.lblCpuName.Text = "N/A"
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(10, 110)
        Me.Label64.Name = "Label64"
        Me.Label64.Text = "CPU Identifier:"
        '
        'lblCpuIdentifier
        '
        Me.lblCpuIdentifier.AutoSize = True
        Me.lblCpuIdentifier.Location = New System.Drawing.Point(120, 110)
        Me.lblCpuIdentifier.Name = "lblCpuIdentifier"
        Me.lblCpuIdentifier.Text = "N/A"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(10, 132)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "CPU Speed:"
        '
        'lblCpuSpeed
        '
        Me.lblCpuSpeed.AutoSize = True
        Me.lblCpuSpeed.Location = New System.Drawing.Point(120, 132)
        Me.lblCpuSpeed.Name = "lblCpuSpeed"
        Me.lblCpuSpeed.Text = "N/A"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 154)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Total Memory:"
        '
        'lblTotalMemory
        '
        Me.lblTotalMemory.AutoSize = True
        Me.lblTotalMemory.Location = New System.Drawing.Point(120, 154)
        Me.lblTotalMemory.Name = "lblTotalMemory"
        Me.lblTotalMemory.Text = "N/A"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 176)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Free Memory:"
        '
        'lblFreeMemory
        '
        Me.lblFreeMemory.AutoSize = True
        Me.lblFreeMemory.Location = New System.Drawing.Point(120, 176)
        Me.lblFreeMemory.Name = "lblFreeMemory"
        Me.lblFreeMemory.Text = "N/A"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label111)
        Me.GroupBox3.Controls.Add(Me.lblISP)
        Me.GroupBox3.Controls.Add(Me.Label112)
        Me.GroupBox3.Controls.Add(Me.lblIspCity)
        Me.GroupBox3.Controls.Add(Me.lblGetExternalIP)
        Me.GroupBox3.Controls.Add(Me.lblExternalIP)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.lblIpAddresses)
        Me.GroupBox3.Controls.Add(Me.Label_InternetSpeed)
        Me.GroupBox3.Controls.Add(Me.lblInternetSpeed)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 274)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(480, 154)
        Me.GroupBox3.Text = "Networking"
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.Location = New System.Drawing.Point(10, 23)
        Me.Label111.Name = "Label111"
        Me.Label111.Text = "ISP:"
        '
        'lblISP
        '
        Me.lblISP.Location = New System.Drawing.Point(150, 20)
        Me.lblISP.Name = "lblISP"
        Me.lblISP.Size = New System.Drawing.Size(320, 20)
        '
        'Label112
        '
        Me.Label112.AutoSize = True
        Me.Label112.Location = New System.Drawing.Point(10, 49)
        Me.Label112.Name = "Label112"
        Me.Label112.Text = "ISP City:"
        '
        'lblIspCity
        '
        Me.lblIspCity.Location = New System.Drawing.Point(150, 46)
        Me.lblIspCity.Name = "lblIspCity"
        Me.lblIspCity.Size = New System.Drawing.Size(320, 20)
        '
        'lblGetExternalIP
        '
        Me.lblGetExternalIP.AutoSize = True
        Me.lblGetExternalIP.Location = New System.Drawing.Point(10, 75)
        Me.lblGetExternalIP.Name = "lblGetExternalIP"
        Me.lblGetExternalIP.Text = "External IP:"
        '
        'lblExternalIP
        '
        Me.lblExternalIP.Location = New System.Drawing.Point(150, 72)
        Me.lblExternalIP.Name = "lblExternalIP"
        Me.lblExternalIP.Size = New System.Drawing.Size(320, 20)
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 101)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "IP Addresses:"
        '
        'lblIpAddresses
        '
        Me.lblIpAddresses.Location = New System.Drawing.Point(150, 98)
        Me.lblIpAddresses.Name = "lblIpAddresses"
        Me.lblIpAddresses.Size = New System.Drawing.Size(320, 20)
        '
        'Label_InternetSpeed
        '
        Me.Label_InternetSpeed.AutoSize = True
        Me.Label_InternetSpeed.ContextMenuStrip = Me.rcInternetSpeed
        Me.Label_InternetSpeed.Location = New System.Drawing.Point(10, 127)
        Me.Label_InternetSpeed.Name = "Label_InternetSpeed"
        Me.Label_InternetSpeed.Text = "Internet Speed:"
        '
        'lblInternetSpeed
        '
        Me.lblInternetSpeed.Location = New System.Drawing.Point(150, 124)
        Me.lblInternetSpeed.Name = "lblInternetSpeed"
        Me.lblInternetSpeed.Size = New System.Drawing.Size(320, 20)
        '
        'lstPrinters
        '
        Me.lstPrinters.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Printer_Name, Me.Printer_Port})
        Me.lstPrinters.ContextMenuStrip = Me.rcPrintersList
        Me.lstPrinters.Location = New System.Drawing.Point(492, 212)
        Me.lstPrinters.Name = "lstPrinters"
        Me.lstPrinters.Size = New System.Drawing.Size(492, 216)
        Me.lstPrinters.View = System.Windows.Forms.View.Details
        '
        'Printer_Name
        '
        Me.Printer_Name.Text = "Printer_Name"
        Me.Printer_Name.Width = 250
        '
        'Printer_Port
        '
        Me.Printer_Port.Text = "Printer_Port"
        Me.Printer_Port.Width = 150
        '
        'cmdRefreshThisComputer
        '
        Me.cmdRefreshThisComputer.Location = New System.Drawing.Point(6, 436)
        Me.cmdRefreshThisComputer.Name = "cmdRefreshThisComputer"
        Me.cmdRefreshThisComputer.Text = "Refresh"
        '
        'Hard_Drives
        '
        Me.Hard_Drives.Controls.Add(Me.rbHardDrivesFindAuto)
        Me.Hard_Drives.Controls.Add(Me.rbHardDrivesFindManual)
        Me.Hard_Drives.Controls.Add(Me.Label59)
        Me.Hard_Drives.Controls.Add(Me.txtHardDrivesMinimum)
        Me.Hard_Drives.Controls.Add(Me.cmdManual)
        Me.Hard_Drives.Controls.Add(Me.Label1)
        Me.Hard_Drives.Controls.Add(Me.txtHardDrivesDrives)
        Me.Hard_Drives.Controls.Add(Me.Label12)
        Me.Hard_Drives.Controls.Add(Me.cboHardDriveInterval)
        Me.Hard_Drives.Controls.Add(Me.Label34)
        Me.Hard_Drives.Controls.Add(Me.lblLastReadingHardDrives)
        Me.Hard_Drives.Controls.Add(Me.Label28)
        Me.Hard_Drives.Controls.Add(Me.Label29)
        Me.Hard_Drives.Controls.Add(Me.Label30)
        Me.Hard_Drives.Controls.Add(Me.Label31)
        Me.Hard_Drives.Controls.Add(Me.Label32)
        Me.Hard_Drives.Controls.Add(Me.lstHardDrives)
        Me.Hard_Drives.Controls.Add(Me.cmdRefreshHardDrives)
        Me.Hard_Drives.Controls.Add(Me.cmdSaveHardDrives)
        Me.Hard_Drives.Controls.Add(Me.Label103)
        Me.Hard_Drives.Controls.Add(Me.lblClearTempAndIE)
        Me.Hard_Drives.Name = "Hard_Drives"
        Me.Hard_Drives.Text = "Drives Stats"
        '
        'rbHardDrivesFindAuto
        '
        Me.rbHardDrivesFindAuto.Location = New System.Drawing.Point(8, 8)
        Me.rbHardDrivesFindAuto.Name = "rbHardDrivesFindAuto"
        Me.rbHardDrivesFindAuto.Size = New System.Drawing.Size(170, 24)
        Me.rbHardDrivesFindAuto.Text = "Auto (every fixed drive)"
        '
        'rbHardDrivesFindManual
        '
        Me.rbHardDrivesFindManual.Location = New System.Drawing.Point(190, 8)
        Me.rbHardDrivesFindManual.Name = "rbHardDrivesFindManual"
        Me.rbHardDrivesFindManual.Size = New System.Drawing.Size(170, 24)
        Me.rbHardDrivesFindManual.Text = "Manual (the drives below)"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(8, 42)
        Me.Label59.Name = "Label59"
        Me.Label59.Text = "Minimum Free Space (MB):"
        '
        'txtHardDrivesMinimum
        '
        Me.txtHardDrivesMinimum.Location = New System.Drawing.Point(190, 39)
        Me.txtHardDrivesMinimum.Name = "txtHardDrivesMinimum"
        '
        'cmdManual
        '
        Me.cmdManual.Location = New System.Drawing.Point(300, 37)
        Me.cmdManual.Name = "cmdManual"
        Me.cmdManual.Size = New System.Drawing.Size(130, 23)
        Me.cmdManual.Text = "Use Checked Drives"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 70)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Drives (Letter,MB;):"
        '
        'txtHardDrivesDrives
        '
        Me.txtHardDrivesDrives.Location = New System.Drawing.Point(190, 67)
        Me.txtHardDrivesDrives.Name = "txtHardDrivesDrives"
        Me.txtHardDrivesDrives.Size = New System.Drawing.Size(400, 20)
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(8, 98)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "Read Interval:"
        '
        'cboHardDriveInterval
        '
        Me.cboHardDriveInterval.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHardDriveInterval.Items.AddRange(New Object() {"Every 5 Minutes", "Every 15 Minutes", "Every 30 Minutes", "Every Hour", "Every 4 Hours", "Every Day", "Every Week"})
        Me.cboHardDriveInterval.Location = New System.Drawing.Point(190, 95)
        Me.cboHardDriveInterval.Name = "cboHardDriveInterval"
        Me.cboHardDriveInterval.Size = New System.Drawing.Size(150, 21)
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(360, 98)
        Me.Label34.Name = "Label34"
        Me.Label34.Text = "Last Reading:"
        '
        'lblLastReadingHardDrives
        '
        Me.lblLastReadingHardDrives.AutoSize = True
        Me.lblLastReadingHardDrives.Location = New System.Drawing.Point(460, 98)
        Me.lblLastReadingHardDrives.Name = "lblLastReadingHardDrives"
        Me.lblLastReadingHardDrives.Text = "N/A"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(620, 8)
        Me.Label28.Name = "Label28"
        Me.Label28.Text = "Auto reads every fixed drive."
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(620, 26)
        Me.Label29.Name = "Label29"
        Me.Label29.Text = "Manual reads only the drives listed,"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(620, 44)
        Me.Label30.Name = "Label30"
        Me.Label30.Text = "as Letter,Minimum MB; e.g. C,1000;D,5000;"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(620, 62)
        Me.Label31.Name = "Label31"
        Me.Label31.Text = "Check drives in the list and press"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(620, 80)
        Me.Label32.Name = "Label32"
        Me.Label32.Text = "Use Checked Drives to list them."
        '
        'lstHardDrives
        '
        Me.lstHardDrives.CheckBoxes = True
        Me.lstHardDrives.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Letter, Me.Label, Me.Type, Me.TotalSize, Me.FreeSpace, Me.TheMinimumSize})
        Me.lstHardDrives.Location = New System.Drawing.Point(8, 124)
        Me.lstHardDrives.Name = "lstHardDrives"
        Me.lstHardDrives.Size = New System.Drawing.Size(976, 340)
        Me.lstHardDrives.View = System.Windows.Forms.View.Details
        '
        'Letter
        '
        Me.Letter.Text = "Letter"
        '
        'Label
        '
        Me.Label.Text = "Label"
        Me.Label.Width = 120
        '
        'Type
        '
        Me.Type.Text = "Type"
        Me.Type.Width = 100
        '
        'TotalSize
        '
        Me.TotalSize.Text = "TotalSize"
        Me.TotalSize.Width = 100
        '
        'FreeSpace
        '
        Me.FreeSpace.Text = "FreeSpace"
        Me.FreeSpace.Width = 100
        '
        'TheMinimumSize
        '
        Me.TheMinimumSize.Text = "TheMinimumSize"
        Me.TheMinimumSize.Width = 110
        '
        'cmdRefreshHardDrives
        '
        Me.cmdRefreshHardDrives.Location = New System.Drawing.Point(8, 472)
        Me.cmdRefreshHardDrives.Name = "cmdRefreshHardDrives"
        Me.cmdRefreshHardDrives.Text = "Refresh"
        '
        'cmdSaveHardDrives
        '
        Me.cmdSaveHardDrives.Location = New System.Drawing.Point(90, 472)
        Me.cmdSaveHardDrives.Name = "cmdSaveHardDrives"
        Me.cmdSaveHardDrives.Text = "Save"
        '
        'Label103
        '
        Me.Label103.AutoSize = True
        Me.Label103.Location = New System.Drawing.Point(190, 477)
        Me.Label103.Name = "Label103"
        Me.Label103.Text = "Clear Temp and IE:"
        '
        'lblClearTempAndIE
        '
        Me.lblClearTempAndIE.AutoSize = True
        Me.lblClearTempAndIE.Location = New System.Drawing.Point(320, 477)
        Me.lblClearTempAndIE.Name = "lblClearTempAndIE"
        Me.lblClearTempAndIE.Text = "N/A"
        '
        'Process_Monitor
        '
        Me.Process_Monitor.Controls.Add(Me.Label16)
        Me.Process_Monitor.Controls.Add(Me.txtProcesses)
        Me.Process_Monitor.Controls.Add(Me.cmdSelectProcess)
        Me.Process_Monitor.Controls.Add(Me.Label13)
        Me.Process_Monitor.Controls.Add(Me.cboProcessesInterval)
        Me.Process_Monitor.Controls.Add(Me.Label36)
        Me.Process_Monitor.Controls.Add(Me.lblLastReadingProcesses)
        Me.Process_Monitor.Controls.Add(Me.lstProcesses)
        Me.Process_Monitor.Controls.Add(Me.Label21)
        Me.Process_Monitor.Controls.Add(Me.Label27)
        Me.Process_Monitor.Controls.Add(Me.Label26)
        Me.Process_Monitor.Controls.Add(Me.Label25)
        Me.Process_Monitor.Controls.Add(Me.Label20)
        Me.Process_Monitor.Controls.Add(Me.Label7)
        Me.Process_Monitor.Controls.Add(Me.cmdRefreshProcesses)
        Me.Process_Monitor.Controls.Add(Me.cmdSaveProcesses)
        Me.Process_Monitor.Name = "Process_Monitor"
        Me.Process_Monitor.Text = "Processes"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(8, 8)
        Me.Label16.Name = "Label16"
        Me.Label16.Text = "Processes to monitor (names, comma separated):"
        '
        'txtProcesses
        '
        Me.txtProcesses.Location = New System.Drawing.Point(8, 26)
        Me.txtProcesses.Name = "txtProcesses"
        Me.txtProcesses.Size = New System.Drawing.Size(600, 20)
        '
        'cmdSelectProcess
        '
        Me.cmdSelectProcess.Location = New System.Drawing.Point(616, 24)
        Me.cmdSelectProcess.Name = "cmdSelectProcess"
        Me.cmdSelectProcess.Text = "Select..."
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(8, 56)
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "Read Interval:"
        '
        'cboProcessesInterval
        '
        Me.cboProcessesInterval.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProcessesInterval.Items.AddRange(New Object() {"Every 5 Minutes", "Every 15 Minutes", "Every 30 Minutes", "Every Hour", "Every 4 Hours", "Every Day", "Every Week"})
        Me.cboProcessesInterval.Location = New System.Drawing.Point(110, 53)
        Me.cboProcessesInterval.Name = "cboProcessesInterval"
        Me.cboProcessesInterval.Size = New System.Drawing.Size(150, 21)
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(280, 56)
        Me.Label36.Name = "Label36"
        Me.Label36.Text = "Last Reading:"
        '
        'lblLastReadingProcesses
        '
        Me.lblLastReadingProcesses.AutoSize = True
        Me.lblLastReadingProcesses.Location = New System.Drawing.Point(375, 56)
        Me.lblLastReadingProcesses.Name = "lblLastReadingProcesses"
        Me.lblLastReadingProcesses.Text = "N/A"
        '
        'lstProcesses
        '
        Me.lstProcesses.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ProcessName, Me.Running, Me.Instances, Me.ShouldBe})
        Me.lstProcesses.Location = New System.Drawing.Point(8, 84)
        Me.lstProcesses.Name = "lstProcesses"
        Me.lstProcesses.Size = New System.Drawing.Size(600, 380)
        Me.lstProcesses.View = System.Windows.Forms.View.Details
        '
        'ProcessName
        '
        Me.ProcessName.Text = "ProcessName"
        Me.ProcessName.Width = 200
        '
        'Running
        '
        Me.Running.Text = "Running"
        Me.Running.Width = 80
        '
        'Instances
        '
        Me.Instances.Text = "Instances"
        Me.Instances.Width = 80
        '
        'ShouldBe
        '
        Me.ShouldBe.Text = "ShouldBe"
        Me.ShouldBe.Width = 80
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(620, 84)
        Me.Label21.Name = "Label21"
        Me.Label21.Text = "Columns:"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(620, 102)
        Me.Label27.Name = "Label27"
        Me.Label27.Text = "ProcessName: the program watched"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(620, 120)
        Me.Label26.Name = "Label26"
        Me.Label26.Text = "Running: True when it runs"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(620, 138)
        Me.Label25.Name = "Label25"
        Me.Label25.Text = "Instances: how many run now"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(620, 156)
        Me.Label20.Name = "Label20"
        Me.Label20.Text = "ShouldBe: how many should run"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(620, 174)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Pink rows run fewer than they should."
        '
        'cmdRefreshProcesses
        '
        Me.cmdRefreshProcesses.Location = New System.Drawing.Point(8, 472)
        Me.cmdRefreshProcesses.Name = "cmdRefreshProcesses"
        Me.cmdRefreshProcesses.Text = "Refresh"
        '
        'cmdSaveProcesses
        '
        Me.cmdSaveProcesses.Location = New System.Drawing.Point(90, 472)
        Me.cmdSaveProcesses.Name = "cmdSaveProcesses"
        Me.cmdSaveProcesses.Text = "Save"
        '
        'Services_Monitor
        '
        Me.Services_Monitor.Controls.Add(Me.Label50)
        Me.Services_Monitor.Controls.Add(Me.txtServicesMonitor)
        Me.Services_Monitor.Controls.Add(Me.cmdSelectServices)
        Me.Services_Monitor.Controls.Add(Me.Label57)
        Me.Services_Monitor.Controls.Add(Me.cboServicesMonitorInterval)
        Me.Services_Monitor.Controls.Add(Me.Label39)
        Me.Services_Monitor.Controls.Add(Me.lblLastReadingServices)
        Me.Services_Monitor.Controls.Add(Me.lstServices)
        Me.Services_Monitor.Controls.Add(Me.Label51)
        Me.Services_Monitor.Controls.Add(Me.Label52)
        Me.Services_Monitor.Controls.Add(Me.Label53)
        Me.Services_Monitor.Controls.Add(Me.Label54)
        Me.Services_Monitor.Controls.Add(Me.cmdRefreshServicesMonitor)
        Me.Services_Monitor.Controls.Add(Me.cmdSaveServices)
        Me.Services_Monitor.Name = "Services_Monitor"
        Me.Services_Monitor.Text = "Services"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(8, 8)
        Me.Label50.Name = "Label50"
        Me.Label50.Text = "Services to monitor (names, comma separated):"
        '
        'txtServicesMonitor
        '
        Me.txtServicesMonitor.Location = New System.Drawing.Point(8, 26)
        Me.txtServicesMonitor.Name = "txtServicesMonitor"
        Me.txtServicesMonitor.Size = New System.Drawing.Size(600, 20)
        '
        'cmdSelectServices
        '
        Me.cmdSelectServices.Location = New System.Drawing.Point(616, 24)
        Me.cmdSelectServices.Name = "cmdSelectServices"
        Me.cmdSelectServices.Text = "Select..."
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(8, 56)
        Me.Label57.Name = "Label57"
        Me.Label57.Text = "Read Interval:"
        '
        'cboServicesMonitorInterval
        '
        Me.cboServicesMonitorInterval.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboServicesMonitorInterval.Items.AddRange(New Object() {"Every 5 Minutes", "Every 15 Minutes", "Every 30 Minutes", "Every Hour", "Every 4 Hours", "Every Day", "Every Week"})
        Me.cboServicesMonitorInterval.Location = New System.Drawing.Point(110, 53)
        Me.cboServicesMonitorInterval.Name = "cboServicesMonitorInterval"
        Me.cboServicesMonitorInterval.Size = New System.Drawing.Size(150, 21)
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(280, 56)
        Me.Label39.Name = "Label39"
        Me.Label39.Text = "Last Reading:"
        '
        'lblLastReadingServices
        '
        Me.lblLastReadingServices.AutoSize = True
        Me.lblLastReadingServices.Location = New System.Drawing.Point(375, 56)
        Me.lblLastReadingServices.Name = "lblLastReadingServices"
        Me.lblLastReadingServices.Text = "N/A"
        '
        'lstServices
        '
        Me.lstServices.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ServiceName, Me.IsRunning, Me.Restart, Me.LastRestarted})
        Me.lstServices.Location = New System.Drawing.Point(8, 84)
        Me.lstServices.Name = "lstServices"
        Me.lstServices.Size = New System.Drawing.Size(600, 380)
        Me.lstServices.View = System.Windows.Forms.View.Details
        '
        'ServiceName
        '
        Me.ServiceName.Text = "ServiceName"
        Me.ServiceName.Width = 200
        '
        'IsRunning
        '
        Me.IsRunning.Text = "IsRunning"
        Me.IsRunning.Width = 80
        '
        'Restart
        '
        Me.Restart.Text = "Restart"
        Me.Restart.Width = 80
        '
        'LastRestarted
        '
        Me.LastRestarted.Text = "LastRestarted"
        Me.LastRestarted.Width = 140
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(620, 84)
        Me.Label51.Name = "Label51"
        Me.Label51.Text = "Columns: ServiceName, IsRunning,"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(620, 102)
        Me.Label52.Name = "Label52"
        Me.Label52.Text = "Restart, LastRestarted."
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(620, 120)
        Me.Label53.Name = "Label53"
        Me.Label53.Text = "Pink rows are services not running."
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(620, 138)
        Me.Label54.Name = "Label54"
        Me.Label54.Text = "Select... lists the services of this PC."
        '
        'cmdRefreshServicesMonitor
        '
        Me.cmdRefreshServicesMonitor.Location = New System.Drawing.Point(8, 472)
        Me.cmdRefreshServicesMonitor.Name = "cmdRefreshServicesMonitor"
        Me.cmdRefreshServicesMonitor.Text = "Refresh"
        '
        'cmdSaveServices
        '
        Me.cmdSaveServices.Location = New System.Drawing.Point(90, 472)
        Me.cmdSaveServices.Name = "cmdSaveServices"
        Me.cmdSaveServices.Text = "Save"
        '
        'AnyDeskOthers
        '
        Me.AnyDeskOthers.Controls.Add(Me.GroupBox13)
        Me.AnyDeskOthers.Controls.Add(Me.cmdRefreshAnyDeskGet)
        Me.AnyDeskOthers.Controls.Add(Me.lstActiveSessions)
        Me.AnyDeskOthers.Controls.Add(Me.chkILORead)
        Me.AnyDeskOthers.Controls.Add(Me.cmdRefreshILO)
        Me.AnyDeskOthers.Controls.Add(Me.cmdSaveILO)
        Me.AnyDeskOthers.Controls.Add(Me.lblIloWarning)
        Me.AnyDeskOthers.Controls.Add(Me.GroupBoxILO)
        Me.AnyDeskOthers.Controls.Add(Me.GroupBox8)
        Me.AnyDeskOthers.Name = "AnyDeskOthers"
        Me.AnyDeskOthers.Text = "AnyDesk and Others"
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.Label101)
        Me.GroupBox13.Controls.Add(Me.lblAnyDeskID)
        Me.GroupBox13.Controls.Add(Me.Label9)
        Me.GroupBox13.Controls.Add(Me.lblAnydeskName)
        Me.GroupBox13.Controls.Add(Me.Label23)
        Me.GroupBox13.Controls.Add(Me.lblAnyDeskVersion)
        Me.GroupBox13.Controls.Add(Me.chkAnyDeskKeepUpToDate)
        Me.GroupBox13.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(330, 118)
        Me.GroupBox13.Text = "AnyDesk"
        '
        'Label101
        '
        Me.Label101.AutoSize = True
        Me.Label101.Location = New System.Drawing.Point(10, 22)
        Me.Label101.Name = "Label101"
        Me.Label101.Text = "AnyDesk ID:"
        '
        'lblAnyDeskID
        '
        Me.lblAnyDeskID.AutoSize = True
        Me.lblAnyDeskID.Location = New System.Drawing.Point(130, 22)
        Me.lblAnyDeskID.Name = "lblAnyDeskID"
        Me.lblAnyDeskID.Text = "N/A"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(10, 42)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "AnyDesk Alias:"
        '
        'lblAnydeskName
        '
        Me.lblAnydeskName.AutoSize = True
        Me.lblAnydeskName.Location = New System.Drawing.Point(130, 42)
        Me.lblAnydeskName.Name = "lblAnydeskName"
        Me.lblAnydeskName.Text = "N/A"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(10, 62)
        Me.Label23.Name = "Label23"
        Me.Label23.Text = "AnyDesk Version:"
        '
        'lblAnyDeskVersion
        '
        Me.lblAnyDeskVersion.AutoSize = True
        Me.lblAnyDeskVersion.Location = New System.Drawing.Point(130, 62)
        Me.lblAnyDeskVersion.Name = "lblAnyDeskVersion"
        Me.lblAnyDeskVersion.Text = "N/A"
        '
        'chkAnyDeskKeepUpToDate
        '
        Me.chkAnyDeskKeepUpToDate.Location = New System.Drawing.Point(10, 84)
        Me.chkAnyDeskKeepUpToDate.Name = "chkAnyDeskKeepUpToDate"
        Me.chkAnyDeskKeepUpToDate.Size = New System.Drawing.Size(250, 24)
        Me.chkAnyDeskKeepUpToDate.Text = "Keep AnyDesk up to date"
        '
        'cmdRefreshAnyDeskGet
        '
        Me.cmdRefreshAnyDeskGet.Location = New System.Drawing.Point(6, 130)
        Me.cmdRefreshAnyDeskGet.Name = "cmdRefreshAnyDeskGet"
        Me.cmdRefreshAnyDeskGet.Size = New System.Drawing.Size(200, 23)
        Me.cmdRefreshAnyDeskGet.Text = "Refresh AnyDesk and Sessions"
        '
        'lstActiveSessions
        '
        Me.lstActiveSessions.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Session_e, Me.UserName_e, Me.State_e, Me.IdleTime_ed, Me.ClientBuildNumber_e, Me.ClientDisplay_e, Me.ClientIP_e, Me.RemotePC_e, Me.ConnectTime_e, Me.CurrentTime_e, Me.DisconnectTime_e, Me.DomainName_e, Me.LastInputTime_e, Me.LoginTime_e, Me.Server_e, Me.UserAccount_e, Me.WindowStationName_e, Me.MemoryUsed_e})
        Me.lstActiveSessions.Location = New System.Drawing.Point(342, 6)
        Me.lstActiveSessions.Name = "lstActiveSessions"
        Me.lstActiveSessions.Size = New System.Drawing.Size(642, 148)
        Me.lstActiveSessions.View = System.Windows.Forms.View.Details
        '
        'Session_e
        '
        Me.Session_e.Text = "Session_e"
        '
        'UserName_e
        '
        Me.UserName_e.Text = "UserName_e"
        '
        'State_e
        '
        Me.State_e.Text = "State_e"
        '
        'IdleTime_ed
        '
        Me.IdleTime_ed.Text = "IdleTime_e"
        '
        'ClientBuildNumber_e
        '
        Me.ClientBuildNumber_e.Text = "ClientBuildNumber_e"
        '
        'ClientDisplay_e
        '
        Me.ClientDisplay_e.Text = "ClientDisplay_e"
        '
        'ClientIP_e
        '
        Me.ClientIP_e.Text = "ClientIP_e"
        '
        'RemotePC_e
        '
        Me.RemotePC_e.Text = "RemotePC_e"
        '
        'ConnectTime_e
        '
        Me.ConnectTime_e.Text = "ConnectTime_e"
        '
        'CurrentTime_e
        '
        Me.CurrentTime_e.Text = "CurrentTime_e"
        '
        'DisconnectTime_e
        '
        Me.DisconnectTime_e.Text = "DisconnectTime_e"
        '
        'DomainName_e
        '
        Me.DomainName_e.Text = "DomainName_e"
        '
        'LastInputTime_e
        '
        Me.LastInputTime_e.Text = "LastInputTime_e"
        '
        'LoginTime_e
        '
        Me.LoginTime_e.Text = "LoginTime_e"
        '
        'Server_e
        '
        Me.Server_e.Text = "Server_e"
        '
        'UserAccount_e
        '
        Me.UserAccount_e.Text = "UserAccount_e"
        '
        'WindowStationName_e
        '
        Me.WindowStationName_e.Text = "WindowStationName_e"
        '
        'MemoryUsed_e
        '
        Me.MemoryUsed_e.Text = "MemoryUsed_e"
        '
        'chkILORead
        '
        Me.chkILORead.Location = New System.Drawing.Point(6, 162)
        Me.chkILORead.Name = "chkILORead"
        Me.chkILORead.Text = "Read iLO"
        '
        'cmdRefreshILO
        '
        Me.cmdRefreshILO.Location = New System.Drawing.Point(116, 162)
        Me.cmdRefreshILO.Name = "cmdRefreshILO"
        Me.cmdRefreshILO.Text = "Read Now"
        '
        'cmdSaveILO
        '
        Me.cmdSaveILO.Location = New System.Drawing.Point(196, 162)
        Me.cmdSaveILO.Name = "cmdSaveILO"
        Me.cmdSaveILO.Text = "Save"
        '
        'lblIloWarning
        '
        Me.lblIloWarning.AutoSize = True
        Me.lblIloWarning.Location = New System.Drawing.Point(280, 167)
        Me.lblIloWarning.Name = "lblIloWarning"
        Me.lblIloWarning.Text = "iLO needs a user in Service Control"
        '
        'GroupBoxILO
        '
        Me.GroupBoxILO.Controls.Add(Me.Label74)
        Me.GroupBoxILO.Controls.Add(Me.txtILOAddress)
        Me.GroupBoxILO.Controls.Add(Me.Label75)
        Me.GroupBoxILO.Controls.Add(Me.txtILOUser)
        Me.GroupBoxILO.Controls.Add(Me.Label77)
        Me.GroupBoxILO.Controls.Add(Me.txtILOPassword)
        Me.GroupBoxILO.Controls.Add(Me.Label86)
        Me.GroupBoxILO.Controls.Add(Me.cboiLoVersion)
        Me.GroupBoxILO.Controls.Add(Me.Label22)
        Me.GroupBoxILO.Controls.Add(Me.cboIloInterval)
        Me.GroupBoxILO.Controls.Add(Me.LabelIlo1)
        Me.GroupBoxILO.Controls.Add(Me.lblIloSecondsToNextRead)
        Me.GroupBoxILO.Controls.Add(Me.Label87)
        Me.GroupBoxILO.Controls.Add(Me.lbliLoLastRead)
        Me.GroupBoxILO.Controls.Add(Me.Label97)
        Me.GroupBoxILO.Controls.Add(Me.Label93)
        Me.GroupBoxILO.Controls.Add(Me.lbliLoBios)
        Me.GroupBoxILO.Controls.Add(Me.Label99)
        Me.GroupBoxILO.Controls.Add(Me.lbliLoMemory)
        Me.GroupBoxILO.Controls.Add(Me.Label91)
        Me.GroupBoxILO.Controls.Add(Me.lbliLoProcessors)
        Me.GroupBoxILO.Controls.Add(Me.Label95)
        Me.GroupBoxILO.Controls.Add(Me.lbliLoNetwork)
        Me.GroupBoxILO.Controls.Add(Me.Label94)
        Me.GroupBoxILO.Controls.Add(Me.lbliLoDrives)
        Me.GroupBoxILO.Controls.Add(Me.Label92)
        Me.GroupBoxILO.Controls.Add(Me.lbliLoPowerSupplies)
        Me.GroupBoxILO.Controls.Add(Me.Label90)
        Me.GroupBoxILO.Controls.Add(Me.lbliLoVrms)
        Me.GroupBoxILO.Controls.Add(Me.Label88)
        Me.GroupBoxILO.Controls.Add(Me.lbliLoTemperatures)
        Me.GroupBoxILO.Controls.Add(Me.Label78)
        Me.GroupBoxILO.Controls.Add(Me.lbliLoFans)
        Me.GroupBoxILO.Location = New System.Drawing.Point(6, 192)
        Me.GroupBoxILO.Name = "GroupBoxILO"
        Me.GroupBoxILO.Size = New System.Drawing.Size(560, 230)
        Me.GroupBoxILO.Text = "iLO"
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(10, 24)
        Me.Label74.Name = "Label74"
        Me.Label74.Text = "Address:"
        '
        'txtILOAddress
        '
        Me.txtILOAddress.Location = New System.Drawing.Point(115, 21)
        Me.txtILOAddress.Name = "txtILOAddress"
        Me.txtILOAddress.Size = New System.Drawing.Size(160, 20)
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(10, 50)
        Me.Label75.Name = "Label75"
        Me.Label75.Text = "User:"
        '
        'txtILOUser
        '
        Me.txtILOUser.Location = New System.Drawing.Point(115, 47)
        Me.txtILOUser.Name = "txtILOUser"
        Me.txtILOUser.Size = New System.Drawing.Size(160, 20)
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(10, 76)
        Me.Label77.Name = "Label77"
        Me.Label77.Text = "Password:"
        '
        'txtILOPassword
        '
        Me.txtILOPassword.Location = New System.Drawing.Point(115, 73)
        Me.txtILOPassword.Name = "txtILOPassword"
        Me.txtILOPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtILOPassword.Size = New System.Drawing.Size(160, 20)
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Location = New System.Drawing.Point(10, 102)
        Me.Label86.Name = "Label86"
        Me.Label86.Text = "iLO Version:"
        '
        'cboiLoVersion
        '
        Me.cboiLoVersion.Items.AddRange(New Object() {"iLO 2", "iLO 3", "iLO 4", "iLO 5"})
        Me.cboiLoVersion.Location = New System.Drawing.Point(115, 99)
        Me.cboiLoVersion.Name = "cboiLoVersion"
        Me.cboiLoVersion.Size = New System.Drawing.Size(160, 21)
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(10, 128)
        Me.Label22.Name = "Label22"
        Me.Label22.Text = "Read Interval:"
        '
        'cboIloInterval
        '
        Me.cboIloInterval.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIloInterval.Items.AddRange(New Object() {"Every 5 Minutes", "Every 15 Minutes", "Every 30 Minutes", "Every Hour", "Every 4 Hours", "Every Day", "Every Week"})
        Me.cboIloInterval.Location = New System.Drawing.Point(115, 125)
        Me.cboIloInterval.Name = "cboIloInterval"
        Me.cboIloInterval.Size = New System.Drawing.Size(160, 21)
        '
        'LabelIlo1
        '
        Me.LabelIlo1.AutoSize = True
        Me.LabelIlo1.Location = New System.Drawing.Point(10, 156)
        Me.LabelIlo1.Name = "LabelIlo1"
        Me.LabelIlo1.Text = "Next Read In:"
        '
        'lblIloSecondsToNextRead
        '
        Me.lblIloSecondsToNextRead.AutoSize = True
        Me.lblIloSecondsToNextRead.Location = New System.Drawing.Point(115, 156)
        Me.lblIloSecondsToNextRead.Name = "lblIloSecondsToNextRead"
        Me.lblIloSecondsToNextRead.Text = "N/A"
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Location = New System.Drawing.Point(10, 178)
        Me.Label87.Name = "Label87"
        Me.Label87.Text = "Last Read:"
        '
        'lbliLoLastRead
        '
        Me.lbliLoLastRead.AutoSize = True
        Me.lbliLoLastRead.Location = New System.Drawing.Point(115, 178)
        Me.lbliLoLastRead.Name = "lbliLoLastRead"
        Me.lbliLoLastRead.Text = "N/A"
        '
        'Label97
        '
        Me.Label97.AutoSize = True
        Me.Label97.Location = New System.Drawing.Point(290, 24)
        Me.Label97.Name = "Label97"
        Me.Label97.Text = "Readings:"
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Location = New System.Drawing.Point(290, 44)
        Me.Label93.Name = "Label93"
        Me.Label93.Text = "BIOS:"
        '
        'lbliLoBios
        '
        Me.lbliLoBios.AutoSize = True
        Me.lbliLoBios.Location = New System.Drawing.Point(400, 44)
        Me.lbliLoBios.Name = "lbliLoBios"
        Me.lbliLoBios.Text = "N/A"
        '
        'Label99
        '
        Me.Label99.AutoSize = True
        Me.Label99.Location = New System.Drawing.Point(290, 64)
        Me.Label99.Name = "Label99"
        Me.Label99.Text = "Memory:"
        '
        'lbliLoMemory
        '
        Me.lbliLoMemory.AutoSize = True
        Me.lbliLoMemory.Location = New System.Drawing.Point(400, 64)
        Me.lbliLoMemory.Name = "lbliLoMemory"
        Me.lbliLoMemory.Text = "N/A"
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Location = New System.Drawing.Point(290, 84)
        Me.Label91.Name = "Label91"
        Me.Label91.Text = "Processors:"
        '
        'lbliLoProcessors
        '
        Me.lbliLoProcessors.AutoSize = True
        Me.lbliLoProcessors.Location = New System.Drawing.Point(400, 84)
        Me.lbliLoProcessors.Name = "lbliLoProcessors"
        Me.lbliLoProcessors.Text = "N/A"
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.Location = New System.Drawing.Point(290, 104)
        Me.Label95.Name = "Label95"
        Me.Label95.Text = "Network:"
        '
        'lbliLoNetwork
        '
        Me.lbliLoNetwork.AutoSize = True
        Me.lbliLoNetwork.Location = New System.Drawing.Point(400, 104)
        Me.lbliLoNetwork.Name = "lbliLoNetwork"
        Me.lbliLoNetwork.Text = "N/A"
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Location = New System.Drawing.Point(290, 124)
        Me.Label94.Name = "Label94"
        Me.Label94.Text = "Drives:"
        '
        'lbliLoDrives
        '
        Me.lbliLoDrives.AutoSize = True
        Me.lbliLoDrives.Location = New System.Drawing.Point(400, 124)
        Me.lbliLoDrives.Name = "lbliLoDrives"
        Me.lbliLoDrives.Text = "N/A"
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Location = New System.Drawing.Point(290, 144)
        Me.Label92.Name = "Label92"
        Me.Label92.Text = "Power Supplies:"
        '
        'lbliLoPowerSupplies
        '
        Me.lbliLoPowerSupplies.AutoSize = True
        Me.lbliLoPowerSupplies.Location = New System.Drawing.Point(400, 144)
        Me.lbliLoPowerSupplies.Name = "lbliLoPowerSupplies"
        Me.lbliLoPowerSupplies.Text = "N/A"
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.Location = New System.Drawing.Point(290, 164)
        Me.Label90.Name = "Label90"
        Me.Label90.Text = "VRMs:"
        '
        'lbliLoVrms
        '
        Me.lbliLoVrms.AutoSize = True
        Me.lbliLoVrms.Location = New System.Drawing.Point(400, 164)
        Me.lbliLoVrms.Name = "lbliLoVrms"
        Me.lbliLoVrms.Text = "N/A"
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Location = New System.Drawing.Point(290, 184)
        Me.Label88.Name = "Label88"
        Me.Label88.Text = "Temperatures:"
        '
        'lbliLoTemperatures
        '
        Me.lbliLoTemperatures.AutoSize = True
        Me.lbliLoTemperatures.Location = New System.Drawing.Point(400, 184)
        Me.lbliLoTemperatures.Name = "lbliLoTemperatures"
        Me.lbliLoTemperatures.Text = "N/A"
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(290, 204)
        Me.Label78.Name = "Label78"
        Me.Label78.Text = "Fans:"
        '
        'lbliLoFans
        '
        Me.lbliLoFans.AutoSize = True
        Me.lbliLoFans.Location = New System.Drawing.Point(400, 204)
        Me.lbliLoFans.Name = "lbliLoFans"
        Me.lbliLoFans.Text = "N/A"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label100)
        Me.GroupBox8.Controls.Add(Me.txtMikrotik_IP)
        Me.GroupBox8.Controls.Add(Me.Label98)
        Me.GroupBox8.Controls.Add(Me.txtMikrotik_User)
        Me.GroupBox8.Controls.Add(Me.Label96)
        Me.GroupBox8.Controls.Add(Me.txtMikrotik_Password)
        Me.GroupBox8.Controls.Add(Me.cmdMikrotik_Find)
        Me.GroupBox8.Controls.Add(Me.cmdMikrotik_Save)
        Me.GroupBox8.Controls.Add(Me.cmdMikrotik_ReadNow)
        Me.GroupBox8.Controls.Add(Me.Label71)
        Me.GroupBox8.Controls.Add(Me.lblMikrotik_model)
        Me.GroupBox8.Controls.Add(Me.Label76)
        Me.GroupBox8.Controls.Add(Me.lblFirmware)
        Me.GroupBox8.Controls.Add(Me.Label80)
        Me.GroupBox8.Controls.Add(Me.lblSerialNumber)
        Me.GroupBox8.Controls.Add(Me.Label81)
        Me.GroupBox8.Controls.Add(Me.lblMikrotik_ExternalIP)
        Me.GroupBox8.Controls.Add(Me.Label83)
        Me.GroupBox8.Controls.Add(Me.lblIpServices)
        Me.GroupBox8.Controls.Add(Me.Label85)
        Me.GroupBox8.Controls.Add(Me.lblCloud)
        Me.GroupBox8.Controls.Add(Me.Label89)
        Me.GroupBox8.Controls.Add(Me.lblAllowRequestDNS)
        Me.GroupBox8.Controls.Add(Me.Label82)
        Me.GroupBox8.Controls.Add(Me.lblMikrotik_LastRead)
        Me.GroupBox8.Location = New System.Drawing.Point(572, 162)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(412, 272)
        Me.GroupBox8.Text = "Mikrotik"
        '
        'Label100
        '
        Me.Label100.AutoSize = True
        Me.Label100.Location = New System.Drawing.Point(10, 24)
        Me.Label100.Name = "Label100"
        Me.Label100.Text = "Router IP:"
        '
        'txtMikrotik_IP
        '
        Me.txtMikrotik_IP.Location = New System.Drawing.Point(110, 21)
        Me.txtMikrotik_IP.Name = "txtMikrotik_IP"
        Me.txtMikrotik_IP.Size = New System.Drawing.Size(150, 20)
        '
        'Label98
        '
        Me.Label98.AutoSize = True
        Me.Label98.Location = New System.Drawing.Point(10, 50)
        Me.Label98.Name = "Label98"
        Me.Label98.Text = "User:"
        '
        'txtMikrotik_User
        '
        Me.txtMikrotik_User.Location = New System.Drawing.Point(110, 47)
        Me.txtMikrotik_User.Name = "txtMikrotik_User"
        Me.txtMikrotik_User.Size = New System.Drawing.Size(150, 20)
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.Location = New System.Drawing.Point(10, 76)
        Me.Label96.Name = "Label96"
        Me.Label96.Text = "Password:"
        '
        'txtMikrotik_Password
        '
        Me.txtMikrotik_Password.Location = New System.Drawing.Point(110, 73)
        Me.txtMikrotik_Password.Name = "txtMikrotik_Password"
        Me.txtMikrotik_Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtMikrotik_Password.Size = New System.Drawing.Size(150, 20)
        '
        'cmdMikrotik_Find
        '
        Me.cmdMikrotik_Find.Location = New System.Drawing.Point(280, 19)
        Me.cmdMikrotik_Find.Name = "cmdMikrotik_Find"
        Me.cmdMikrotik_Find.Text = "Find"
        '
        'cmdMikrotik_Save
        '
        Me.cmdMikrotik_Save.Location = New System.Drawing.Point(280, 45)
        Me.cmdMikrotik_Save.Name = "cmdMikrotik_Save"
        Me.cmdMikrotik_Save.Text = "Save"
        '
        'cmdMikrotik_ReadNow
        '
        Me.cmdMikrotik_ReadNow.Location = New System.Drawing.Point(280, 71)
        Me.cmdMikrotik_ReadNow.Name = "cmdMikrotik_ReadNow"
        Me.cmdMikrotik_ReadNow.Text = "Read Now"
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(10, 106)
        Me.Label71.Name = "Label71"
        Me.Label71.Text = "Model:"
        '
        'lblMikrotik_model
        '
        Me.lblMikrotik_model.AutoSize = True
        Me.lblMikrotik_model.Location = New System.Drawing.Point(150, 106)
        Me.lblMikrotik_model.Name = "lblMikrotik_model"
        Me.lblMikrotik_model.Text = "N/A"
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(10, 126)
        Me.Label76.Name = "Label76"
        Me.Label76.Text = "Firmware:"
        '
        'lblFirmware
        '
        Me.lblFirmware.AutoSize = True
        Me.lblFirmware.Location = New System.Drawing.Point(150, 126)
        Me.lblFirmware.Name = "lblFirmware"
        Me.lblFirmware.Text = "N/A"
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(10, 146)
        Me.Label80.Name = "Label80"
        Me.Label80.Text = "Serial Number:"
        '
        'lblSerialNumber
        '
        Me.lblSerialNumber.AutoSize = True
        Me.lblSerialNumber.Location = New System.Drawing.Point(150, 146)
        Me.lblSerialNumber.Name = "lblSerialNumber"
        Me.lblSerialNumber.Text = "N/A"
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(10, 166)
        Me.Label81.Name = "Label81"
        Me.Label81.Text = "External IP:"
        '
        'lblMikrotik_ExternalIP
        '
        Me.lblMikrotik_ExternalIP.AutoSize = True
        Me.lblMikrotik_ExternalIP.Location = New System.Drawing.Point(150, 166)
        Me.lblMikrotik_ExternalIP.Name = "lblMikrotik_ExternalIP"
        Me.lblMikrotik_ExternalIP.Text = "N/A"
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(10, 186)
        Me.Label83.Name = "Label83"
        Me.Label83.Text = "IP Services:"
        '
        'lblIpServices
        '
        Me.lblIpServices.AutoSize = True
        Me.lblIpServices.Location = New System.Drawing.Point(150, 186)
        Me.lblIpServices.Name = "lblIpServices"
        Me.lblIpServices.Text = "N/A"
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Location = New System.Drawing.Point(10, 206)
        Me.Label85.Name = "Label85"
        Me.Label85.Text = "Cloud:"
        '
        'lblCloud
        '
        Me.lblCloud.AutoSize = True
        Me.lblCloud.Location = New System.Drawing.Point(150, 206)
        Me.lblCloud.Name = "lblCloud"
        Me.lblCloud.Text = "N/A"
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Location = New System.Drawing.Point(10, 226)
        Me.Label89.Name = "Label89"
        Me.Label89.Text = "Allow DNS Requests:"
        '
        'lblAllowRequestDNS
        '
        Me.lblAllowRequestDNS.AutoSize = True
        Me.lblAllowRequestDNS.Location = New System.Drawing.Point(150, 226)
        Me.lblAllowRequestDNS.Name = "lblAllowRequestDNS"
        Me.lblAllowRequestDNS.Text = "N/A"
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(10, 246)
        Me.Label82.Name = "Label82"
        Me.Label82.Text = "Last Read:"
        '
        'lblMikrotik_LastRead
        '
        Me.lblMikrotik_LastRead.AutoSize = True
        Me.lblMikrotik_LastRead.Location = New System.Drawing.Point(150, 246)
        Me.lblMikrotik_LastRead.Name = "lblMikrotik_LastRead"
        Me.lblMikrotik_LastRead.Text = "N/A"
        '
        'Service_Control
        '
        Me.Service_Control.Controls.Add(Me.GroupBoxServiceControl)
        Me.Service_Control.Controls.Add(Me.cmdOpenTaskScheduler)
        Me.Service_Control.Name = "Service_Control"
        Me.Service_Control.Text = "Service Control"
        '
        'GroupBoxServiceControl
        '
        Me.GroupBoxServiceControl.Controls.Add(Me.Label15)
        Me.GroupBoxServiceControl.Controls.Add(Me.txtServiceServiceName)
        Me.GroupBoxServiceControl.Controls.Add(Me.Label8)
        Me.GroupBoxServiceControl.Controls.Add(Me.txtServiceDisplayName)
        Me.GroupBoxServiceControl.Controls.Add(Me.Label10)
        Me.GroupBoxServiceControl.Controls.Add(Me.txtServiceDescription)
        Me.GroupBoxServiceControl.Controls.Add(Me.rbServiceAsSystem)
        Me.GroupBoxServiceControl.Controls.Add(Me.rbServiceAsUser)
        Me.GroupBoxServiceControl.Controls.Add(Me.label23423)
        Me.GroupBoxServiceControl.Controls.Add(Me.txtServiceUserName)
        Me.GroupBoxServiceControl.Controls.Add(Me.Label79)
        Me.GroupBoxServiceControl.Controls.Add(Me.txtServicePassword)
        Me.GroupBoxServiceControl.Controls.Add(Me.cmdServiceMe)
        Me.GroupBoxServiceControl.Controls.Add(Me.Label84)
        Me.GroupBoxServiceControl.Controls.Add(Me.lblServiceStatus)
        Me.GroupBoxServiceControl.Controls.Add(Me.cmdServiceInstall)
        Me.GroupBoxServiceControl.Controls.Add(Me.cmdServiceRemove)
        Me.GroupBoxServiceControl.Controls.Add(Me.cmdServiceStart)
        Me.GroupBoxServiceControl.Controls.Add(Me.cmdServiceStop)
        Me.GroupBoxServiceControl.Controls.Add(Me.cmdServiceRestart)
        Me.GroupBoxServiceControl.Controls.Add(Me.cmdServiceOpenServices)
        Me.GroupBoxServiceControl.Controls.Add(Me.cmdSaveServiceControl)
        Me.GroupBoxServiceControl.Location = New System.Drawing.Point(6, 6)
        Me.GroupBoxServiceControl.Name = "GroupBoxServiceControl"
        Me.GroupBoxServiceControl.Size = New System.Drawing.Size(600, 320)
        Me.GroupBoxServiceControl.Text = "PCToSugar Service"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(10, 24)
        Me.Label15.Name = "Label15"
        Me.Label15.Text = "Service Name:"
        '
        'txtServiceServiceName
        '
        Me.txtServiceServiceName.Location = New System.Drawing.Point(120, 21)
        Me.txtServiceServiceName.Name = "txtServiceServiceName"
        Me.txtServiceServiceName.Size = New System.Drawing.Size(300, 20)
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 50)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Display Name:"
        '
        'txtServiceDisplayName
        '
        Me.txtServiceDisplayName.Location = New System.Drawing.Point(120, 47)
        Me.txtServiceDisplayName.Name = "txtServiceDisplayName"
        Me.txtServiceDisplayName.Size = New System.Drawing.Size(300, 20)
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(10, 76)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "Description:"
        '
        'txtServiceDescription
        '
        Me.txtServiceDescription.Location = New System.Drawing.Point(120, 73)
        Me.txtServiceDescription.Multiline = True
        Me.txtServiceDescription.Name = "txtServiceDescription"
        Me.txtServiceDescription.Size = New System.Drawing.Size(460, 60)
        '
        'rbServiceAsSystem
        '
        Me.rbServiceAsSystem.Location = New System.Drawing.Point(120, 140)
        Me.rbServiceAsSystem.Name = "rbServiceAsSystem"
        Me.rbServiceAsSystem.Size = New System.Drawing.Size(150, 24)
        Me.rbServiceAsSystem.Text = "Run as Local System"
        '
        'rbServiceAsUser
        '
        Me.rbServiceAsUser.Location = New System.Drawing.Point(280, 140)
        Me.rbServiceAsUser.Name = "rbServiceAsUser"
        Me.rbServiceAsUser.Text = "Run as User"
        '
        'label23423
        '
        Me.label23423.AutoSize = True
        Me.label23423.Location = New System.Drawing.Point(10, 172)
        Me.label23423.Name = "label23423"
        Me.label23423.Text = "User Name:"
        '
        'txtServiceUserName
        '
        Me.txtServiceUserName.Location = New System.Drawing.Point(120, 169)
        Me.txtServiceUserName.Name = "txtServiceUserName"
        Me.txtServiceUserName.Size = New System.Drawing.Size(300, 20)
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(10, 198)
        Me.Label79.Name = "Label79"
        Me.Label79.Text = "Password:"
        '
        'txtServicePassword
        '
        Me.txtServicePassword.Location = New System.Drawing.Point(120, 195)
        Me.txtServicePassword.Name = "txtServicePassword"
        Me.txtServicePassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtServicePassword.Size = New System.Drawing.Size(300, 20)
        '
        'cmdServiceMe
        '
        Me.cmdServiceMe.Location = New System.Drawing.Point(430, 167)
        Me.cmdServiceMe.Name = "cmdServiceMe"
        Me.cmdServiceMe.Text = "Me"
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(10, 228)
        Me.Label84.Name = "Label84"
        Me.Label84.Text = "Status:"
        '
        'lblServiceStatus
        '
        Me.lblServiceStatus.AutoSize = True
        Me.lblServiceStatus.Location = New System.Drawing.Point(120, 228)
        Me.lblServiceStatus.Name = "lblServiceStatus"
        Me.lblServiceStatus.Text = "N/A"
        '
        'cmdServiceInstall
        '
        Me.cmdServiceInstall.Location = New System.Drawing.Point(10, 256)
        Me.cmdServiceInstall.Name = "cmdServiceInstall"
        Me.cmdServiceInstall.Text = "Install"
        '
        'cmdServiceRemove
        '
        Me.cmdServiceRemove.Location = New System.Drawing.Point(91, 256)
        Me.cmdServiceRemove.Name = "cmdServiceRemove"
        Me.cmdServiceRemove.Text = "Remove"
        '
        'cmdServiceStart
        '
        Me.cmdServiceStart.Location = New System.Drawing.Point(172, 256)
        Me.cmdServiceStart.Name = "cmdServiceStart"
        Me.cmdServiceStart.Text = "Start"
        '
        'cmdServiceStop
        '
        Me.cmdServiceStop.Location = New System.Drawing.Point(253, 256)
        Me.cmdServiceStop.Name = "cmdServiceStop"
        Me.cmdServiceStop.Text = "Stop"
        '
        'cmdServiceRestart
        '
        Me.cmdServiceRestart.Location = New System.Drawing.Point(334, 256)
        Me.cmdServiceRestart.Name = "cmdServiceRestart"
        Me.cmdServiceRestart.Text = "Restart"
        '
        'cmdServiceOpenServices
        '
        Me.cmdServiceOpenServices.Location = New System.Drawing.Point(10, 286)
        Me.cmdServiceOpenServices.Name = "cmdServiceOpenServices"
        Me.cmdServiceOpenServices.Size = New System.Drawing.Size(100, 23)
        Me.cmdServiceOpenServices.Text = "Open Services"
        '
        'cmdSaveServiceControl
        '
        Me.cmdSaveServiceControl.Location = New System.Drawing.Point(120, 286)
        Me.cmdSaveServiceControl.Name = "cmdSaveServiceControl"
        Me.cmdSaveServiceControl.Text = "Save"
        '
        'cmdOpenTaskScheduler
        '
        Me.cmdOpenTaskScheduler.Location = New System.Drawing.Point(6, 332)
        Me.cmdOpenTaskScheduler.Name = "cmdOpenTaskScheduler"
        Me.cmdOpenTaskScheduler.Size = New System.Drawing.Size(140, 23)
        Me.cmdOpenTaskScheduler.Text = "Open Task Scheduler"
        '
        'Configuration_tab
        '
        Me.Configuration_tab.Controls.Add(Me.Label6)
        Me.Configuration_tab.Controls.Add(Me.txtFriendlyName)
        Me.Configuration_tab.Controls.Add(Me.Label17)
        Me.Configuration_tab.Controls.Add(Me.txtAssociatedAccountName)
        Me.Configuration_tab.Controls.Add(Me.LabelAccountID)
        Me.Configuration_tab.Controls.Add(Me.lblAssociatedAccountID)
        Me.Configuration_tab.Controls.Add(Me.LabelStationIdLocal)
        Me.Configuration_tab.Controls.Add(Me.lblLocalID)
        Me.Configuration_tab.Controls.Add(Me.LabelStationIdOnServer)
        Me.Configuration_tab.Controls.Add(Me.lblStationIDOnServer)
        Me.Configuration_tab.Controls.Add(Me.LabelRelationID)
        Me.Configuration_tab.Controls.Add(Me.lblRelationIdOnServer)
        Me.Configuration_tab.Controls.Add(Me.cmdAssociatedAccountFind)
        Me.Configuration_tab.Controls.Add(Me.cmdNewID)
        Me.Configuration_tab.Controls.Add(Me.cmdRegisterOnServer)
        Me.Configuration_tab.Controls.Add(Me.cmdReadFromServer)
        Me.Configuration_tab.Controls.Add(Me.Label33)
        Me.Configuration_tab.Controls.Add(Me.cboConfiguration)
        Me.Configuration_tab.Controls.Add(Me.Label2)
        Me.Configuration_tab.Controls.Add(Me.cboExternalIpSearcher)
        Me.Configuration_tab.Controls.Add(Me.chkAlwaysON)
        Me.Configuration_tab.Controls.Add(Me.chkFullLogMode)
        Me.Configuration_tab.Controls.Add(Me.cmdCheckConnectivity)
        Me.Configuration_tab.Controls.Add(Me.cmdSaveConfiguration)
        Me.Configuration_tab.Name = "Configuration_tab"
        Me.Configuration_tab.Text = "Configuration"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 12)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Friendly Name:"
        '
        'txtFriendlyName
        '
        Me.txtFriendlyName.Location = New System.Drawing.Point(215, 9)
        Me.txtFriendlyName.Name = "txtFriendlyName"
        Me.txtFriendlyName.Size = New System.Drawing.Size(300, 20)
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(10, 38)
        Me.Label17.Name = "Label17"
        Me.Label17.Text = "Associated Account:"
        '
        'txtAssociatedAccountName
        '
        Me.txtAssociatedAccountName.Location = New System.Drawing.Point(215, 35)
        Me.txtAssociatedAccountName.Name = "txtAssociatedAccountName"
        Me.txtAssociatedAccountName.Size = New System.Drawing.Size(300, 20)
        '
        'LabelAccountID
        '
        Me.LabelAccountID.AutoSize = True
        Me.LabelAccountID.Location = New System.Drawing.Point(10, 64)
        Me.LabelAccountID.Name = "LabelAccountID"
        Me.LabelAccountID.Text = "Account ID:"
        '
        'lblAssociatedAccountID
        '
        Me.lblAssociatedAccountID.Location = New System.Drawing.Point(215, 61)
        Me.lblAssociatedAccountID.Name = "lblAssociatedAccountID"
        Me.lblAssociatedAccountID.Size = New System.Drawing.Size(300, 20)
        '
        'LabelStationIdLocal
        '
        Me.LabelStationIdLocal.AutoSize = True
        Me.LabelStationIdLocal.Location = New System.Drawing.Point(10, 90)
        Me.LabelStationIdLocal.Name = "LabelStationIdLocal"
        Me.LabelStationIdLocal.Text = "Local Station ID:"
        '
        'lblLocalID
        '
        Me.lblLocalID.Location = New System.Drawing.Point(215, 87)
        Me.lblLocalID.Name = "lblLocalID"
        Me.lblLocalID.Size = New System.Drawing.Size(300, 20)
        '
        'LabelStationIdOnServer
        '
        Me.LabelStationIdOnServer.AutoSize = True
        Me.LabelStationIdOnServer.Location = New System.Drawing.Point(10, 116)
        Me.LabelStationIdOnServer.Name = "LabelStationIdOnServer"
        Me.LabelStationIdOnServer.Text = "Station ID on Server:"
        '
        'lblStationIDOnServer
        '
        Me.lblStationIDOnServer.Location = New System.Drawing.Point(215, 113)
        Me.lblStationIDOnServer.Name = "lblStationIDOnServer"
        Me.lblStationIDOnServer.Size = New System.Drawing.Size(300, 20)
        '
        'LabelRelationID
        '
        Me.LabelRelationID.AutoSize = True
        Me.LabelRelationID.Location = New System.Drawing.Point(10, 142)
        Me.LabelRelationID.Name = "LabelRelationID"
        Me.LabelRelationID.Text = "Relation ID on Server:"
        '
        'lblRelationIdOnServer
        '
        Me.lblRelationIdOnServer.Location = New System.Drawing.Point(215, 139)
        Me.lblRelationIdOnServer.Name = "lblRelationIdOnServer"
        Me.lblRelationIdOnServer.Size = New System.Drawing.Size(300, 20)
        '
        'cmdAssociatedAccountFind
        '
        Me.cmdAssociatedAccountFind.Location = New System.Drawing.Point(525, 33)
        Me.cmdAssociatedAccountFind.Name = "cmdAssociatedAccountFind"
        Me.cmdAssociatedAccountFind.Text = "Find..."
        '
        'cmdNewID
        '
        Me.cmdNewID.Location = New System.Drawing.Point(525, 85)
        Me.cmdNewID.Name = "cmdNewID"
        Me.cmdNewID.Text = "New ID"
        '
        'cmdRegisterOnServer
        '
        Me.cmdRegisterOnServer.Location = New System.Drawing.Point(525, 111)
        Me.cmdRegisterOnServer.Name = "cmdRegisterOnServer"
        Me.cmdRegisterOnServer.Text = "Register"
        '
        'cmdReadFromServer
        '
        Me.cmdReadFromServer.Location = New System.Drawing.Point(525, 137)
        Me.cmdReadFromServer.Name = "cmdReadFromServer"
        Me.cmdReadFromServer.Size = New System.Drawing.Size(120, 23)
        Me.cmdReadFromServer.Text = "Read From Server"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(10, 168)
        Me.Label33.Name = "Label33"
        Me.Label33.Text = "This Computer Read Interval:"
        '
        'cboConfiguration
        '
        Me.cboConfiguration.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboConfiguration.Items.AddRange(New Object() {"Every 5 Minutes", "Every 15 Minutes", "Every 30 Minutes", "Every Hour", "Every 4 Hours", "Every Day", "Every Week"})
        Me.cboConfiguration.Location = New System.Drawing.Point(215, 165)
        Me.cboConfiguration.Name = "cboConfiguration"
        Me.cboConfiguration.Size = New System.Drawing.Size(150, 21)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 194)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "External IP Searcher:"
        '
        'cboExternalIpSearcher
        '
        Me.cboExternalIpSearcher.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExternalIpSearcher.Items.AddRange(New Object() {"Opt.1", "Opt.2"})
        Me.cboExternalIpSearcher.Location = New System.Drawing.Point(215, 191)
        Me.cboExternalIpSearcher.Name = "cboExternalIpSearcher"
        Me.cboExternalIpSearcher.Size = New System.Drawing.Size(150, 21)
        '
        'chkAlwaysON
        '
        Me.chkAlwaysON.Location = New System.Drawing.Point(215, 218)
        Me.chkAlwaysON.Name = "chkAlwaysON"
        Me.chkAlwaysON.Text = "Always ON"
        '
        'chkFullLogMode
        '
        Me.chkFullLogMode.Location = New System.Drawing.Point(335, 218)
        Me.chkFullLogMode.Name = "chkFullLogMode"
        Me.chkFullLogMode.Size = New System.Drawing.Size(120, 24)
        Me.chkFullLogMode.Text = "Full Log Mode"
        '
        'cmdCheckConnectivity
        '
        Me.cmdCheckConnectivity.Location = New System.Drawing.Point(10, 250)
        Me.cmdCheckConnectivity.Name = "cmdCheckConnectivity"
        Me.cmdCheckConnectivity.Size = New System.Drawing.Size(130, 23)
        Me.cmdCheckConnectivity.Text = "Check Connectivity"
        '
        'cmdSaveConfiguration
        '
        Me.cmdSaveConfiguration.Location = New System.Drawing.Point(150, 250)
        Me.cmdSaveConfiguration.Name = "cmdSaveConfiguration"
        Me.cmdSaveConfiguration.Text = "Save"
        '
        'Task_tab
        '
        Me.Task_tab.Controls.Add(Me.cmdTasksGet)
        Me.Task_tab.Controls.Add(Me.Label35)
        Me.Task_tab.Controls.Add(Me.lstTasks)
        Me.Task_tab.Controls.Add(Me.GroupBox4)
        Me.Task_tab.Name = "Task_tab"
        Me.Task_tab.Text = "Tasks"
        '
        'cmdTasksGet
        '
        Me.cmdTasksGet.Location = New System.Drawing.Point(6, 6)
        Me.cmdTasksGet.Name = "cmdTasksGet"
        Me.cmdTasksGet.Text = "Get Tasks"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(90, 11)
        Me.Label35.Name = "Label35"
        Me.Label35.Text = "Right-click a task to run it, mark it or report it."
        '
        'lstTasks
        '
        Me.lstTasks.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ID_c, Me.DateToRun_c, Me.TaskName_c, Me.Task_c, Me.Result_c, Me.CommandType, Me.Date_Start, Me.Date_End, Me.ReportedToServer, Me.Task_Ran, Me.Seconds_To_Run})
        Me.lstTasks.ContextMenuStrip = Me.rcTaskslist
        Me.lstTasks.FullRowSelect = True
        Me.lstTasks.Location = New System.Drawing.Point(6, 36)
        Me.lstTasks.Name = "lstTasks"
        Me.lstTasks.Size = New System.Drawing.Size(978, 300)
        Me.lstTasks.View = System.Windows.Forms.View.Details
        '
        'ID_c
        '
        Me.ID_c.Text = "ID"
        '
        'DateToRun_c
        '
        Me.DateToRun_c.Text = "DateToRun"
        Me.DateToRun_c.Width = 120
        '
        'TaskName_c
        '
        Me.TaskName_c.Text = "TaskName"
        Me.TaskName_c.Width = 120
        '
        'Task_c
        '
        Me.Task_c.Text = "Task"
        Me.Task_c.Width = 200
        '
        'Result_c
        '
        Me.Result_c.Text = "Result"
        Me.Result_c.Width = 150
        '
        'CommandType
        '
        Me.CommandType.Text = "CommandType"
        '
        'Date_Start
        '
        Me.Date_Start.Text = "Date_Start"
        Me.Date_Start.Width = 120
        '
        'Date_End
        '
        Me.Date_End.Text = "Date_End"
        Me.Date_End.Width = 120
        '
        'ReportedToServer
        '
        Me.ReportedToServer.Text = "ReportedToServer"
        '
        'Task_Ran
        '
        Me.Task_Ran.Text = "Task_Ran"
        '
        'Seconds_To_Run
        '
        Me.Seconds_To_Run.Text = "Seconds_To_Run"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label41)
        Me.GroupBox4.Controls.Add(Me.txtTaskTask)
        Me.GroupBox4.Controls.Add(Me.Label37)
        Me.GroupBox4.Controls.Add(Me.txtTaskResult)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 342)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(978, 214)
        Me.GroupBox4.Text = "Selected Task"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(10, 18)
        Me.Label41.Name = "Label41"
        Me.Label41.Text = "Task:"
        '
        'txtTaskTask
        '
        Me.txtTaskTask.Location = New System.Drawing.Point(10, 36)
        Me.txtTaskTask.Multiline = True
        Me.txtTaskTask.Name = "txtTaskTask"
        Me.txtTaskTask.Size = New System.Drawing.Size(470, 170)
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(490, 18)
        Me.Label37.Name = "Label37"
        Me.Label37.Text = "Result:"
        '
        'txtTaskResult
        '
        Me.txtTaskResult.Location = New System.Drawing.Point(490, 36)
        Me.txtTaskResult.Multiline = True
        Me.txtTaskResult.Name = "txtTaskResult"
        Me.txtTaskResult.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTaskResult.Size = New System.Drawing.Size(478, 170)
        '
        'WindowsUpdates
        '
        Me.WindowsUpdates.Controls.Add(Me.TabControl2)
        Me.WindowsUpdates.Name = "WindowsUpdates"
        Me.WindowsUpdates.Text = "Windows Update"
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage1)
        Me.TabControl2.Controls.Add(Me.TabPage2)
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl2.Name = "TabControl2"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label42)
        Me.TabPage1.Controls.Add(Me.lblWindowsUpdateServiceStatus)
        Me.TabPage1.Controls.Add(Me.Label46)
        Me.TabPage1.Controls.Add(Me.lblWindowsUpdateStartMode)
        Me.TabPage1.Controls.Add(Me.Label45)
        Me.TabPage1.Controls.Add(Me.lblWindowsUpdateOption)
        Me.TabPage1.Controls.Add(Me.Label47)
        Me.TabPage1.Controls.Add(Me.lblWindowsUpdatesFromGPO)
        Me.TabPage1.Controls.Add(Me.lblGPOAutoUpdateWarning)
        Me.TabPage1.Controls.Add(Me.lblWuRebootPending)
        Me.TabPage1.Controls.Add(Me.cmdRefreshWindowsUpdate)
        Me.TabPage1.Controls.Add(Me.cmdWindowsUpdatesCheckNow)
        Me.TabPage1.Controls.Add(Me.cmdWindowsUpdatesDownload)
        Me.TabPage1.Controls.Add(Me.cmdWindowsUpdatesInstall)
        Me.TabPage1.Controls.Add(Me.cmdOpenWindowsUpdates)
        Me.TabPage1.Controls.Add(Me.GroupBox5)
        Me.TabPage1.Controls.Add(Me.GroupBox6)
        Me.TabPage1.Controls.Add(Me.GroupBox7)
        Me.TabPage1.Controls.Add(Me.TabControl3)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Text = "Windows Update"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(8, 10)
        Me.Label42.Name = "Label42"
        Me.Label42.Text = "Service Status:"
        '
        'lblWindowsUpdateServiceStatus
        '
        Me.lblWindowsUpdateServiceStatus.AutoSize = True
        Me.lblWindowsUpdateServiceStatus.Location = New System.Drawing.Point(120, 10)
        Me.lblWindowsUpdateServiceStatus.Name = "lblWindowsUpdateServiceStatus"
        Me.lblWindowsUpdateServiceStatus.Text = "N/A"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(8, 30)
        Me.Label46.Name = "Label46"
        Me.Label46.Text = "Start Mode:"
        '
        'lblWindowsUpdateStartMode
        '
        Me.lblWindowsUpdateStartMode.AutoSize = True
        Me.lblWindowsUpdateStartMode.Location = New System.Drawing.Point(120, 30)
        Me.lblWindowsUpdateStartMode.Name = "lblWindowsUpdateStartMode"
        Me.lblWindowsUpdateStartMode.Text = "N/A"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(8, 50)
        Me.Label45.Name = "Label45"
        Me.Label45.Text = "Update Option:"
        '
        'lblWindowsUpdateOption
        '
        Me.lblWindowsUpdateOption.AutoSize = True
        Me.lblWindowsUpdateOption.Location = New System.Drawing.Point(120, 50)
        Me.lblWindowsUpdateOption.Name = "lblWindowsUpdateOption"
        Me.lblWindowsUpdateOption.Text = "N/A"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(8, 70)
        Me.Label47.Name = "Label47"
        Me.Label47.Text = "From GPO:"
        '
        'lblWindowsUpdatesFromGPO
        '
        Me.lblWindowsUpdatesFromGPO.AutoSize = True
        Me.lblWindowsUpdatesFromGPO.Location = New System.Drawing.Point(120, 70)
        Me.lblWindowsUpdatesFromGPO.Name = "lblWindowsUpdatesFromGPO"
        Me.lblWindowsUpdatesFromGPO.Text = "N/A"
        '
        'lblGPOAutoUpdateWarning
        '
        Me.lblGPOAutoUpdateWarning.AutoSize = True
        Me.lblGPOAutoUpdateWarning.Location = New System.Drawing.Point(8, 90)
        Me.lblGPOAutoUpdateWarning.Name = "lblGPOAutoUpdateWarning"
        Me.lblGPOAutoUpdateWarning.Text = "N/A"
        '
        'lblWuRebootPending
        '
        Me.lblWuRebootPending.AutoSize = True
        Me.lblWuRebootPending.Location = New System.Drawing.Point(8, 110)
        Me.lblWuRebootPending.Name = "lblWuRebootPending"
        Me.lblWuRebootPending.Text = "A Reboot is Pending"
        Me.lblWuRebootPending.Visible = False
        '
        'cmdRefreshWindowsUpdate
        '
        Me.cmdRefreshWindowsUpdate.Location = New System.Drawing.Point(420, 8)
        Me.cmdRefreshWindowsUpdate.Name = "cmdRefreshWindowsUpdate"
        Me.cmdRefreshWindowsUpdate.Size = New System.Drawing.Size(130, 23)
        Me.cmdRefreshWindowsUpdate.Text = "Refresh"
        '
        'cmdWindowsUpdatesCheckNow
        '
        Me.cmdWindowsUpdatesCheckNow.Location = New System.Drawing.Point(420, 36)
        Me.cmdWindowsUpdatesCheckNow.Name = "cmdWindowsUpdatesCheckNow"
        Me.cmdWindowsUpdatesCheckNow.Size = New System.Drawing.Size(130, 23)
        Me.cmdWindowsUpdatesCheckNow.Text = "Check Now"
        '
        'cmdWindowsUpdatesDownload
        '
        Me.cmdWindowsUpdatesDownload.Location = New System.Drawing.Point(420, 64)
        Me.cmdWindowsUpdatesDownload.Name = "cmdWindowsUpdatesDownload"
        Me.cmdWindowsUpdatesDownload.Size = New System.Drawing.Size(130, 23)
        Me.cmdWindowsUpdatesDownload.Text = "Download"
        '
        'cmdWindowsUpdatesInstall
        '
        Me.cmdWindowsUpdatesInstall.Location = New System.Drawing.Point(420, 92)
        Me.cmdWindowsUpdatesInstall.Name = "cmdWindowsUpdatesInstall"
        Me.cmdWindowsUpdatesInstall.Size = New System.Drawing.Size(130, 23)
        Me.cmdWindowsUpdatesInstall.Text = "Install"
        '
        'cmdOpenWindowsUpdates
        '
        Me.cmdOpenWindowsUpdates.Location = New System.Drawing.Point(420, 120)
        Me.cmdOpenWindowsUpdates.Name = "cmdOpenWindowsUpdates"
        Me.cmdOpenWindowsUpdates.Size = New System.Drawing.Size(130, 23)
        Me.cmdOpenWindowsUpdates.Text = "Open Windows Update"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.cmdWindowsServiceEnable)
        Me.GroupBox5.Controls.Add(Me.cmdWindowsServiceDisable)
        Me.GroupBox5.Location = New System.Drawing.Point(570, 6)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(190, 56)
        Me.GroupBox5.Text = "Windows Update Service"
        '
        'cmdWindowsServiceEnable
        '
        Me.cmdWindowsServiceEnable.Location = New System.Drawing.Point(10, 22)
        Me.cmdWindowsServiceEnable.Name = "cmdWindowsServiceEnable"
        Me.cmdWindowsServiceEnable.Text = "Enable"
        '
        'cmdWindowsServiceDisable
        '
        Me.cmdWindowsServiceDisable.Location = New System.Drawing.Point(95, 22)
        Me.cmdWindowsServiceDisable.Name = "cmdWindowsServiceDisable"
        Me.cmdWindowsServiceDisable.Text = "Disable"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.cmdWindowsUpdatesAutoDownloadInstall)
        Me.GroupBox6.Location = New System.Drawing.Point(570, 68)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(190, 56)
        Me.GroupBox6.Text = "Automatic"
        '
        'cmdWindowsUpdatesAutoDownloadInstall
        '
        Me.cmdWindowsUpdatesAutoDownloadInstall.Location = New System.Drawing.Point(10, 22)
        Me.cmdWindowsUpdatesAutoDownloadInstall.Name = "cmdWindowsUpdatesAutoDownloadInstall"
        Me.cmdWindowsUpdatesAutoDownloadInstall.Size = New System.Drawing.Size(170, 23)
        Me.cmdWindowsUpdatesAutoDownloadInstall.Text = "Download and Install"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.chkWindowsupdateControlEnable)
        Me.GroupBox7.Controls.Add(Me.lblWindowsUpdateControlStatus)
        Me.GroupBox7.Controls.Add(Me.lblWindowsUpdateControlStatus2)
        Me.GroupBox7.Controls.Add(Me.lblWindowsUpdateTimerDelay)
        Me.GroupBox7.Controls.Add(Me.lblWuTimerIndicator)
        Me.GroupBox7.Controls.Add(Me.cmdWindowsUpdateSave)
        Me.GroupBox7.Location = New System.Drawing.Point(8, 150)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(960, 96)
        Me.GroupBox7.Text = "Windows Update Control"
        '
        'chkWindowsupdateControlEnable
        '
        Me.chkWindowsupdateControlEnable.Location = New System.Drawing.Point(10, 18)
        Me.chkWindowsupdateControlEnable.Name = "chkWindowsupdateControlEnable"
        Me.chkWindowsupdateControlEnable.Size = New System.Drawing.Size(180, 24)
        Me.chkWindowsupdateControlEnable.Text = "Control Windows Update"
        '
        'lblWindowsUpdateControlStatus
        '
        Me.lblWindowsUpdateControlStatus.AutoSize = True
        Me.lblWindowsUpdateControlStatus.Location = New System.Drawing.Point(200, 23)
        Me.lblWindowsUpdateControlStatus.Name = "lblWindowsUpdateControlStatus"
        Me.lblWindowsUpdateControlStatus.Text = "N/A"
        '
        'lblWindowsUpdateControlStatus2
        '
        Me.lblWindowsUpdateControlStatus2.AutoSize = True
        Me.lblWindowsUpdateControlStatus2.Location = New System.Drawing.Point(200, 43)
        Me.lblWindowsUpdateControlStatus2.Name = "lblWindowsUpdateControlStatus2"
        Me.lblWindowsUpdateControlStatus2.Text = "N/A"
        '
        'lblWindowsUpdateTimerDelay
        '
        Me.lblWindowsUpdateTimerDelay.AutoSize = True
        Me.lblWindowsUpdateTimerDelay.Location = New System.Drawing.Point(10, 48)
        Me.lblWindowsUpdateTimerDelay.Name = "lblWindowsUpdateTimerDelay"
        Me.lblWindowsUpdateTimerDelay.Text = "Delayed Check: 10"
        '
        'lblWuTimerIndicator
        '
        Me.lblWuTimerIndicator.AutoSize = True
        Me.lblWuTimerIndicator.Location = New System.Drawing.Point(10, 70)
        Me.lblWuTimerIndicator.Name = "lblWuTimerIndicator"
        Me.lblWuTimerIndicator.Text = "*"
        '
        'cmdWindowsUpdateSave
        '
        Me.cmdWindowsUpdateSave.Location = New System.Drawing.Point(870, 18)
        Me.cmdWindowsUpdateSave.Name = "cmdWindowsUpdateSave"
        Me.cmdWindowsUpdateSave.Text = "Save"
        '
        'TabControl3
        '
        Me.TabControl3.Controls.Add(Me.TabPage3)
        Me.TabControl3.Controls.Add(Me.TabPage4)
        Me.TabControl3.Location = New System.Drawing.Point(8, 252)
        Me.TabControl3.Name = "TabControl3"
        Me.TabControl3.Size = New System.Drawing.Size(960, 250)
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label56)
        Me.TabPage3.Controls.Add(Me.GroupBoxUpdatesVBS)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Text = "Last Run"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(8, 8)
        Me.Label56.Name = "Label56"
        Me.Label56.Text = "Updates run through UShort.vbs in the program folder."
        '
        'GroupBoxUpdatesVBS
        '
        Me.GroupBoxUpdatesVBS.Controls.Add(Me.Label61)
        Me.GroupBoxUpdatesVBS.Controls.Add(Me.lblWindowsUpdateLastRanOn)
        Me.GroupBoxUpdatesVBS.Controls.Add(Me.Label66)
        Me.GroupBoxUpdatesVBS.Controls.Add(Me.lblWindowsUpdateLastReboot)
        Me.GroupBoxUpdatesVBS.Controls.Add(Me.lblUpdateRestart)
        Me.GroupBoxUpdatesVBS.Location = New System.Drawing.Point(8, 30)
        Me.GroupBoxUpdatesVBS.Name = "GroupBoxUpdatesVBS"
        Me.GroupBoxUpdatesVBS.Size = New System.Drawing.Size(500, 96)
        Me.GroupBoxUpdatesVBS.Text = "Update Script"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(10, 22)
        Me.Label61.Name = "Label61"
        Me.Label61.Text = "Last Ran On:"
        '
        'lblWindowsUpdateLastRanOn
        '
        Me.lblWindowsUpdateLastRanOn.AutoSize = True
        Me.lblWindowsUpdateLastRanOn.Location = New System.Drawing.Point(120, 22)
        Me.lblWindowsUpdateLastRanOn.Name = "lblWindowsUpdateLastRanOn"
        Me.lblWindowsUpdateLastRanOn.Text = "N/A"
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(10, 44)
        Me.Label66.Name = "Label66"
        Me.Label66.Text = "Last Reboot:"
        '
        'lblWindowsUpdateLastReboot
        '
        Me.lblWindowsUpdateLastReboot.AutoSize = True
        Me.lblWindowsUpdateLastReboot.Location = New System.Drawing.Point(120, 44)
        Me.lblWindowsUpdateLastReboot.Name = "lblWindowsUpdateLastReboot"
        Me.lblWindowsUpdateLastReboot.Text = "N/A"
        '
        'lblUpdateRestart
        '
        Me.lblUpdateRestart.AutoSize = True
        Me.lblUpdateRestart.Location = New System.Drawing.Point(10, 66)
        Me.lblUpdateRestart.Name = "lblUpdateRestart"
        Me.lblUpdateRestart.Text = "N/A"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.GroupBoxDayTimeWindowsUpdate)
        Me.TabPage4.Controls.Add(Me.GroupBoxReboot)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Text = "Schedule"
        '
        'GroupBoxDayTimeWindowsUpdate
        '
        Me.GroupBoxDayTimeWindowsUpdate.Controls.Add(Me.Label48)
        Me.GroupBoxDayTimeWindowsUpdate.Controls.Add(Me.cboWindowsUpdateControlDay)
        Me.GroupBoxDayTimeWindowsUpdate.Controls.Add(Me.Label44)
        Me.GroupBoxDayTimeWindowsUpdate.Controls.Add(Me.cboWindowsUpdateControlTime)
        Me.GroupBoxDayTimeWindowsUpdate.Location = New System.Drawing.Point(8, 8)
        Me.GroupBoxDayTimeWindowsUpdate.Name = "GroupBoxDayTimeWindowsUpdate"
        Me.GroupBoxDayTimeWindowsUpdate.Size = New System.Drawing.Size(300, 84)
        Me.GroupBoxDayTimeWindowsUpdate.Text = "Update Day and Time"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(10, 24)
        Me.Label48.Name = "Label48"
        Me.Label48.Text = "Day:"
        '
        'cboWindowsUpdateControlDay
        '
        Me.cboWindowsUpdateControlDay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWindowsUpdateControlDay.Items.AddRange(New Object() {"Every Day", "Sunday", "Monday", "Tuesday", "Wednesday", "Thursday", "Friday", "Saturday"})
        Me.cboWindowsUpdateControlDay.Location = New System.Drawing.Point(100, 21)
        Me.cboWindowsUpdateControlDay.Name = "cboWindowsUpdateControlDay"
        Me.cboWindowsUpdateControlDay.Size = New System.Drawing.Size(150, 21)
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(10, 52)
        Me.Label44.Name = "Label44"
        Me.Label44.Text = "Hour:"
        '
        'cboWindowsUpdateControlTime
        '
        Me.cboWindowsUpdateControlTime.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWindowsUpdateControlTime.Items.AddRange(New Object() {"00:00", "01:00", "02:00", "03:00", "04:00", "05:00", "06:00", "07:00", "08:00", "09:00", "10:00", "11:00", "12:00", "13:00", "14:00", "15:00", "16:00", "17:00", "18:00", "19:00", "20:00", "21:00", "22:00", "23:00"})
        Me.cboWindowsUpdateControlTime.Location = New System.Drawing.Point(100, 49)
        Me.cboWindowsUpdateControlTime.Name = "cboWindowsUpdateControlTime"
        Me.cboWindowsUpdateControlTime.Size = New System.Drawing.Size(150, 21)
        '
        'GroupBoxReboot
        '
        Me.GroupBoxReboot.Controls.Add(Me.Label55)
        Me.GroupBoxReboot.Controls.Add(Me.cboWindowsUpdateRebootDay)
        Me.GroupBoxReboot.Controls.Add(Me.Label58)
        Me.GroupBoxReboot.Controls.Add(Me.cboWindowsUpdateRebootTime)
        Me.GroupBoxReboot.Controls.Add(Me.Label49)
        Me.GroupBoxReboot.Controls.Add(Me.lblRebootDateAndTime)
        Me.GroupBoxReboot.Controls.Add(Me.cmdRestartNow)
        Me.GroupBoxReboot.Location = New System.Drawing.Point(316, 8)
        Me.GroupBoxReboot.Name = "GroupBoxReboot"
        Me.GroupBoxReboot.Size = New System.Drawing.Size(400, 110)
        Me.GroupBoxReboot.Text = "Reboot"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(10, 24)
        Me.Label55.Name = "Label55"
        Me.Label55.Text = "Reboot Day:"
        '
        'cboWindowsUpdateRebootDay
        '
        Me.cboWindowsUpdateRebootDay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWindowsUpdateRebootDay.Items.AddRange(New Object() {"Sunday", "Monday", "Tuesday", "Wednesday", "Thursday", "Friday", "Saturday"})
        Me.cboWindowsUpdateRebootDay.Location = New System.Drawing.Point(100, 21)
        Me.cboWindowsUpdateRebootDay.Name = "cboWindowsUpdateRebootDay"
        Me.cboWindowsUpdateRebootDay.Size = New System.Drawing.Size(150, 21)
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(10, 52)
        Me.Label58.Name = "Label58"
        Me.Label58.Text = "Reboot Hour:"
        '
        'cboWindowsUpdateRebootTime
        '
        Me.cboWindowsUpdateRebootTime.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWindowsUpdateRebootTime.Items.AddRange(New Object() {"00:00", "01:00", "02:00", "03:00", "04:00", "05:00", "06:00", "07:00", "08:00", "09:00", "10:00", "11:00", "12:00", "13:00", "14:00", "15:00", "16:00", "17:00", "18:00", "19:00", "20:00", "21:00", "22:00", "23:00"})
        Me.cboWindowsUpdateRebootTime.Location = New System.Drawing.Point(100, 49)
        Me.cboWindowsUpdateRebootTime.Name = "cboWindowsUpdateRebootTime"
        Me.cboWindowsUpdateRebootTime.Size = New System.Drawing.Size(150, 21)
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(10, 80)
        Me.Label49.Name = "Label49"
        Me.Label49.Text = "Next Reboot:"
        '
        'lblRebootDateAndTime
        '
        Me.lblRebootDateAndTime.AutoSize = True
        Me.lblRebootDateAndTime.Location = New System.Drawing.Point(100, 80)
        Me.lblRebootDateAndTime.Name = "lblRebootDateAndTime"
        Me.lblRebootDateAndTime.Text = "N/A"
        '
        'cmdRestartNow
        '
        Me.cmdRestartNow.Location = New System.Drawing.Point(280, 19)
        Me.cmdRestartNow.Name = "cmdRestartNow"
        Me.cmdRestartNow.Size = New System.Drawing.Size(100, 23)
        Me.cmdRestartNow.Text = "Restart Now"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.chkPowerShellWindowsUpdateEnable)
        Me.TabPage2.Controls.Add(Me.GroupBoxPsUpdateOptions)
        Me.TabPage2.Controls.Add(Me.GroupBoxPsUpdateSchedule)
        Me.TabPage2.Controls.Add(Me.GroupBox10)
        Me.TabPage2.Controls.Add(Me.cmdWinUpdateViaPowerShell)
        Me.TabPage2.Controls.Add(Me.Label67)
        Me.TabPage2.Controls.Add(Me.lblCurrentProcessID)
        Me.TabPage2.Controls.Add(Me.lblHidingOrNot)
        Me.TabPage2.Controls.Add(Me.txtPowerShellUpdateResults)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Text = "PowerShell"
        '
        'chkPowerShellWindowsUpdateEnable
        '
        Me.chkPowerShellWindowsUpdateEnable.Location = New System.Drawing.Point(8, 8)
        Me.chkPowerShellWindowsUpdateEnable.Name = "chkPowerShellWindowsUpdateEnable"
        Me.chkPowerShellWindowsUpdateEnable.Size = New System.Drawing.Size(250, 24)
        Me.chkPowerShellWindowsUpdateEnable.Text = "Update Windows with PowerShell"
        '
        'GroupBoxPsUpdateOptions
        '
        Me.GroupBoxPsUpdateOptions.Controls.Add(Me.chkExecutionPolicy)
        Me.GroupBoxPsUpdateOptions.Controls.Add(Me.chkNuGet)
        Me.GroupBoxPsUpdateOptions.Controls.Add(Me.chkPSWindowsUpdate)
        Me.GroupBoxPsUpdateOptions.Controls.Add(Me.chkWindowsUpdate)
        Me.GroupBoxPsUpdateOptions.Controls.Add(Me.chkPsAutoReboot)
        Me.GroupBoxPsUpdateOptions.Controls.Add(Me.chkPsUpdateShowWindow)
        Me.GroupBoxPsUpdateOptions.Location = New System.Drawing.Point(8, 36)
        Me.GroupBoxPsUpdateOptions.Name = "GroupBoxPsUpdateOptions"
        Me.GroupBoxPsUpdateOptions.Size = New System.Drawing.Size(250, 172)
        Me.GroupBoxPsUpdateOptions.Text = "Options"
        '
        'chkExecutionPolicy
        '
        Me.chkExecutionPolicy.Location = New System.Drawing.Point(10, 20)
        Me.chkExecutionPolicy.Name = "chkExecutionPolicy"
        Me.chkExecutionPolicy.Size = New System.Drawing.Size(200, 24)
        Me.chkExecutionPolicy.Text = "Set Execution Policy"
        '
        'chkNuGet
        '
        Me.chkNuGet.Location = New System.Drawing.Point(10, 44)
        Me.chkNuGet.Name = "chkNuGet"
        Me.chkNuGet.Size = New System.Drawing.Size(200, 24)
        Me.chkNuGet.Text = "Install NuGet"
        '
        'chkPSWindowsUpdate
        '
        Me.chkPSWindowsUpdate.Location = New System.Drawing.Point(10, 68)
        Me.chkPSWindowsUpdate.Name = "chkPSWindowsUpdate"
        Me.chkPSWindowsUpdate.Size = New System.Drawing.Size(200, 24)
        Me.chkPSWindowsUpdate.Text = "Install PSWindowsUpdate"
        '
        'chkWindowsUpdate
        '
        Me.chkWindowsUpdate.Location = New System.Drawing.Point(10, 92)
        Me.chkWindowsUpdate.Name = "chkWindowsUpdate"
        Me.chkWindowsUpdate.Size = New System.Drawing.Size(200, 24)
        Me.chkWindowsUpdate.Text = "Install Windows Updates"
        '
        'chkPsAutoReboot
        '
        Me.chkPsAutoReboot.Location = New System.Drawing.Point(10, 116)
        Me.chkPsAutoReboot.Name = "chkPsAutoReboot"
        Me.chkPsAutoReboot.Size = New System.Drawing.Size(200, 24)
        Me.chkPsAutoReboot.Text = "Reboot Automatically"
        '
        'chkPsUpdateShowWindow
        '
        Me.chkPsUpdateShowWindow.Location = New System.Drawing.Point(10, 140)
        Me.chkPsUpdateShowWindow.Name = "chkPsUpdateShowWindow"
        Me.chkPsUpdateShowWindow.Size = New System.Drawing.Size(200, 24)
        Me.chkPsUpdateShowWindow.Text = "Show PowerShell Window"
        '
        'GroupBoxPsUpdateSchedule
        '
        Me.GroupBoxPsUpdateSchedule.Controls.Add(Me.Label68)
        Me.GroupBoxPsUpdateSchedule.Controls.Add(Me.chkWindowsUpdateDaySun)
        Me.GroupBoxPsUpdateSchedule.Controls.Add(Me.chkWindowsUpdateDayMon)
        Me.GroupBoxPsUpdateSchedule.Controls.Add(Me.chkWindowsUpdateDayTue)
        Me.GroupBoxPsUpdateSchedule.Controls.Add(Me.chkWindowsUpdateDayWed)
        Me.GroupBoxPsUpdateSchedule.Controls.Add(Me.chkWindowsUpdateDayThu)
        Me.GroupBoxPsUpdateSchedule.Controls.Add(Me.chkWindowsUpdateDayFri)
        Me.GroupBoxPsUpdateSchedule.Controls.Add(Me.chkWindowsUpdateDaySat)
        Me.GroupBoxPsUpdateSchedule.Controls.Add(Me.Label69)
        Me.GroupBoxPsUpdateSchedule.Controls.Add(Me.dpWindowsUpdateTime)
        Me.GroupBoxPsUpdateSchedule.Location = New System.Drawing.Point(266, 36)
        Me.GroupBoxPsUpdateSchedule.Name = "GroupBoxPsUpdateSchedule"
        Me.GroupBoxPsUpdateSchedule.Size = New System.Drawing.Size(260, 172)
        Me.GroupBoxPsUpdateSchedule.Text = "Schedule"
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(10, 20)
        Me.Label68.Name = "Label68"
        Me.Label68.Text = "Days:"
        '
        'chkWindowsUpdateDaySun
        '
        Me.chkWindowsUpdateDaySun.Location = New System.Drawing.Point(10, 38)
        Me.chkWindowsUpdateDaySun.Name = "chkWindowsUpdateDaySun"
        Me.chkWindowsUpdateDaySun.Text = "Sunday"
        '
        'chkWindowsUpdateDayMon
        '
        Me.chkWindowsUpdateDayMon.Location = New System.Drawing.Point(10, 62)
        Me.chkWindowsUpdateDayMon.Name = "chkWindowsUpdateDayMon"
        Me.chkWindowsUpdateDayMon.Text = "Monday"
        '
        'chkWindowsUpdateDayTue
        '
        Me.chkWindowsUpdateDayTue.Location = New System.Drawing.Point(10, 86)
        Me.chkWindowsUpdateDayTue.Name = "chkWindowsUpdateDayTue"
        Me.chkWindowsUpdateDayTue.Text = "Tuesday"
        '
        'chkWindowsUpdateDayWed
        '
        Me.chkWindowsUpdateDayWed.Location = New System.Drawing.Point(10, 110)
        Me.chkWindowsUpdateDayWed.Name = "chkWindowsUpdateDayWed"
        Me.chkWindowsUpdateDayWed.Text = "Wednesday"
        '
        'chkWindowsUpdateDayThu
        '
        Me.chkWindowsUpdateDayThu.Location = New System.Drawing.Point(130, 38)
        Me.chkWindowsUpdateDayThu.Name = "chkWindowsUpdateDayThu"
        Me.chkWindowsUpdateDayThu.Text = "Thursday"
        '
        'chkWindowsUpdateDayFri
        '
        Me.chkWindowsUpdateDayFri.Location = New System.Drawing.Point(130, 62)
        Me.chkWindowsUpdateDayFri.Name = "chkWindowsUpdateDayFri"
        Me.chkWindowsUpdateDayFri.Text = "Friday"
        '
        'chkWindowsUpdateDaySat
        '
        Me.chkWindowsUpdateDaySat.Location = New System.Drawing.Point(130, 86)
        Me.chkWindowsUpdateDaySat.Name = "chkWindowsUpdateDaySat"
        Me.chkWindowsUpdateDaySat.Text = "Saturday"
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(10, 143)
        Me.Label69.Name = "Label69"
        Me.Label69.Text = "Time:"
        '
        'dpWindowsUpdateTime
        '
        Me.dpWindowsUpdateTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dpWindowsUpdateTime.Location = New System.Drawing.Point(60, 140)
        Me.dpWindowsUpdateTime.Name = "dpWindowsUpdateTime"
        Me.dpWindowsUpdateTime.ShowUpDown = True
        Me.dpWindowsUpdateTime.Size = New System.Drawing.Size(100, 20)
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Label70)
        Me.GroupBox10.Controls.Add(Me.lblPsWUSeconds)
        Me.GroupBox10.Controls.Add(Me.Label72)
        Me.GroupBox10.Controls.Add(Me.lblTimeDiff)
        Me.GroupBox10.Controls.Add(Me.Label73)
        Me.GroupBox10.Controls.Add(Me.lblCounting)
        Me.GroupBox10.Controls.Add(Me.cmdPsWindowsUpdateSave)
        Me.GroupBox10.Location = New System.Drawing.Point(534, 36)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(300, 172)
        Me.GroupBox10.Text = "Check"
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(10, 24)
        Me.Label70.Name = "Label70"
        Me.Label70.Text = "Seconds to next check:"
        '
        'lblPsWUSeconds
        '
        Me.lblPsWUSeconds.AutoSize = True
        Me.lblPsWUSeconds.Location = New System.Drawing.Point(195, 24)
        Me.lblPsWUSeconds.Name = "lblPsWUSeconds"
        Me.lblPsWUSeconds.Text = "N/A"
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(10, 46)
        Me.Label72.Name = "Label72"
        Me.Label72.Text = "Seconds past update time:"
        '
        'lblTimeDiff
        '
        Me.lblTimeDiff.AutoSize = True
        Me.lblTimeDiff.Location = New System.Drawing.Point(195, 46)
        Me.lblTimeDiff.Name = "lblTimeDiff"
        Me.lblTimeDiff.Text = "N/A"
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(10, 68)
        Me.Label73.Name = "Label73"
        Me.Label73.Text = "Update time passed:"
        '
        'lblCounting
        '
        Me.lblCounting.AutoSize = True
        Me.lblCounting.Location = New System.Drawing.Point(195, 68)
        Me.lblCounting.Name = "lblCounting"
        Me.lblCounting.Text = "N/A"
        '
        'cmdPsWindowsUpdateSave
        '
        Me.cmdPsWindowsUpdateSave.Location = New System.Drawing.Point(10, 100)
        Me.cmdPsWindowsUpdateSave.Name = "cmdPsWindowsUpdateSave"
        Me.cmdPsWindowsUpdateSave.Text = "Save"
        '
        'cmdWinUpdateViaPowerShell
        '
        Me.cmdWinUpdateViaPowerShell.Location = New System.Drawing.Point(8, 216)
        Me.cmdWinUpdateViaPowerShell.Name = "cmdWinUpdateViaPowerShell"
        Me.cmdWinUpdateViaPowerShell.Size = New System.Drawing.Size(100, 23)
        Me.cmdWinUpdateViaPowerShell.Text = "Update Now"
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(120, 221)
        Me.Label67.Name = "Label67"
        Me.Label67.Text = "PowerShell Process ID:"
        '
        'lblCurrentProcessID
        '
        Me.lblCurrentProcessID.AutoSize = True
        Me.lblCurrentProcessID.Location = New System.Drawing.Point(280, 221)
        Me.lblCurrentProcessID.Name = "lblCurrentProcessID"
        Me.lblCurrentProcessID.Text = "-1"
        '
        'lblHidingOrNot
        '
        Me.lblHidingOrNot.AutoSize = True
        Me.lblHidingOrNot.Location = New System.Drawing.Point(340, 221)
        Me.lblHidingOrNot.Name = "lblHidingOrNot"
        Me.lblHidingOrNot.Text = "N/A"
        '
        'txtPowerShellUpdateResults
        '
        Me.txtPowerShellUpdateResults.Location = New System.Drawing.Point(8, 246)
        Me.txtPowerShellUpdateResults.Multiline = True
        Me.txtPowerShellUpdateResults.Name = "txtPowerShellUpdateResults"
        Me.txtPowerShellUpdateResults.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPowerShellUpdateResults.Size = New System.Drawing.Size(960, 280)
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.chkSfc)
        Me.TabPage5.Controls.Add(Me.lblSfcTimer)
        Me.TabPage5.Controls.Add(Me.GroupBoxSfc)
        Me.TabPage5.Controls.Add(Me.cmdSfcSave)
        Me.TabPage5.Controls.Add(Me.cmdSfcLoadSettings)
        Me.TabPage5.Controls.Add(Me.Label104)
        Me.TabPage5.Controls.Add(Me.lblSfcLastRun)
        Me.TabPage5.Controls.Add(Me.Label102)
        Me.TabPage5.Controls.Add(Me.lblSfcProcessID)
        Me.TabPage5.Controls.Add(Me.cmdSfcScanNow)
        Me.TabPage5.Controls.Add(Me.cmdSfcKill)
        Me.TabPage5.Controls.Add(Me.cmdSfcReloadLog)
        Me.TabPage5.Controls.Add(Me.Sfc_Wait)
        Me.TabPage5.Controls.Add(Me.PictureBoxSfcWait)
        Me.TabPage5.Controls.Add(Me.txtSfcResult)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Text = "SFC Scan"
        '
        'chkSfc
        '
        Me.chkSfc.Location = New System.Drawing.Point(8, 8)
        Me.chkSfc.Name = "chkSfc"
        Me.chkSfc.Text = "Run SFC Daily"
        '
        'lblSfcTimer
        '
        Me.lblSfcTimer.AutoSize = True
        Me.lblSfcTimer.Location = New System.Drawing.Point(120, 13)
        Me.lblSfcTimer.Name = "lblSfcTimer"
        Me.lblSfcTimer.Text = "Not Running"
        '
        'GroupBoxSfc
        '
        Me.GroupBoxSfc.Controls.Add(Me.Label106)
        Me.GroupBoxSfc.Controls.Add(Me.cboSfc_Hour)
        Me.GroupBoxSfc.Controls.Add(Me.Label105)
        Me.GroupBoxSfc.Controls.Add(Me.cboSfc_Minute)
        Me.GroupBoxSfc.Location = New System.Drawing.Point(8, 36)
        Me.GroupBoxSfc.Name = "GroupBoxSfc"
        Me.GroupBoxSfc.Size = New System.Drawing.Size(250, 56)
        Me.GroupBoxSfc.Text = "Daily Scan Time"
        '
        'Label106
        '
        Me.Label106.AutoSize = True
        Me.Label106.Location = New System.Drawing.Point(10, 25)
        Me.Label106.Name = "Label106"
        Me.Label106.Text = "Hour:"
        '
        'cboSfc_Hour
        '
        Me.cboSfc_Hour.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSfc_Hour.Items.AddRange(New Object() {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23"})
        Me.cboSfc_Hour.Location = New System.Drawing.Point(55, 21)
        Me.cboSfc_Hour.Name = "cboSfc_Hour"
        Me.cboSfc_Hour.Size = New System.Drawing.Size(50, 21)
        '
        'Label105
        '
        Me.Label105.AutoSize = True
        Me.Label105.Location = New System.Drawing.Point(120, 25)
        Me.Label105.Name = "Label105"
        Me.Label105.Text = "Minute:"
        '
        'cboSfc_Minute
        '
        Me.cboSfc_Minute.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSfc_Minute.Items.AddRange(New Object() {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31", "32", "33", "34", "35", "36", "37", "38", "39", "40", "41", "42", "43", "44", "45", "46", "47", "48", "49", "50", "51", "52", "53", "54", "55", "56", "57", "58", "59"})
        Me.cboSfc_Minute.Location = New System.Drawing.Point(175, 21)
        Me.cboSfc_Minute.Name = "cboSfc_Minute"
        Me.cboSfc_Minute.Size = New System.Drawing.Size(50, 21)
        '
        'cmdSfcSave
        '
        Me.cmdSfcSave.Location = New System.Drawing.Point(270, 40)
        Me.cmdSfcSave.Name = "cmdSfcSave"
        Me.cmdSfcSave.Text = "Save"
        '
        'cmdSfcLoadSettings
        '
        Me.cmdSfcLoadSettings.Location = New System.Drawing.Point(350, 40)
        Me.cmdSfcLoadSettings.Name = "cmdSfcLoadSettings"
        Me.cmdSfcLoadSettings.Size = New System.Drawing.Size(90, 23)
        Me.cmdSfcLoadSettings.Text = "Load Settings"
        '
        'Label104
        '
        Me.Label104.AutoSize = True
        Me.Label104.Location = New System.Drawing.Point(8, 100)
        Me.Label104.Name = "Label104"
        Me.Label104.Text = "Last Run (UTC):"
        '
        'lblSfcLastRun
        '
        Me.lblSfcLastRun.AutoSize = True
        Me.lblSfcLastRun.Location = New System.Drawing.Point(120, 100)
        Me.lblSfcLastRun.Name = "lblSfcLastRun"
        Me.lblSfcLastRun.Text = "N/A"
        '
        'Label102
        '
        Me.Label102.AutoSize = True
        Me.Label102.Location = New System.Drawing.Point(8, 120)
        Me.Label102.Name = "Label102"
        Me.Label102.Text = "Process ID:"
        '
        'lblSfcProcessID
        '
        Me.lblSfcProcessID.AutoSize = True
        Me.lblSfcProcessID.Location = New System.Drawing.Point(120, 120)
        Me.lblSfcProcessID.Name = "lblSfcProcessID"
        Me.lblSfcProcessID.Text = "N/A"
        '
        'cmdSfcScanNow
        '
        Me.cmdSfcScanNow.Location = New System.Drawing.Point(8, 144)
        Me.cmdSfcScanNow.Name = "cmdSfcScanNow"
        Me.cmdSfcScanNow.Text = "Scan Now"
        '
        'cmdSfcKill
        '
        Me.cmdSfcKill.Location = New System.Drawing.Point(90, 144)
        Me.cmdSfcKill.Name = "cmdSfcKill"
        Me.cmdSfcKill.Text = "Kill"
        '
        'cmdSfcReloadLog
        '
        Me.cmdSfcReloadLog.Location = New System.Drawing.Point(172, 144)
        Me.cmdSfcReloadLog.Name = "cmdSfcReloadLog"
        Me.cmdSfcReloadLog.Text = "Reload Log"
        '
        'Sfc_Wait
        '
        Me.Sfc_Wait.Image = CType(resources.GetObject("Sfc_Wait.Image"), System.Drawing.Image)
        Me.Sfc_Wait.Location = New System.Drawing.Point(260, 140)
        Me.Sfc_Wait.Name = "Sfc_Wait"
        Me.Sfc_Wait.Size = New System.Drawing.Size(32, 32)
        Me.Sfc_Wait.Visible = False
        '
        'PictureBoxSfcWait
        '
        Me.PictureBoxSfcWait.Image = CType(resources.GetObject("PictureBoxSfcWait.Image"), System.Drawing.Image)
        Me.PictureBoxSfcWait.Location = New System.Drawing.Point(300, 140)
        Me.PictureBoxSfcWait.Name = "PictureBoxSfcWait"
        Me.PictureBoxSfcWait.Size = New System.Drawing.Size(32, 32)
        '
        'txtSfcResult
        '
        Me.txtSfcResult.Location = New System.Drawing.Point(8, 180)
        Me.txtSfcResult.Multiline = True
        Me.txtSfcResult.Name = "txtSfcResult"
        Me.txtSfcResult.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSfcResult.Size = New System.Drawing.Size(976, 376)
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel4, Me.lblDateTime, Me.ToolStripStatusLabel3, Me.ToolStripStatusLabel6, Me.lblSecondsToReport, Me.ToolStripStatusLabel5, Me.ToolStripStatusLabel7, Me.lblServiceStatusStrip, Me.ToolStripStatusLabel8, Me.lblHttp, Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2, Me.lblRunningElevated, Me.lblAssociatedAccountSpliter, Me.lblAssociatedAccountWarning, Me.lblBackColor, Me.lblStatus})
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'ToolStripStatusLabel4
        '
        Me.ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        Me.ToolStripStatusLabel4.Text = "UTC:"
        '
        'lblDateTime
        '
        Me.lblDateTime.Name = "lblDateTime"
        Me.lblDateTime.Text = "0000/00/00 00:00:00"
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Text = "|"
        '
        'ToolStripStatusLabel6
        '
        Me.ToolStripStatusLabel6.Name = "ToolStripStatusLabel6"
        Me.ToolStripStatusLabel6.Text = "Report In:"
        '
        'lblSecondsToReport
        '
        Me.lblSecondsToReport.Name = "lblSecondsToReport"
        Me.lblSecondsToReport.Text = "600"
        '
        'ToolStripStatusLabel5
        '
        Me.ToolStripStatusLabel5.Name = "ToolStripStatusLabel5"
        Me.ToolStripStatusLabel5.Text = "|"
        '
        'ToolStripStatusLabel7
        '
        Me.ToolStripStatusLabel7.Name = "ToolStripStatusLabel7"
        Me.ToolStripStatusLabel7.Text = "Service:"
        '
        'lblServiceStatusStrip
        '
        Me.lblServiceStatusStrip.Name = "lblServiceStatusStrip"
        Me.lblServiceStatusStrip.Text = "N/A"
        '
        'ToolStripStatusLabel8
        '
        Me.ToolStripStatusLabel8.Name = "ToolStripStatusLabel8"
        Me.ToolStripStatusLabel8.Text = "|"
        '
        'lblHttp
        '
        Me.lblHttp.Name = "lblHttp"
        Me.lblHttp.Text = "http"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Text = "|"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Text = "Elevated:"
        '
        'lblRunningElevated
        '
        Me.lblRunningElevated.Name = "lblRunningElevated"
        Me.lblRunningElevated.Text = "False"
        '
        'lblAssociatedAccountSpliter
        '
        Me.lblAssociatedAccountSpliter.Name = "lblAssociatedAccountSpliter"
        Me.lblAssociatedAccountSpliter.Text = "|"
        '
        'lblAssociatedAccountWarning
        '
        Me.lblAssociatedAccountWarning.Name = "lblAssociatedAccountWarning"
        Me.lblAssociatedAccountWarning.Text = "No Associated Account"
        '
        'lblBackColor
        '
        Me.lblBackColor.Name = "lblBackColor"
        Me.lblBackColor.Text = "|"
        '
        'lblStatus
        '
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Text = "Ready"
        '
        'rcPrintersList
        '
        Me.rcPrintersList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RefreshToolStripMenuItem})
        Me.rcPrintersList.Name = "rcPrintersList"
        '
        'RefreshToolStripMenuItem
        '
        Me.RefreshToolStripMenuItem.Name = "RefreshToolStripMenuItem"
        Me.RefreshToolStripMenuItem.Text = "Refresh"
        '
        'rcInternetSpeed
        '
        Me.rcInternetSpeed.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TestInternetSpeedNowToolStripMenuItem})
        Me.rcInternetSpeed.Name = "rcInternetSpeed"
        '
        'TestInternetSpeedNowToolStripMenuItem
        '
        Me.TestInternetSpeedNowToolStripMenuItem.Name = "TestInternetSpeedNowToolStripMenuItem"
        Me.TestInternetSpeedNowToolStripMenuItem.Text = "Test Internet Speed Now"
        '
        'rcTaskslist
        '
        Me.rcTaskslist.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RunTaskNowToolStripMenuItem, Me.ToolStripMenuItem1, Me.MarkAsRanToolStripMenuItem, Me.MarkAsNotRanToolStripMenuItem, Me.ToolStripMenuItem2, Me.ReportToServerToolStripMenuItem})
        Me.rcTaskslist.Name = "rcTaskslist"
        '
        'RunTaskNowToolStripMenuItem
        '
        Me.RunTaskNowToolStripMenuItem.Name = "RunTaskNowToolStripMenuItem"
        Me.RunTaskNowToolStripMenuItem.Text = "Run Task Now"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        '
        'MarkAsRanToolStripMenuItem
        '
        Me.MarkAsRanToolStripMenuItem.Name = "MarkAsRanToolStripMenuItem"
        Me.MarkAsRanToolStripMenuItem.Text = "Mark As Ran"
        '
        'MarkAsNotRanToolStripMenuItem
        '
        Me.MarkAsNotRanToolStripMenuItem.Name = "MarkAsNotRanToolStripMenuItem"
        Me.MarkAsNotRanToolStripMenuItem.Text = "Mark As Not Ran"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        '
        'ReportToServerToolStripMenuItem
        '
        Me.ReportToServerToolStripMenuItem.Name = "ReportToServerToolStripMenuItem"
        Me.ReportToServerToolStripMenuItem.Text = "Report To Server"
        '
        'TimerTime
        '
        Me.TimerTime.Enabled = True
        Me.TimerTime.Interval = 1000
        '
        'TimerService
        '
        Me.TimerService.Enabled = True
        Me.TimerService.Interval = 1000
        '
        'TimerReport
        '
        Me.TimerReport.Interval = 1000
        '
        'TimerWindowsUpdateReadStatus
        '
        Me.TimerWindowsUpdateReadStatus.Enabled = True
        Me.TimerWindowsUpdateReadStatus.Interval = 60000
        '
        'TimerWindowsUpdateControl
        '
        Me.TimerWindowsUpdateControl.Interval = 1000
        '
        'TimerRebootRequired
        '
        Me.TimerRebootRequired.Enabled = True
        Me.TimerRebootRequired.Interval = 60000
        '
        'TimerProtocol
        '
        Me.TimerProtocol.Enabled = True
        Me.TimerProtocol.Interval = 60000
        '
        'TimerWindowsUpdatesPowerShell
        '
        Me.TimerWindowsUpdatesPowerShell.Enabled = True
        Me.TimerWindowsUpdatesPowerShell.Interval = 1000
        '
        'TimerShowPowerShellUpdateWindow
        '
        Me.TimerShowPowerShellUpdateWindow.Interval = 1000
        '
        'TimerSfc
        '
        Me.TimerSfc.Enabled = True
        Me.TimerSfc.Interval = 1000
        '
        'TimerTasks
        '
        Me.TimerTasks.Enabled = True
        Me.TimerTasks.Interval = 1000
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 640)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMain"
        Me.Text = "PCToSugar"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdLoad As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdReportToServer As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdUpdate As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ViewProgramLogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewErrorLogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents This_Computer As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblOperatingSystem As System.Windows.Forms.TextBox
    Friend WithEvents lblOsVersion As System.Windows.Forms.TextBox
    Friend WithEvents lblSystemType As System.Windows.Forms.TextBox
    Friend WithEvents lblOfficeVersion As System.Windows.Forms.TextBox
    Friend WithEvents lblOfficeKey As System.Windows.Forms.TextBox
    Friend WithEvents lblOfficeArcitecture As System.Windows.Forms.Label
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents WindowsKeyLabel As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents lblUpTime As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents lblUpTimeInSeconds As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblFreeMemory As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblTotalMemory As System.Windows.Forms.Label
    Friend WithEvents lblCpuSpeed As System.Windows.Forms.Label
    Friend WithEvents lblComputerName As System.Windows.Forms.Label
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents lblCpuIdentifier As System.Windows.Forms.Label
    Friend WithEvents lblCpuName As System.Windows.Forms.Label
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents lblComputerModel As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents lblManufacturer As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblInternetSpeed As System.Windows.Forms.TextBox
    Friend WithEvents lblISP As System.Windows.Forms.TextBox
    Friend WithEvents lblIspCity As System.Windows.Forms.TextBox
    Friend WithEvents Label_InternetSpeed As System.Windows.Forms.Label
    Friend WithEvents lblIpAddresses As System.Windows.Forms.TextBox
    Friend WithEvents lblExternalIP As System.Windows.Forms.TextBox
    Friend WithEvents Label112 As System.Windows.Forms.Label
    Friend WithEvents Label111 As System.Windows.Forms.Label
    Friend WithEvents lblGetExternalIP As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lstPrinters As System.Windows.Forms.ListView
    Friend WithEvents Printer_Name As System.Windows.Forms.ColumnHeader
    Friend WithEvents Printer_Port As System.Windows.Forms.ColumnHeader
    Friend WithEvents Hard_Drives As System.Windows.Forms.TabPage
    Friend WithEvents lblClearTempAndIE As System.Windows.Forms.Label
    Friend WithEvents cmdRefreshHardDrives As System.Windows.Forms.Button
    Friend WithEvents Label103 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdManual As System.Windows.Forms.Button
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents txtHardDrivesMinimum As System.Windows.Forms.TextBox
    Friend WithEvents rbHardDrivesFindManual As System.Windows.Forms.RadioButton
    Friend WithEvents rbHardDrivesFindAuto As System.Windows.Forms.RadioButton
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
End Class
