Imports System.Windows.Forms
Imports System.ServiceProcess
Imports System.Management
Imports System.IO
Imports System.Diagnostics

''' <summary>
''' Installs, removes, starts and stops Windows services and reads or sets their start mode.
''' Failures are written to the error log rather than thrown, so callers only see a False, "N/A" or
''' Nothing result.
''' </summary>
Module modServices

    Private msModuleName As String = "modServices"

    Public Enum ServiceFunction_enum
        Start_e = 0
        Stop_e = 1
        Install_e = 2
        UnInstall_e = 3
    End Enum

    ''' <summary>
    ''' Returns True only when the requested action is confirmed. Install and uninstall always call
    ''' the local sc.exe, so sMachineName affects only Start and Stop.
    ''' </summary>
    Public Function ServiceControl(ByVal ServiceName As String, ByVal MyFunction As ServiceFunction_enum, ByVal CallingForm As System.Windows.Forms.Form, Optional ByVal sMachineName As String = "", Optional ByVal sUserName As String = "", Optional ByVal sPassword As String = "", Optional ByVal sDisplayName As String = "", Optional ByVal sDescription As String = "") As Boolean

        ServiceControl = False

        Dim s As System.ServiceProcess.ServiceController = Nothing
        Try

            ' The service executable is expected in the application folder, named after the
            ' service.
            Dim sMyEXE As String = DoubleQuoteMyPath(My.Application.Info.DirectoryPath & "\" & ServiceName & ".exe")
            Dim sMyPath As String = DoubleQuoteMyPath(My.Application.Info.DirectoryPath)

            ' Create the timespan value of 30 seconds.
            Dim timeout As TimeSpan = TimeSpan.FromSeconds(30)
            s = New System.ServiceProcess.ServiceController(ServiceName)

            ' An empty machine name leaves the controller on the local computer.
            If sMachineName <> "" Then s.MachineName = sMachineName

            Select Case MyFunction

                Case ServiceFunction_enum.Install_e

                    'IMPORTANT, with Spaces in the DisplayName you must enclose the Display Name in Double Quotes()
                    Dim sArg As String = " create " & ServiceName & " binPath= " & sMyEXE & " DisplayName= " & """" & IIf(sDisplayName = "", ServiceName, sDisplayName) & """" & " start= auto"
                    Dim sRV As String = ""
                    ' sc.exe is called by its full System folder path, so a different sc.exe on
                    ' the PATH is not picked up.
                    If RunMyProcessAndReturnText(Environment.GetFolderPath(Environment.SpecialFolder.System) & "\sc.exe", sArg, sRV) Then
                        'Because it is a Text return the result will likely be ENGLISH or Your OS language
                        'The English word is SUCCESS, we will ALSO check for SSITE which is upper case SUCCESS in German....pretty wierd huh?
                        If sRV.ToUpper.Contains("SUCCES") Or sRV.ToUpper.Contains("SSITE") Then

                            'Create the Service Description
                            Shell("sc.exe Description " & ServiceName & " " & """" & sDescription & """", AppWinStyle.NormalFocus, True)

                            ' The service account is changed only when both a user name and a
                            ' password are given. Otherwise the account chosen by sc create stays.
                            If sUserName = "" Or sPassword = "" Then
                                'NOP
                            Else
                                ' sc.exe needs the space after "obj=" and "password=". Without it
                                ' the option is not recognised.
                                Shell("sc.exe config " & ServiceName & " obj= " & sUserName & " password= " & sPassword & "", AppWinStyle.Hide, True)
                                Call PowerShellSetExecutionPolicy()
                                'Allow the User to Logon as a Service
                                Call AllowLogOnAsServiceText(sUserName)
                            End If

                            ' Set after the optional description and account steps, so a failure
                            ' in those steps does not change the result.
                            ServiceControl = True

                        Else
                            'FAILED to Install
                            WriteToErrorLog(msModuleName, "ServiceControl", sRV, Erl())
                        End If

                    Else
                        'FAILED to Run SC.EXE
                        WriteToErrorLog(msModuleName, "ServiceControl", "Failed to run SC.EXE", Erl())
                        ' Ends the Try block so no later step runs after sc.exe could not be
                        ' started.
                        Exit Try
                    End If


                Case ServiceFunction_enum.Start_e

                    If s.Status = ServiceProcess.ServiceControllerStatus.Running Then
                        ServiceControl = True
                    Else
                        s.Start()
                        ' If the service is not running within 30 seconds, WaitForStatus throws a
                        ' timeout exception. The Catch logs it and the function returns False.
                        Call s.WaitForStatus(ServiceProcess.ServiceControllerStatus.Running, timeout)
                    End If

                    If s.Status = ServiceProcess.ServiceControllerStatus.Running Then
                        ServiceControl = True
                    End If


                Case ServiceFunction_enum.Stop_e

                    If s.Status = ServiceProcess.ServiceControllerStatus.Stopped Then
                        ServiceControl = True
                    Else
                        s.Stop()
                        Call s.WaitForStatus(ServiceProcess.ServiceControllerStatus.Stopped, timeout)
                        If s.Status = ServiceProcess.ServiceControllerStatus.Stopped Then
                            ServiceControl = True
                        End If
                    End If

                Case ServiceFunction_enum.UnInstall_e

                    'UNINSTALL
                    'Make sure the Service IS stopped
                    If ServiceControl(ServiceName, ServiceFunction_enum.Stop_e, CallingForm) Then

                        Dim sRV As String = ""
                        If RunMyProcessAndReturnText(Environment.GetFolderPath(Environment.SpecialFolder.System) & "\sc.exe", " delete " & ServiceName, sRV) Then
                            'Because it is a Text return the result will likely be ENGLISH
                            'The English word is SUCCESS, IN GERMAN it is SSITE
                            If sRV.ToUpper.Contains("SUCCES") Or sRV.ToUpper.Contains("SSITE") Then
                                ServiceControl = True
                            End If
                        End If

                    End If


            End Select

        Catch ex As Exception

            WriteToErrorLog(msModuleName, "ServiceControl", ex.Message, Erl())

        Finally

            If s IsNot Nothing Then s.Dispose()

        End Try

    End Function


    ''' <summary>
    ''' True means the process started and its output was read. The exit code is never checked, so
    ''' callers must inspect sTextReturned.
    ''' </summary>
    Public Function RunMyProcessAndReturnText(ByVal sProcToRun As String, sArgument As String, ByRef sTextReturned As String, Optional ByVal TimeOutInSeconds As Long = 5, Optional ByVal bUseShell As Boolean = False) As Boolean

        Dim ps As Process = Nothing

        Dim pi As New ProcessStartInfo

        Try

            ' Converts seconds to milliseconds, so the default of 5 becomes 5000.
            TimeOutInSeconds = TimeOutInSeconds * 1000

            pi.FileName = sProcToRun
            ' Output redirection requires UseShellExecute to be False. Passing bUseShell = True
            ' makes Process.Start throw, and the function returns False.
            pi.UseShellExecute = bUseShell
            pi.Arguments = sArgument
            pi.RedirectStandardOutput = True
            pi.RedirectStandardError = False
            pi.WindowStyle = ProcessWindowStyle.Normal
            pi.CreateNoWindow = True

            ps = Process.Start(pi)

            ' Output is read before waiting so the child cannot block on a full output pipe.
            ' ReadToEnd returns only when the child closes its output, so the timeout applies only
            ' after that.
            sTextReturned = ps.StandardOutput.ReadToEnd
            ps.WaitForExit(CInt(TimeOutInSeconds))

            ps.Dispose()
            ps = Nothing

            RunMyProcessAndReturnText = True

        Catch ex As Exception

            WriteToErrorLog(msModuleName, "RunMyProcessAndReturnText" & vbCrLf &
                            "FileName: " & sProcToRun & vbCrLf &
                            "Arguments: " & sArgument, ex.Message, Erl())

            RunMyProcessAndReturnText = False

        Finally

            If ps IsNot Nothing Then ps.Dispose()

        End Try


    End Function


    Public Function ReturnServiceStatusName(ByVal iState As ServiceProcess.ServiceControllerStatus) As String
        ReturnServiceStatusName = ""

        Try
            Select Case iState
                Case ServiceProcess.ServiceControllerStatus.ContinuePending
                    ReturnServiceStatusName = "Continue Pending"
                Case ServiceProcess.ServiceControllerStatus.Paused
                    ReturnServiceStatusName = "Paused"
                Case ServiceProcess.ServiceControllerStatus.PausePending
                    ReturnServiceStatusName = "Pause Pending"
                Case ServiceProcess.ServiceControllerStatus.Running
                    ReturnServiceStatusName = "Running"
                Case ServiceProcess.ServiceControllerStatus.StartPending
                    ReturnServiceStatusName = "Start Pending"
                Case ServiceProcess.ServiceControllerStatus.Stopped
                    ReturnServiceStatusName = "Stopped"
                Case ServiceProcess.ServiceControllerStatus.StopPending
                    ReturnServiceStatusName = "Stop Pending"
                Case Else
                    ReturnServiceStatusName = "Error"
            End Select
        Catch ex As Exception
            Debug.Print(ex.Message)
            WriteToErrorLog(msModuleName, "ReturnServiceStatusName", ex.Message, Erl())
        End Try

    End Function

    ''' <summary>
    ''' Also returns False when the service does not exist; that exception is logged.
    ''' </summary>
    Public Function ServiceIsRunning(ByVal ServiceName As String) As Boolean

        ServiceIsRunning = False

        Dim sc As System.ServiceProcess.ServiceController = Nothing
        Try
            'Construct the new ServiceController object with the
            'service name from the service configuration file.
            sc = New System.ServiceProcess.ServiceController(ServiceName)

            If sc.Status = ServiceProcess.ServiceControllerStatus.Running Then
                ServiceIsRunning = True
            End If

        Catch ex As Exception

            WriteToErrorLog(msModuleName, "ServiceIsRunning", ex.Message, Erl())

        Finally

            If sc IsNot Nothing Then sc.Dispose()
            sc = Nothing

        End Try

    End Function


    ''' <summary>
    ''' Returns the exit code as a string only when bWait is True. It returns Nothing when not
    ''' waiting, on failure, or when a timed wait ends before the process exits, because ExitCode
    ''' throws in that case. In batch mode it returns Shell's result.
    ''' bKillOnTimeOut ends a program still running when a timed wait ends; with False it is left
    ''' to finish on its own (a slow reader whose results are picked up later).
    ''' </summary>
    Public Function RunMyProcess(ByVal sProgram As String, ByVal sParameters As String, ByVal bWait As Boolean, ByVal AsBatchFile As Boolean, Optional ByVal WorkingDirectory As String = "", Optional ByVal iTimeOut As Integer = 0, Optional ByVal bKillOnTimeOut As Boolean = False)


        RunMyProcess = Nothing

        Dim p As Process = Nothing
        Try
            If AsBatchFile Then
                Dim spath As String
                ' Every call writes the same temp file name, so concurrent calls overwrite each
                ' other's batch file.
                spath = Path.GetTempPath & "\" & "RunAsBatchFile.bat"
                Dim stext As String = sProgram.Trim & " " & sParameters.Trim
                If WriteTextToFile(stext, spath) Then
                    RunMyProcess = Shell(spath, AppWinStyle.NormalFocus, True)
                End If
            Else

                Dim i As ProcessStartInfo = New ProcessStartInfo()
                i.UseShellExecute = True
                i.FileName = sProgram
                i.Arguments = sParameters
                i.WindowStyle = ProcessWindowStyle.Normal

                If WorkingDirectory <> "" Then
                    i.WorkingDirectory = WorkingDirectory
                End If

                p = Process.Start(i)

                'NOTE: have to set the priority after the start; a program that has already exited takes
                ' none, and its wait and exit code still follow.
                Try
                    p.PriorityClass = ProcessPriorityClass.BelowNormal
                Catch ex As Exception
                End Try
                If bWait Then
                    If iTimeOut = 0 Then
                        p.WaitForExit()
                    Else
                        ' iTimeOut is in seconds; 0 means wait without limit.
                        If Not p.WaitForExit(iTimeOut * 1000) And bKillOnTimeOut Then p.Kill()
                    End If
                    RunMyProcess = p.ExitCode.ToString

                End If

            End If

        Catch ex As Exception

            WriteToErrorLog(msModuleName, "RunMyProcess" & vbCrLf &
                            "FileName: " & sProgram & vbCrLf &
                            "Arguments: " & sParameters, ex.Message, Erl())

        Finally

            ' Releases the handle only; a program still running is left to run.
            If p IsNot Nothing Then p.Dispose()

        End Try

    End Function

    ''' <summary>
    ''' Encloses a path in double quotes, so a command line keeps a path with spaces whole.
    ''' </summary>
    Public Function DoubleQuoteMyPath(ByVal sPath As String) As String
        Return """" & sPath & """"
    End Function

    Private msPowerShell As String = Environment.GetFolderPath(Environment.SpecialFolder.System) & "\WindowsPowerShell\v1.0\powershell.exe"

    ''' <summary>
    ''' Lets PowerShell run local scripts (RemoteSigned), as AllowLogOnAsServiceText needs.
    ''' </summary>
    Public Function PowerShellSetExecutionPolicy() As Boolean
        Dim sRV As String = ""
        PowerShellSetExecutionPolicy = RunMyProcessAndReturnText(msPowerShell, "-NoProfile -Command Set-ExecutionPolicy RemoteSigned -Scope LocalMachine -Force", sRV, 30)
    End Function

    ''' <summary>
    ''' Grants sUserName the "Log on as a service" right (SeServiceLogonRight): a PowerShell script
    ''' exports the user rights with secedit, adds the user's SID and imports them again.
    ''' </summary>
    Public Function AllowLogOnAsServiceText(ByVal sUserName As String) As Boolean
        AllowLogOnAsServiceText = False
        Try
            Dim sScript As String = "$sid = (New-Object System.Security.Principal.NTAccount('" & sUserName.Replace("'", "''") & "')).Translate([System.Security.Principal.SecurityIdentifier]).Value" & vbCrLf &
                "$cfg = Join-Path $env:TEMP 'UserRights.inf'" & vbCrLf &
                "secedit /export /cfg $cfg /areas USER_RIGHTS" & vbCrLf &
                "$lines = Get-Content $cfg" & vbCrLf &
                "if ($lines -match '^SeServiceLogonRight') { $lines = $lines | ForEach-Object { if ($_ -match '^SeServiceLogonRight' -and $_ -notmatch $sid) { $_ + ',*' + $sid } else { $_ } } }" & vbCrLf &
                "else { $lines = $lines | ForEach-Object { $_; if ($_ -eq '[Privilege Rights]') { 'SeServiceLogonRight = *' + $sid } } }" & vbCrLf &
                "$lines | Set-Content $cfg -Encoding Unicode" & vbCrLf &
                "secedit /configure /db (Join-Path $env:TEMP 'UserRights.sdb') /cfg $cfg /areas USER_RIGHTS"
            Dim sFile As String = Path.Combine(Path.GetTempPath, "AllowLogOnAsService.ps1")
            Dim sRV As String = ""
            If WriteTextToFile(sScript, sFile) Then
                AllowLogOnAsServiceText = RunMyProcessAndReturnText(msPowerShell, "-NoProfile -File " & DoubleQuoteMyPath(sFile), sRV, 60)
                WriteToProgramLog("AllowLogOnAsServiceText " & sUserName & vbCrLf & sRV)
            End If
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "AllowLogOnAsServiceText", ex.Message, Erl())
        End Try
    End Function

    Public Function WriteTextToFile(ByVal sText As String, ByVal sFile As String) As Boolean

        WriteTextToFile = False

        Try

            Dim fil As FileInfo = New FileInfo(sFile)
            If fil.Exists Then
                fil.Delete()
            End If
            fil = Nothing

            Dim i As StreamWriter
            i = File.CreateText(sFile)

            ' The trailing line break ends the single batch command line.
            i.Write(sText & vbCrLf)
            i.Flush()
            i.Close()
            i = Nothing

            WriteTextToFile = True

        Catch ex As Exception

            WriteToErrorLog(msModuleName, "WriteTextToFile", ex.Message, Erl())

            WriteTextToFile = False

        Finally

        End Try


    End Function

    ' WMI-based
    ' --------------------------------------------
    ' PC            (string) PC Name
    ' sServiceName  (string) service name
    ' oStartMode    (ServiceStartMode) start mode
    Public Sub ServiceChangeStartMode(ByVal PC As String, ByVal sServiceName As String, ByVal oStartMode As System.ServiceProcess.ServiceStartMode)

        Try

            ' Start modes other than the three below leave this empty, and the empty value is
            ' passed to WMI unchanged.
            Dim sStartMode As String = ""

            ' oStartMode:
            ' 2 - Automatic
            ' 3 - Manual
            ' 4 - Disabled
            Select Case oStartMode
                Case ServiceStartMode.Automatic
                    sStartMode = "Automatic"
                Case ServiceStartMode.Disabled
                    sStartMode = "Disabled"
                Case ServiceStartMode.Manual
                    sStartMode = "Manual"
            End Select

            ' get a reference to the desired service
            Dim mo As New ManagementObject("\\" & PC & "\root\cimv2:Win32_Service.Name='" & sServiceName.Replace("\", "\\").Replace("'", "\'") & "'")

            ' prepare for method invocation
            Dim args As ManagementBaseObject = mo.GetMethodParameters("ChangeStartMode")
            args("StartMode") = sStartMode

            ' invoke the method and capture the result
            Dim result As ManagementBaseObject = mo.InvokeMethod("ChangeStartMode", args, Nothing)

            ' finally, process the result, value 0 means success
            Dim returnCode As Integer = Convert.ToInt32(result("returnValue"))
            ' WMI reports failure through a return code instead of an exception. It is thrown here
            ' so it reaches the same log.
            If returnCode <> 0 Then
                Throw New Exception("ChangeStartMode method error code " & returnCode)
            End If

        Catch ex As Exception

            WriteToErrorLog(msModuleName, "ServiceChangeStartMode", ex.Message, Erl())

        Finally

        End Try

    End Sub

    ' WMI-based
    ' --------------------------------------------
    ' returns:
    ' Automatic
    ' Disabled
    ' Manual
    ' N/A
    Public Function ServiceReturnStartMode(ByVal sServiceName As String) As String

        ' Stays "N/A" when no service matches or WMI fails.
        ServiceReturnStartMode = "N/A"

        ' Created before the Try so the Finally can always dispose it. Only ManagementException is
        ' caught; other errors reach the caller.
        Dim mo As New ManagementObjectSearcher

        Try

            ' query the WMI object
            mo = New ManagementObjectSearcher("root\cimv2", _
                                                "SELECT * FROM Win32_Service WHERE Name = '" & sServiceName.Replace("\", "\\").Replace("'", "\'") & "'")

            ' parse the query results
            For Each ManObj As ManagementObject In mo.Get()
                ' Service names are unique, so at most one object is returned.
                ServiceReturnStartMode = ManObj("StartMode").ToString()
            Next

        Catch oEr As ManagementException

            ' could not retrieve the start mode
            WriteToErrorLog(msModuleName, "ServiceReturnStartMode", oEr.Message, Erl())

        Finally
            mo.Dispose()
            mo = Nothing
        End Try

    End Function


End Module
