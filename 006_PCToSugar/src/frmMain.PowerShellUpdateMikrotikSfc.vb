' Runs PowerShell scripts and `sfc /scannow` on worker threads while the UI thread waits in a
' `DoEvents` loop. It also decides once per weekday when a scheduled PowerShell Windows update is
' due, stores and finds Mikrotik router credentials, and issues a new unique station ID. The
' PowerShell path hands its script, window choice, output, errors and process ID across threads
' through the `msPowerShell*`, `mbPowerShellNoWindow` and `miCurrentProcessID` fields, so they
' must be set before the worker starts and read only after it ends. The sfc worker publishes
' `miSfcProcessID` and `mbSfcScanIsRunning`. `TimerSfc` reads them to show progress and enable the
' kill button.
Option Explicit On
Option Strict On
Imports System
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Security
Imports System.Security.Principal
Imports Microsoft.Win32
Imports System.Net
Imports System.Net.Mail
Imports System.Data.SqlClient
Imports System.Data.SqlDbType
Imports System.Management
Imports System.CodeDom.Compiler

Partial Public Class frmMain
  Inherits Form

#Region "RunPowerShellScriptAndReturnResult"
  ''' <summary>
  ''' Blocks the caller, but not the message loop, until powershell.exe exits, then returns its
  ''' output and error text through the ByRef arguments. Returns False only when both output and
  ''' error text are non-empty, or when an exception is caught here. Empty output with errors still
  ''' counts as success.
  ''' </summary>
  Private Function RunPowerShellScriptAndReturnResult(ByVal sScriptStringOrFile As String, ByRef sReturnResult As String, ByRef sReturnErrors As String) As Boolean
    Dim bReturnValue As Boolean

    Try
      sReturnResult = ""
      sReturnErrors = ""

      ' The module fields are the only channel to `RunAndReturn`, so they are cleared and filled
      ' before the thread starts, otherwise the worker could see the previous run's script.
      msPowerShellResult = ""
      msPowerShellError = ""
      msPowerShellScript = sScriptStringOrFile
      ' The window is hidden unless the user ticked the show-window option.
      mbPowerShellNoWindow = chkPsUpdateShowWindow.Checked = False

      Dim trd As New Threading.Thread(AddressOf RunAndReturn)
      trd.Start()

      ' Busy-waits on the UI thread; `DoEvents` keeps the form painting and timers ticking while
      ' the script runs.
      While (trd.IsAlive)
        mbPowerShellWindowsIsRunning = True
        My.Application.DoEvents()
      End While
      mbPowerShellWindowsIsRunning = False
      sReturnResult = msPowerShellResult
      sReturnErrors = msPowerShellError

      If sReturnResult = "" And sReturnErrors = "" Then
        bReturnValue = True
      ElseIf sReturnResult = "" Then
        bReturnValue = True
      ElseIf sReturnErrors <> "" Then
        bReturnValue = False
      Else
        bReturnValue = True
      End If
    Catch ex As Exception
      WriteToErrorLog(msModuleName, "RunPowerShellScriptAndReturnResult", ex.Message, Erl)
    End Try
    Return bReturnValue
  End Function

  ''' <summary>
  ''' Worker-thread body for `RunPowerShellScriptAndReturnResult`. `msPowerShellScript` is passed as
  ''' the raw argument line to powershell.exe, so it may be a command string or a `-File` style
  ''' argument.
  ''' </summary>
  Private Sub RunAndReturn()

    Try
      ' Starts the timer that copies `miCurrentProcessID` into the label used by
      ' `chkPsUpdateShowWindow_Click`.
      TimerShowPowerShellUpdateWindow.Enabled = True
      Using ProcessWithArgs As New Process()
        ProcessWithArgs.StartInfo.FileName = "powershell.exe"
        ProcessWithArgs.StartInfo.Arguments = msPowerShellScript
        ProcessWithArgs.StartInfo.RedirectStandardOutput = True
        ProcessWithArgs.StartInfo.RedirectStandardError = True
        ProcessWithArgs.StartInfo.UseShellExecute = False
        ProcessWithArgs.StartInfo.CreateNoWindow = mbPowerShellNoWindow
        ProcessWithArgs.StartInfo.WindowStyle = ProcessWindowStyle.Minimized
        ProcessWithArgs.Start()
        ' Published so the UI can find the PowerShell window to unhide it.
        miCurrentProcessID = ProcessWithArgs.Id
        ' The error stream is read while the output is, so a script that writes much to it
        ' does not fill its pipe and wait there forever.
        Dim tErrors As Threading.Tasks.Task(Of String) = ProcessWithArgs.StandardError.ReadToEndAsync()
        ' `ReadToEnd` returns only when the process closes its output, so this line is where the
        ' worker waits for the script to finish.
        msPowerShellResult = ProcessWithArgs.StandardOutput.ReadToEnd()
        msPowerShellError = tErrors.Result
      End Using
    Catch ex As Exception
      ' A failure to start or read is reported as error text, just like script errors.
      msPowerShellError = ex.Message
    End Try
  End Sub

#End Region

#Region "PowerShell Windows Update Control"

  Private Sub cmdWinUpdateViaPowerShell_Click(sender As Object, e As EventArgs) Handles cmdWinUpdateViaPowerShell.Click
    RunWindowsUpdatesUsingPowerShell(False)
  End Sub

  ''' <summary>
  ''' Counts `miPowerShellWindowsUpdateSeconds` down on each tick and resets it to 4 at zero. The
  ''' schedule is therefore checked once every four ticks, and a run is skipped while one is already
  ''' in progress.
  ''' </summary>
  Private Sub TimerWindowsUpdatesPowerShell_Tick(sender As Object, e As EventArgs) Handles TimerWindowsUpdatesPowerShell.Tick
    Try
      If chkPowerShellWindowsUpdateEnable.Checked Then
        miPowerShellWindowsUpdateSeconds -= 1
        lblPsWUSeconds.Text = CStr(miPowerShellWindowsUpdateSeconds)
        If miPowerShellWindowsUpdateSeconds <= 0 Then
          miPowerShellWindowsUpdateSeconds = 4
          If ItIsTimeToUpdate() = True Then
            If mbPowerShellUpdateIsRunning = True Then
              ' Do nothing
            Else
              RunWindowsUpdatesUsingPowerShell(True)
            End If
          End If
        End If
      End If
    Catch ex As Exception
      WriteToErrorLog(msModuleName, "TimerWindowsUpdatesPowerShell_Tick", ex.Message, Erl)
    End Try
  End Sub

  ''' <summary>
  ''' True only on a ticked weekday and only when the current time is 1 to 4 whole seconds past the
  ''' configured time. For example, with 03:00:00 configured, a check at 03:00:02 gives a difference
  ''' of 2 and returns True, but 03:00:06 gives 6 and returns False. The narrow window keeps the
  ''' update from starting again on later checks the same day.
  ''' </summary>
  Private Function ItIsTimeToUpdate() As Boolean
    Dim bReturnValue As Boolean
    Try
      bReturnValue = False
      ' Is this a day where we update
      Dim bThisDayIsSet As Boolean = False
      Select Case Now.DayOfWeek
        Case DayOfWeek.Monday
          If chkWindowsUpdateDayMon.Checked = True Then
            bThisDayIsSet = True
          End If
        Case DayOfWeek.Tuesday
          If chkWindowsUpdateDayTue.Checked = True Then
            bThisDayIsSet = True
          End If
        Case DayOfWeek.Wednesday
          If chkWindowsUpdateDayWed.Checked = True Then
            bThisDayIsSet = True
          End If
        Case DayOfWeek.Thursday
          If chkWindowsUpdateDayThu.Checked = True Then
            bThisDayIsSet = True
          End If
        Case DayOfWeek.Friday
          If chkWindowsUpdateDayFri.Checked = True Then
            bThisDayIsSet = True
          End If
        Case DayOfWeek.Saturday
          If chkWindowsUpdateDaySat.Checked = True Then
            bThisDayIsSet = True
          End If
        Case DayOfWeek.Sunday
          If chkWindowsUpdateDaySun.Checked = True Then
            bThisDayIsSet = True
          End If
      End Select
      If bThisDayIsSet = True Then
        ' We should run the scheduler
        Dim dtThisDaysUpdateTime As DateTime = DateSerial(Now.Year, Now.Month, Now.Date.Day) + dpWindowsUpdateTime.Value.TimeOfDay
        ' The labels show the signed seconds since today's update time and whether that time has
        ' passed, for monitoring.
        lblTimeDiff.Text = CStr(DateDiff(DateInterval.Second, dtThisDaysUpdateTime, Now))
        If Now > dtThisDaysUpdateTime Then
          lblCounting.Text = "Yes"
          If DateDiff(DateInterval.Second, dtThisDaysUpdateTime, Now) > 0 And DateDiff(DateInterval.Second, dtThisDaysUpdateTime, Now) < 5 Then
            bReturnValue = True
          End If
        Else
          lblCounting.Text = "No"
        End If
      End If
    Catch ex As Exception
      WriteToErrorLog(msModuleName, "ItIsTimeToUpdate", ex.Message, Erl)
    End Try
    Return bReturnValue
  End Function

  Private Sub chkWindowsupdateControlEnable_Click(sender As Object, e As EventArgs) Handles chkWindowsupdateControlEnable.Click
    If chkWindowsupdateControlEnable.Checked() = True Then
      ' Jumps to the second tab when the control is switched on.
      TabControl3.SelectedIndex = 1
    End If
  End Sub

  Private Sub chkPsUpdateShowWindow_Click(sender As Object, e As EventArgs) Handles chkPsUpdateShowWindow.Click
    Try
      ' The PID comes from the label filled by `TimerShowPowerShellUpdateWindow_Tick`. The default
      ' of -1 stands for a missing value, so the `> 0` test skips the case where no process has
      ' started.
      Dim iNewCurrentPid As Integer = CInt(MakeZeroIfNull(Me.lblCurrentProcessID.Text, -1))
      If Me.chkPsUpdateShowWindow.Checked() = True Then
        If iNewCurrentPid > 0 Then
          Dim proc As Process = Process.GetProcessById(iNewCurrentPid)
          proc.StartInfo.CreateNoWindow = True
          ' Restores the window and then unhides it, so a window started hidden by `RunAndReturn`
          ' becomes visible while the script is still running.
          Set_WAPP_State(iNewCurrentPid, wapp_State.wapp_NORMAL)
          Set_WAPP_State(iNewCurrentPid, wapp_State.wapp_UNHIDE)
        End If
      End If
    Catch ex As Exception
      WriteToErrorLog(msModuleName, "chkPsUpdateShowWindow_Click", ex.Message, Erl)
    End Try
  End Sub

  Private Sub TimerShowPowerShellUpdateWindow_Tick(sender As Object, e As EventArgs) Handles TimerShowPowerShellUpdateWindow.Tick
    Try
      ' The label is the UI-thread copy of the PID written by the worker thread.
      Me.lblCurrentProcessID.Text = CStr(miCurrentProcessID)
      Dim iNewCurrentPid As Integer = CInt(MakeZeroIfNull(Me.lblCurrentProcessID.Text, -1))
      If iNewCurrentPid > 0 Then
      End If
    Catch ex As Exception
      WriteToErrorLog(msModuleName, "TimerShowPowerShellUpdateWindow_Tick", ex.Message, Erl)
    End Try
  End Sub

  Private Sub chkPowerShellWindowsUpdateEnable_CheckedChanged(sender As Object, e As EventArgs) Handles chkPowerShellWindowsUpdateEnable.CheckedChanged
    ' All PowerShell update controls follow the master checkbox.
    Me.GroupBoxPsUpdateOptions.Enabled = chkPowerShellWindowsUpdateEnable.Checked
    Me.GroupBoxPsUpdateSchedule.Enabled = chkPowerShellWindowsUpdateEnable.Checked
    Me.txtPowerShellUpdateResults.Enabled = chkPowerShellWindowsUpdateEnable.Checked
    Me.cmdWinUpdateViaPowerShell.Enabled = chkPowerShellWindowsUpdateEnable.Checked
  End Sub
  ''' <summary>
  ''' Persists every PowerShell update option to the `PsWindowsUpdate` INI section. The update time
  ''' is saved as a time-of-day string only, with no date.
  ''' </summary>
  Private Sub SavePsWindowsUpdate()
    Try
      WriteIni(gsIniFileName, "PsWindowsUpdate", "chkPowerShellWindowsUpdateEnable", CStr(chkPowerShellWindowsUpdateEnable.Checked))
      WriteIni(gsIniFileName, "PsWindowsUpdate", "chkPsAutoReboot", CStr(chkPsAutoReboot.Checked))
      WriteIni(gsIniFileName, "PsWindowsUpdate", "chkPsUpdateShowWindow", CStr(chkPsUpdateShowWindow.Checked))
      WriteIni(gsIniFileName, "PsWindowsUpdate", "chkExecutionPolicy", CStr(chkExecutionPolicy.Checked))
      WriteIni(gsIniFileName, "PsWindowsUpdate", "chkNuGet", CStr(chkNuGet.Checked))
      WriteIni(gsIniFileName, "PsWindowsUpdate", "chkPSWindowsUpdate", CStr(chkPSWindowsUpdate.Checked))
      WriteIni(gsIniFileName, "PsWindowsUpdate", "chkWindowsUpdate", CStr(chkWindowsUpdate.Checked))
      WriteIni(gsIniFileName, "PsWindowsUpdate", "chkWindowsUpdateDayMon", CStr(chkWindowsUpdateDayMon.Checked))
      WriteIni(gsIniFileName, "PsWindowsUpdate", "chkWindowsUpdateDayTue", CStr(chkWindowsUpdateDayTue.Checked))
      WriteIni(gsIniFileName, "PsWindowsUpdate", "chkWindowsUpdateDayWed", CStr(chkWindowsUpdateDayWed.Checked))
      WriteIni(gsIniFileName, "PsWindowsUpdate", "chkWindowsUpdateDayThu", CStr(chkWindowsUpdateDayThu.Checked))
      WriteIni(gsIniFileName, "PsWindowsUpdate", "chkWindowsUpdateDayFri", CStr(chkWindowsUpdateDayFri.Checked))
      WriteIni(gsIniFileName, "PsWindowsUpdate", "chkWindowsUpdateDaySat", CStr(chkWindowsUpdateDaySat.Checked))
      WriteIni(gsIniFileName, "PsWindowsUpdate", "chkWindowsUpdateDaySun", CStr(chkWindowsUpdateDaySun.Checked))
      WriteIni(gsIniFileName, "PsWindowsUpdate", "dpWindowsUpdateTime", dpWindowsUpdateTime.Value.TimeOfDay.ToString)
      SetStatus("Ps Windows Update Settings Saved", Nothing)
    Catch ex As Exception
      WriteToErrorLog(msModuleName, "SavePsWindowsUpdate", ex.Message, Erl)
    End Try
  End Sub
  Private Sub cmdPsWindowsUpdateSave_Click(sender As Object, e As EventArgs) Handles cmdPsWindowsUpdateSave.Click
    SavePsWindowsUpdate()
  End Sub

#End Region

#Region "Mikrotik"

  ''' <summary>
  ''' Guesses the router address from each local IP in the comma-separated label and fills the
  ''' Mikrotik fields from the first guess that answers a ping and has a matching contact entry.
  ''' </summary>
  Private Function Mikrotik_ConnectionInfo() As Boolean
    Dim bReturnValue As Boolean
    Try
      bReturnValue = False
      Dim MyRouter As New MikrotikRouter_struc
      ' `String.Split` always returns at least one element. An empty label therefore yields one
      ' empty entry, which has no dot and becomes the address "1".
      Dim IPAddresses() As String = Me.lblIpAddresses.Text.Split(","c)
      If Not IPAddresses.Length = 0 Then
        For Each ipaddress As String In IPAddresses
          ' This only works for class C (255.255.255.0 subnet) networks. Sorry.
          Dim ipaddressPart As String = ipaddress.Substring(0, InStrRev(ipaddress, ".", -1))
          MyRouter.IpAddress = ipaddressPart & "1"
          If PingMyAddress(MyRouter.IpAddress) Then
            If GetMyMikrotikFromContacts(MyRouter) Then
              txtMikrotik_IP.Text = MyRouter.IpAddress
              txtMikrotik_User.Text = MyRouter.UserName
              txtMikrotik_Password.Text = MyRouter.UserPassword
              bReturnValue = True
              Exit For
            End If
          End If
        Next
      End If
    Catch ex As Exception
      WriteToErrorLog(msModuleName, "Mikrotik_ConnectionInfo", ex.Message, Erl)
    End Try
    Return bReturnValue
  End Function

  Private Sub cmdMikrotik_Save_Click(sender As Object, e As EventArgs) Handles cmdMikrotik_Save.Click
    Try
      WriteIni(gsIniFileName, "Mikrotik", "IP", Me.txtMikrotik_IP.Text)
      WriteIni(gsIniFileName, "Mikrotik", "User", Me.txtMikrotik_User.Text)
      ' The password is encrypted before it reaches the INI file; `LoadMikrotikSettings` decrypts
      ' it with `DecryptString`.
      WriteIni(gsIniFileName, "Mikrotik", "Password", EncryptString(Me.txtMikrotik_Password.Text))
      ' The scheduled "Refresh_Mikrotik" task running MikroRead.exe as SYSTEM exists only while a
      ' router IP is configured. Saving an empty IP deletes it, and any other value creates it.
      If Me.txtMikrotik_IP.Text = "" Then
        TaskScheduler("Refresh_Mikrotik", gsAppPath & "\MikroRead.exe", "auto", TaskSchedulerFunction_e.Delete, 3, "NT AUTHORITY\SYSTEM", "")
      Else
        TaskScheduler("Refresh_Mikrotik", gsAppPath & "\MikroRead.exe", "auto", TaskSchedulerFunction_e.Create, 3, "NT AUTHORITY\SYSTEM", "")
      End If
    Catch ex As Exception
      WriteToErrorLog(Me.Name, "cmdMikrotik_Save_Click", ex.Message, Erl)
    End Try
  End Sub

  Private Sub cmdMikrotik_ReadNow_Click(sender As Object, e As EventArgs) Handles cmdMikrotik_ReadNow.Click
    Try
      WriteToProgramLog("Manually refreshing Mikrotik", False, LogDestination.Program_Log)
      UpdateMyStuff(StuffToUpdate.Mikrotik)
    Catch ex As Exception
      WriteToErrorLog(Me.Name, "cmdMikrotik_ReadNow_Click", ex.Message, Erl)
    End Try
  End Sub

  Private Sub LoadMikrotikSettings()
    Try
      Me.txtMikrotik_IP.Text = ReadIni(gsIniFileName, "Mikrotik", "IP", "")
      Me.txtMikrotik_User.Text = ReadIni(gsIniFileName, "Mikrotik", "User", "")
      Me.txtMikrotik_Password.Text = DecryptString(ReadIni(gsIniFileName, "Mikrotik", "Password", ""))
    Catch ex As Exception
      WriteToErrorLog(Me.Name, "LoadMikrotikSettings", ex.Message, Erl)
    End Try
  End Sub

  ''' <summary>
  ''' Fills the router status labels from the `Mikrotik` INI section, each defaulting to empty when
  ''' the key is absent.
  ''' </summary>
  Private Sub LoadMikrotikValues()
    Try
      Me.lblAllowRequestDNS.Text = ReadIniValue("Mikrotik", "lblAllowRequestDNS", "")
      Me.lblCloud.Text = ReadIniValue("Mikrotik", "lblCloud", "")
      Me.lblMikrotik_ExternalIP.Text = ReadIniValue("Mikrotik", "lblExternalIP", "")
      Me.lblFirmware.Text = ReadIniValue("Mikrotik", "lblFirmware", "")
      Me.lblIpServices.Text = ReadIniValue("Mikrotik", "lblIpServices", "")
      Me.lblMikrotik_model.Text = ReadIniValue("Mikrotik", "lblRouterInfo", "")
      Me.lblSerialNumber.Text = ReadIniValue("Mikrotik", "lblSerialNumber", "")
      Me.lblMikrotik_LastRead.Text = ReadIniValue("Mikrotik", "Mikrotik_LastRead", "")
    Catch ex As Exception
      WriteToErrorLog(msModuleName, "LoadMikrotikValues", ex.Message, Erl)
    End Try
  End Sub

  Private Sub cmdMikrotik_Find_Click(sender As Object, e As EventArgs) Handles cmdMikrotik_Find.Click
    ' Saves, and thereby schedules the refresh task, only when a router was actually found.
    If Mikrotik_ConnectionInfo() = True Then
      cmdMikrotik_Save_Click(Nothing, Nothing)
    End If
  End Sub
#End Region

#Region "Unique ID Generator"
  Private Sub LabelStationIdOnServer_Click(sender As Object, e As EventArgs) Handles LabelStationIdOnServer.Click
  End Sub

  Private Sub cmdNewID_Click(sender As Object, e As EventArgs) Handles cmdNewID.Click
    Try
      ' Asks for confirmation because a new ID leads to a new row on the server.
      Dim iAnswer As MsgBoxResult = MsgBox("Are you sure?" & vbCrLf &
                      "This will create a new row in the database.", MsgBoxStyle.YesNo)
      If iAnswer = MsgBoxResult.Yes Then
        ' Okay, generate an ID
        Me.lblLocalID.Text = GenerateSugarID()
        ' The server-side station and relation IDs belong to the old ID, so they are cleared
        ' before registering again.
        If SetUniqueID(Me.lblLocalID.Text) = True Then
          Me.lblStationIDOnServer.Text = ""
          Me.lblRelationIdOnServer.Text = ""
          ' Re-register on server
          Me.cmdRegisterOnServer_Click(Nothing, Nothing)
        Else
          MsgBox("Failed to write in Registry")
        End If
      End If
    Catch ex As Exception
      WriteToErrorLog(msModuleName, "cmdNewID_Click", ex.Message, Erl)
    End Try
  End Sub

#End Region

#Region "Sfc.exe"
  ''' <summary>
  ''' Runs sfc through cmd.exe so that shell redirection writes its output to SfcResult.txt in the
  ''' application folder; output is not captured through .NET streams here.
  ''' </summary>
  Private Sub RunSfcScanNowAndReturnResult()
    Try
      mbSfcScanIsRunning = True
      Dim startinf As New ProcessStartInfo
      startinf.FileName = Environment.SystemDirectory & "\cmd.exe"
      startinf.UseShellExecute = True
      startinf.Arguments = "/c sfc /scannow > """ & gsAppPath & "\SfcResult.txt"""
      startinf.WindowStyle = ProcessWindowStyle.Normal
      startinf.CreateNoWindow = True
      Dim proc As Process = Process.Start(startinf)
      ' Published for `TimerSfc_Tick`, which shows the PID and enables the kill button.
      miSfcProcessID = proc.Id
      ' Waits at most one hour (3,600,000 ms). After that, this method stops waiting even if sfc
      ' has not exited.
      proc.WaitForExit(3600000) '1 hour wait
      proc.Dispose()
      proc = Nothing
    Catch ex As Exception
      WriteToErrorLog(msModuleName, "RunSfcScanNowAndReturnResult", ex.Message, Erl)
    Finally
      ' Cleared in `Finally` so the UI leaves its running state even when starting sfc throws.
      miSfcProcessID = 0
      mbSfcScanIsRunning = False
    End Try
  End Sub

  Private Sub cmdSfcScanNow_Click(sender As Object, e As EventArgs) Handles cmdSfcScanNow.Click
    Try
      ' Prevents a second scan while `mbSfcScanIsRunning` is set; the user only gets a status
      ' message.
      If mbSfcScanIsRunning = True Then
        lblSfcTimer.Text = "Running Now..."
        Exit Sub
      End If
      ' The start time is stored in UTC both on screen and under `sfc/lastrun` in the INI file.
      lblSfcLastRun.Text = Strings.Format(Now.ToUniversalTime, "yyyy-MM-dd HH:mm:ss")
      WriteIni(gsIniFileName, "sfc", "lastrun", lblSfcLastRun.Text)
      txtSfcResult.Text = "Scan started @ " & Strings.Format(Now.ToUniversalTime, "yyyy-MM-dd HH:mm:ss") & " (ut)" & vbCrLf &
      "Scanning..."
      Me.Sfc_Wait.Visible = True
      Dim trd As New Threading.Thread(AddressOf RunSfcScanNowAndReturnResult)
      trd.Start()
      ' Same UI-thread wait pattern as the PowerShell runner, so timers keep updating the PID and
      ' countdown during the scan.
      While trd.IsAlive
        My.Application.DoEvents()
      End While
      Debug.Print("")
    Catch ex As Exception
      WriteToErrorLog(msModuleName, "cmdSfcScanNow_Click", ex.Message, Erl)
    Finally
      lblSfcProcessID.Text = "0"
      cmdSfcKill.Enabled = False
      ' `ReadSfcResult` replaces the text box contents with the file, so the "Scan started" line
      ' is overwritten and only the finish time is appended after it.
      ReadSfcResult()
      txtSfcResult.Text = txtSfcResult.Text & vbCrLf & vbCrLf &
          "Scan Finished @ " & Strings.Format(Now.ToUniversalTime, "yyyy-MM-dd HH:mm:ss") & " (ut)" & vbCrLf
      Me.Sfc_Wait.Visible = False
    End Try
  End Sub

  Private Sub ReadSfcResult()
    Try
      SetStatus("Reading...", Color.Yellow)
      Dim f As New FileInfo(gsAppPath & "\SfcResult.txt")
      If f.Exists Then
        ' The last-run label is replaced with the file's UTC write time, which reflects the end of
        ' the scan rather than its start.
        lblSfcLastRun.Text = Strings.Format(f.LastWriteTimeUtc, "yyyy-MM-dd HH:mm:ss")
        txtSfcResult.Text = ""
        ' The text box property is passed ByRef, so VB copies the file contents back into it when
        ' the call returns.
        If ReadTextFile(f.FullName, txtSfcResult.Text) = True Then
          ' Moves the caret to the end so the last lines of sfc's output are in view.
          txtSfcResult.SelectionStart = txtSfcResult.Text.Length
          txtSfcResult.ScrollToCaret()
        End If
      Else
        txtSfcResult.Text = "No File Found"
        lblSfcLastRun.Text = "0000-00-00 00:00:00"
      End If
    Catch ex As Exception
      WriteToErrorLog(msModuleName, "ReadSfcResult", ex.Message, Erl)
      txtSfcResult.Text = "Error Reading Sfc Result"
    Finally
      SetStatus("Done", Nothing)
    End Try
  End Sub

  ''' <summary>
  ''' Mirrors `miSfcProcessID` into the UI; a value of 0 means no scan is running. Errors are
  ''' deliberately ignored so the timer keeps ticking.
  ''' </summary>
  Private Sub TimerSfc_Tick(sender As Object, e As EventArgs) Handles TimerSfc.Tick
    Try
      If miSfcProcessID > 0 Then
        PictureBoxSfcWait.Visible = True
        lblSfcProcessID.Text = CStr(miSfcProcessID)
        cmdSfcKill.Enabled = True
      Else
        PictureBoxSfcWait.Visible = False
        lblSfcProcessID.Text = "0"
        cmdSfcKill.Enabled = False
      End If
      DisplaySfcTimer()
    Catch ex As Exception
    End Try
  End Sub

  Private Sub DisplaySfcTimer()
    Try
      If chkSfc.Checked = True Then
        If mbSfcScanIsRunning = True Then
          lblSfcTimer.Text = "Running Now"
        Else
          ' Calculate when to start
          Dim dSfcNextRunTime As Date = CDate(CStr(DateSerial(Now.Year, Now.Month, Now.Day)) & " " & CStr(TimeSerial(CInt(cboSfc_Hour.Text), CInt(cboSfc_Minute.Text), 0)))
          If dSfcNextRunTime > Now Then
            ' do nothing.
          Else
            ' Before now, add one day
            dSfcNextRunTime = DateAdd(DateInterval.Day, 1, dSfcNextRunTime)
          End If
          Dim iSecondsUntilStart As Int32 = CInt(DateDiff(DateInterval.Second, Now, dSfcNextRunTime))
          lblSfcTimer.Text = SecondsToText(iSecondsUntilStart, UpToUnit.Hours)
        End If
      Else
        lblSfcTimer.Text = "Not Running"
      End If
    Catch ex As Exception

    End Try
  End Sub

  Private Sub cmdSfcKill_Click(sender As Object, e As EventArgs) Handles cmdSfcKill.Click
    Try
      ' Uses the PID of the cmd.exe shell shown in the label, so its child processes, including
      ' sfc, are targeted. The label holds "0" when nothing is running, and the button is disabled
      ' in that state.
      killChildrenProcessesOf(CUInt(lblSfcProcessID.Text))
    Catch ex As Exception

    End Try
  End Sub

#End Region

  Private Sub TabPage5_Click(sender As Object, e As EventArgs) Handles TabPage5.Click

  End Sub

  Private Sub chkSfc_CheckedChanged(sender As Object, e As EventArgs) Handles chkSfc.CheckedChanged
    ' Resets the countdown text; `DisplaySfcTimer` rewrites it on the next tick when scanning is
    ' enabled.
    lblSfcTimer.Text = "Not Running"
    If chkSfc.Checked = True Then
      GroupBoxSfc.Enabled = True
    Else
      GroupBoxSfc.Enabled = False
    End If
  End Sub

End Class
