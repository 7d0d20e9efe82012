' Reads and writes Windows automatic-update settings in the local machine registry, both under the
' policy key SOFTWARE\Policies\Microsoft\Windows\WindowsUpdate\AU and under the non-policy Auto
' Update key. ReadAutoUpdateMode checks the policy key first and falls back to the non-policy key.
' AutoUpdateName turns the resulting number, including -1 when nothing could be read, into display
' text. WriteUpdateOptions changes the live registry, while WriteWURegFile only produces two text
' files describing the same settings, one in .reg form and one in policy-text form.
' WindowsUpdateNeedsToReboot probes four pending-reboot keys, and every public function catches
' its own exceptions, logs them with the module name in msModuleName and returns its default
' value.
Imports Microsoft.Win32

Module modWindowsUpdate

    'Windows Update Group Policy Controlled Section
    Private msModuleName As String = "modWindowsUpdate"

#Region "Private Enums"

#Region "Public Enums"

#End Region

#End Region

    ''' <summary>
    ''' Trys To Read the Registry For GPO Enabling or Disabling
    ''' </summary>
    ''' <param name="DoEnable">Set to True to Enable Updates</param>
    ''' <returns>True on Success</returns>
    ''' <remarks></remarks>
    Public Function EnableDisableWindowsUpdate(ByVal DoEnable As Boolean) As Boolean
        Dim Success As Boolean = False

        Try
            Dim OSName As String = modWindows.GetWindowsVersion
            ' Debug.Print output only appears in debug builds, so in release this block has no
            ' visible effect.
            Debug.Print(OSName)

        Catch ex As Exception
            modErrorHandling.WriteToErrorLog(msModuleName, "EnableDisableWindowsUpdate", ex.Message, Erl)

        End Try

        Return Success
    End Function

    ''' <summary>
    ''' Reads the Current AU Mode from the Regsitry
    ''' </summary>
    ''' <param name="FromGPO">Sets to True if Value is Recorded From a Group Policy</param>
    ''' <returns>Integar Value for AU Mode</returns>
    ''' <remarks>0 = Not Defined, 1 = Disabled, 2 = Check For Updates	, 3 = Download Updates, 4 = Install Updates</remarks>
    Public Function ReadAutoUpdateMode(Optional ByRef FromGPO As Boolean = False) As Integer
        ' -1 means nothing was read; it survives only if the policy reads do not set Mode and the
        ' non-policy fallback read fails, and AutoUpdateName reports it as UnKnown.
        Dim Mode As Integer = -1

        Try

            Try
                ' If the policy key is absent, OpenSubKey returns Nothing and this call throws;
                ' the empty Catch swallows it so Mode stays -1 and the non-policy key is tried
                ' next.
                Mode = CInt(My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\Policies\Microsoft\Windows\WindowsUpdate\AU").GetValue("NoAutoUpdate"))

            Catch ex As Exception

            End Try

30:         If Mode = 1 Or Mode = 0 Then 'Set By GPO Registry Path
                ' A NoAutoUpdate of 1 or 0 means policy controls updates; FromGPO is ByRef so the
                ' caller sees True, and a Mode of 1 is returned as is, matching the disabled code.
                FromGPO = True

                Try
                    ' When policy enables updates, the policy AUOptions replaces the 0, e.g.
                    ' NoAutoUpdate=0 with AUOptions=4 returns 4 and FromGPO True; if this read
                    ' throws, 0 is returned.
                    If Mode = 0 Then
                        Mode = CInt(My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\Policies\Microsoft\Windows\WindowsUpdate\AU").GetValue("AUOptions"))
                    End If

                Catch ex As Exception

                End Try
            End If

60:         If Mode = -1 Then
70:             Mode = CInt(My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\WindowsUpdate\Auto Update").GetValue("AUOptions"))
            End If
        Catch ex As Exception
            ' Reached when the non-policy fallback throws, for example because its key cannot be
            ' opened; Mode keeps -1 because the assignment never completes.
            modErrorHandling.WriteToErrorLog(msModuleName, "ReadAutoUpdateMode", ex.Message, Erl)

        End Try

        Return Mode
    End Function

    ''' <summary>
    ''' Returns True when any of four pending-reboot keys exists, two under Windows Update and two
    ''' under Component Based Servicing.
    ''' </summary>
    Public Function WindowsUpdateNeedsToReboot() As Boolean
        Dim NeedsToReboot As Boolean = False

        Try
            ' AUClient\RebootRequired
            ' AUClient\PostRebootReporting
            ' Component Based Service\RebootPending
            ' Component Based Service\PackagesPending
            Dim KA As String = ""
            Dim KB As String = ""
            Dim KC As String = ""
            Dim KD As String = ""

            ' Each probe has its own empty Catch, so a key that cannot be read leaves its string
            ' empty without stopping the remaining probes.
            Try
                If My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\WindowsUpdate\Auto Update\RebootRequired") Is Nothing Then
                Else
                    ' ValueCount is turned into a string, so even a key with no values gives "0",
                    ' which is non-empty; the presence of the key alone is what sets the flag.
                    KA = CStr(My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\WindowsUpdate\Auto Update\RebootRequired").ValueCount)
                End If

            Catch ex As Exception

            End Try

            Try
                If My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\WindowsUpdate\Auto Update\PostRebootReporting") Is Nothing Then
                Else
                    KB = CStr(My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\WindowsUpdate\Auto Update\PostRebootReporting").ValueCount)
                End If

            Catch ex As Exception

            End Try

            Try
                If My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Component Based Servicing\RebootPending") Is Nothing Then
                Else
                    KC = CStr(My.Computer.Registry.LocalMachine.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Component Based Servicing\RebootPending").ValueCount)
                End If

            Catch ex As Exception

            End Try

            Try
                If My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Component Based Servicing\PackagesPending") Is Nothing Then
                Else
                    KD = CStr(My.Computer.Registry.LocalMachine.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Component Based Servicing\PackagesPending").ValueCount)
                End If

            Catch ex As Exception

            End Try

            ' Example: only Component Based Servicing\RebootPending exists and it has no values,
            ' so KC = "0" while KA, KB and KD stay empty, and the result is True.
            If KA = "" Then
            Else
                NeedsToReboot = True
            End If

            If KB = "" Then
            Else
                NeedsToReboot = True
            End If

            If KC = "" Then
            Else
                NeedsToReboot = True
            End If

            If KD = "" Then
            Else
                NeedsToReboot = True
            End If

        Catch ex As Exception
            modErrorHandling.WriteToErrorLog(msModuleName, "WindowsUpdateNeedsToReboot", ex.Message, Erl)

        End Try

        Return NeedsToReboot
    End Function

    ''' <summary>
    ''' Writes The Update REG Files For a Local Registry or as a GPO
    ''' </summary>
    ''' <param name="AUOptions"></param>
    ''' <param name="ScheduledInstallDay"></param>
    ''' <param name="ScheduledInstallTime"></param>
    ''' <param name="sRegFile"></param>
    ''' <param name="PolicyFile"></param>
    ''' <returns></returns>
    ''' <remarks>Scheduled Day: 0 = Every Day, 1 = Every Sunday, 2 = Every Monday, 3 = Every Tuesday, 4 = Every Wednesaday,
    ''' 5 = Every Thursday, 6 = Every Friday, 7 = Every Saturday
    ''' Scheduled Time 0 - 23 is hour of Day
    ''' AUOptions: 
    '''    0 = Not Defined
    '''    1 = Disabled (Reg File Only)
    '''    3 = Download, But Prompt For Install And Restart
    '''    4 = Download And Install, and Schedule
    ''' </remarks>
    Public Function WriteWURegFile(ByVal AUOptions As Integer, ByVal ScheduledInstallDay As Integer, ByVal ScheduledInstallTime As Integer, ByRef sRegFile As String, ByRef PolicyFile As String) As Boolean
        Dim Success As Boolean = False

        Try
            'Write the Local Registry

            Dim Result1 As Boolean
            Dim s As String = ""

            ' The header line marks the text as a registry import file, and the blank line after
            ' it separates the header from the first key section.
            s += "Windows Registry Editor Version 5.00" & vbCrLf
            s += "" & vbCrLf
            s += "[HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\WindowsUpdate\Auto Update]" & vbCrLf
            ' Format with "00000000" pads the decimal value, while .reg dword data is read as
            ' hexadecimal; the two agree only for single-digit values such as the option and day
            ' codes, e.g. 4 becomes dword:00000004.
            s += Chr(34) & "AUOptions" & Chr(34) & "=dword:" & Format(AUOptions, "00000000") & vbCrLf
            s += Chr(34) & "ScheduledInstallDay" & Chr(34) & "=dword:" & Format(ScheduledInstallDay, "00000000") & vbCrLf
            ' The time goes through Hex first, so hour 15 becomes dword:0000000F and hour 23
            ' becomes dword:00000017.
            s += Chr(34) & "ScheduledInstallTime" & Chr(34) & "=dword:" & Hex(ScheduledInstallTime).PadLeft(8, "0"c) & vbCrLf
            s += "" & vbCrLf

            ' The policy file is still written even if this write failed; both results are
            ' combined at the end.
            Result1 = modServices.WriteTextToFile(s, sRegFile)

            'Write The Policy File

            Dim Result2 As Boolean
            s = ""
            ' The policy file is plain text in groups of four lines: the scope word Computer, the
            ' key path, the value name, and DWORD:value, with a blank line closing each group.
            s += "; ----------------------------------------------------------------------" & vbCrLf
            s += "; PARSING Computer POLICY" & vbCrLf
            s += "; PARSING Computer POLICY" & vbCrLf
            s += "" & vbCrLf
            s += "Computer" & vbCrLf
            s += "Software\Policies\Microsoft\Windows\WindowsUpdate\AU" & vbCrLf
            s += "NoAutoUpdate" & vbCrLf
            ' NoAutoUpdate is always written as 0, so the policy file always enables automatic
            ' updates and lets AUOptions pick the mode; option 1 therefore only disables updates
            ' through the .reg file.
            s += "DWORD:0" & vbCrLf
            s += "" & vbCrLf
            s += "Computer" & vbCrLf
            s += "Software\Policies\Microsoft\Windows\WindowsUpdate\AU" & vbCrLf
            s += "AUOptions" & vbCrLf
            ' Unlike in the .reg file, values here are written in plain decimal, e.g. time 15 is
            ' DWORD:15.
            s += "DWORD:" & AUOptions & vbCrLf
            s += "" & vbCrLf
            s += "Computer" & vbCrLf
            s += "Software\Policies\Microsoft\Windows\WindowsUpdate\AU" & vbCrLf
            s += "ScheduledInstallDay" & vbCrLf
            s += "DWORD:" & ScheduledInstallDay & vbCrLf
            s += "" & vbCrLf
            s += "Computer" & vbCrLf
            s += "Software\Policies\Microsoft\Windows\WindowsUpdate\AU" & vbCrLf
            s += "ScheduledInstallTime" & vbCrLf
            s += "DWORD:" & ScheduledInstallTime & vbCrLf
            s += "" & vbCrLf
            s += "; PARSING COMPLETED." & vbCrLf
            s += "; ----------------------------------------------------------------------" & vbCrLf

            Result2 = modServices.WriteTextToFile(s, PolicyFile)

            ' VB evaluates the comparison before And, so this reads Result1 And (Result2 = True);
            ' success needs both writes to report True.
            If Result1 And Result2 = True Then
                Success = True
            End If

        Catch ex As Exception
            modErrorHandling.WriteToErrorLog(msModuleName, "WriteWURegFile", ex.Message, Erl)

        End Try

        Return Success
    End Function

    ''' <summary>
    ''' Write the Configuration To the Registry, Local or GPO Modes
    ''' </summary>
    ''' <param name="EnableUpdates"></param>
    ''' <param name="ScheduledInstallDay"></param>
    ''' <param name="ScheduledInstallTime"></param>
    ''' <param name="AsPolicy"></param>
    ''' <returns></returns>
    ''' <remarks>AUOptions: 
    '''    0 = Not Defined
    '''    1 = Disabled (Reg File Only)
    '''    3 = Download, But Prompt For Install And Restart
    '''    4 = Download And Install, and Schedule
    ''' ScheduledInstallDay: 0 = Every Day, 1 = Every Sunday, 2 = Every Monday, 3 = Every Tuesday, 4 = Every Wednesaday,
    ''' 5 = Every Thursday, 6 = Every Friday, 7 = Every Saturday
    ''' </remarks>
    Public Function WriteUpdateOptions(ByVal EnableUpdates As Boolean, ByVal ScheduledInstallDay As Integer, ByVal ScheduledInstallTime As Integer, ByVal AsPolicy As Boolean) As Boolean
        Dim Suceess As Boolean = False

        Try
            ' MsgBox is modal, so no registry write happens until the user dismisses this box.
            MsgBox("Enable Updates: " & EnableUpdates & " as Policy: " & AsPolicy & " with Day: " & ScheduledInstallDay & " and Time as: " & ScheduledInstallTime)

            If EnableUpdates = True Then
                If AsPolicy = True Then
                    ' CreateSubKey opens the policy key or creates the whole path, so this branch
                    ' also works when no policy exists yet; AUOptions is fixed at 4 whatever the
                    ' caller wants.
                    My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Policies\Microsoft\Windows\WindowsUpdate\AU").SetValue("AUOptions", 4)
                    My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Policies\Microsoft\Windows\WindowsUpdate\AU").SetValue("NoAutoUpdate", 0)
                    My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Policies\Microsoft\Windows\WindowsUpdate\AU").SetValue("ScheduledInstallDay", ScheduledInstallDay)
                    My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Policies\Microsoft\Windows\WindowsUpdate\AU").SetValue("ScheduledInstallTime", ScheduledInstallTime)
                Else
                    ' OpenSubKey with True asks for write access; if the Auto Update key is absent
                    ' it returns Nothing, SetValue throws, and the Catch makes the function return
                    ' False.
                    My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\WindowsUpdate\Auto Update", True).SetValue("AUOptions", 4)
                    My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\WindowsUpdate\Auto Update", True).SetValue("ScheduledInstallDay", ScheduledInstallDay)
                    My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\WindowsUpdate\Auto Update", True).SetValue("ScheduledInstallTime", ScheduledInstallTime)
                    ' Removing the policy WindowsUpdate tree last lets ReadAutoUpdateMode, which
                    ' prefers the policy key, fall back to the values just written; False makes a
                    ' missing tree a no-op, and if an earlier write throws this step is skipped
                    ' and the policy stays.
                    My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\Policies\Microsoft\Windows", True).DeleteSubKeyTree("WindowsUpdate", False)
                End If
            Else
                If AsPolicy = True Then
                    ' DeleteValue with False ignores values that are already gone, so repeated
                    ' disables do not throw; only NoAutoUpdate=1 remains, which ReadAutoUpdateMode
                    ' reports as 1 with FromGPO True.
                    My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Policies\Microsoft\Windows\WindowsUpdate\AU").DeleteValue("AUOptions", False)
                    My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Policies\Microsoft\Windows\WindowsUpdate\AU").SetValue("NoAutoUpdate", 1)
                    My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Policies\Microsoft\Windows\WindowsUpdate\AU").DeleteValue("ScheduledInstallDay", False)
                    My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Policies\Microsoft\Windows\WindowsUpdate\AU").DeleteValue("ScheduledInstallTime", False)
                Else
                    ' A local disable stores AUOptions 1 but still writes the day and time, then
                    ' drops any policy tree as the enable branch does.
                    My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\WindowsUpdate\Auto Update", True).SetValue("AUOptions", 1)
                    My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\WindowsUpdate\Auto Update", True).SetValue("ScheduledInstallDay", ScheduledInstallDay)
                    My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\WindowsUpdate\Auto Update", True).SetValue("ScheduledInstallTime", ScheduledInstallTime)
                    My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\Policies\Microsoft\Windows", True).DeleteSubKeyTree("WindowsUpdate", False)
                End If
            End If
            ' Reached only if every registry call above completed without throwing.
            Suceess = True

        Catch ex As Exception
            modErrorHandling.WriteToErrorLog(msModuleName, "WriteUpdateOptions", ex.Message, Erl)

        End Try

        Return Suceess
    End Function

    ''' <summary>
    ''' Given an Option Number Return it's Name
    ''' </summary>
    ''' <param name="iOption">Option Number</param>
    ''' <returns>String</returns>
    ''' <remarks>AUOptions: 
    '''    0 = Not Defined
    '''    1 = Disabled (Reg File Only)
    '''    3 = Download, But Prompt For Install And Restart
    '''    4 = Download And Install, and Schedule
    ''' </remarks>
    Public Function AutoUpdateName(ByVal iOption As Integer) As String
        Dim sResult As String = ""

        Try
            ' Covers the codes ReadAutoUpdateMode can return; its -1 and any other value fall
            ' through to UnKnown.
            Select Case iOption
                Case 0
                    sResult = "Windows Updates Not Set Yet"
                Case 1
                    sResult = "Disable Automatic Windows Updates"
                Case 2
                    sResult = "Check For Updates But Let Me Choose Wheter to Download and Install Them"
                Case 3
                    sResult = "Download Updates But Don’t Install Automatically"
                Case 4
                    sResult = "Install Updates Automatically"
                Case Else
                    sResult = "UnKnown"
            End Select

        Catch ex As Exception
            modErrorHandling.WriteToErrorLog(msModuleName, "AutoUpdateName", ex.Message, Erl)

        End Try

        Return sResult
    End Function

End Module
