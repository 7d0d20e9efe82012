' Stand-in for pcreader.exe, the reader PCToSugar (006) runs from its folder (not in this repository).
' It reads THIS machine (Linux under Mono: /proc, /etc/os-release, DriveInfo, Process, `service`,
' `lpstat`) and writes what frmMain's LoadThisComputer, LoadHardDrives, LoadProcesses and
' LoadServices read: the ThisComputer keys of the shared Settings.ini, and Printers.xml,
' HardDrives.xml, Processes.xml, Services.xml beside it (the layout modXML.XMLToListView reads).
' Arguments: computer, harddrives, processes, services.
Option Strict Off
Option Explicit On
Imports System.IO

Module modPcReader
    Private msModuleName As String = "modPcReader"

    Sub Main()
        Try
            Select Case Command().Trim.ToLower
                Case "computer" : ReadThisComputer()
                Case "harddrives" : ReadHardDrives()
                Case "processes" : ReadProcesses()
                Case "services" : ReadServices()
                Case Else : Console.WriteLine("Usage: pcreader computer|harddrives|processes|services")
            End Select
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "Main", ex.Message, Erl)
        End Try
    End Sub

    Private Sub ReadThisComputer()
        WriteIniValue("ThisComputer", "lblOperatingSystem", ReadKeyValue("/etc/os-release", "PRETTY_NAME"))
        WriteIniValue("ThisComputer", "lblOsVersion", Environment.OSVersion.Version.ToString)
        WriteIniValue("ThisComputer", "lblSystemType", If(Environment.Is64BitOperatingSystem, "64-bit", "32-bit"))

        Dim lUpTime As Long = CLng(Val(File.ReadAllText("/proc/uptime").Split(" "c)(0)))
        Dim tsUpTime As TimeSpan = TimeSpan.FromSeconds(lUpTime)
        WriteIniValue("ThisComputer", "lblUpTimeInSeconds", lUpTime)
        WriteIniValue("ThisComputer", "lblUpTime", tsUpTime.Days & " Days, " & tsUpTime.Hours & " Hours, " & tsUpTime.Minutes & " Minutes")

        WriteIniValue("ThisComputer", "lblComputerName", Environment.MachineName)
        WriteIniValue("ThisComputer", "lblComputerModel", ReadFirstLine("/sys/class/dmi/id/product_name"))
        WriteIniValue("ThisComputer", "lblManufacturer", ReadFirstLine("/sys/class/dmi/id/sys_vendor"))

        WriteIniValue("ThisComputer", "lblCpuName", ReadKeyValue("/proc/cpuinfo", "model name"))
        WriteIniValue("ThisComputer", "lblCpuIdentifier", ReadKeyValue("/proc/cpuinfo", "vendor_id") & " Family " & ReadKeyValue("/proc/cpuinfo", "cpu family") &
                      " Model " & ReadKeyValue("/proc/cpuinfo", "model") & " Stepping " & ReadKeyValue("/proc/cpuinfo", "stepping"))
        WriteIniValue("ThisComputer", "lblCpuSpeed", CLng(Val(ReadKeyValue("/proc/cpuinfo", "cpu MHz"))) & " MHz")

        'in MB, as numbers: LoadThisComputer adds the free percentage
        WriteIniValue("ThisComputer", "lblTotalMemory", CLng(Val(ReadKeyValue("/proc/meminfo", "MemTotal")) / 1024))
        WriteIniValue("ThisComputer", "lblFreeMemory", CLng(Val(ReadKeyValue("/proc/meminfo", "MemAvailable")) / 1024))

        Dim lstAddresses As New List(Of String)
        For Each oInterface As Net.NetworkInformation.NetworkInterface In Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces
            For Each oAddress As Net.NetworkInformation.UnicastIPAddressInformation In oInterface.GetIPProperties.UnicastAddresses
                If oAddress.Address.AddressFamily = Net.Sockets.AddressFamily.InterNetwork AndAlso Not Net.IPAddress.IsLoopback(oAddress.Address) Then lstAddresses.Add(oAddress.Address.ToString)
            Next
        Next
        'comma-separated without spaces: the Mikrotik search splits the list on ","
        WriteIniValue("ThisComputer", "lblIpAddresses", String.Join(",", lstAddresses))

        'printers of CUPS ("device for NAME: URI"); none where CUPS is not installed
        Dim dtPrinters As DataTable = NewTable("lstPrinters", "Printer_Name,Printer_Port")
        Try
            For Each sLine As String In RunCommand("lpstat", "-v").Split(ControlChars.Lf)
                If sLine.StartsWith("device for ") AndAlso sLine.Contains(": ") Then
                    dtPrinters.Rows.Add(sLine.Substring(11, sLine.IndexOf(": ") - 11), sLine.Substring(sLine.IndexOf(": ") + 2).Trim)
                End If
            Next
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "ReadThisComputer", "lpstat: " & ex.Message, Erl)
        End Try
        WriteTable(dtPrinters, "Printers.xml")
    End Sub

    'every fixed drive (automatic) or those of the manual list "C,1000;D,1000;" (a drive whose name starts with the entry), in MB
    Private Sub ReadHardDrives()
        Dim bAuto As Boolean = ReadIniValue("HardDrives", "rbHardDrivesFindAuto", True)
        Dim sMinimum As String = ReadIniValue("HardDrives", "txtHardDrivesMinimum", 1000)
        Dim sEntries() As String = ReadIniValue("HardDrives", "txtHardDrivesDrives", "").Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
        Dim dtDrives As DataTable = NewTable("lstHardDrives", "Letter,Label,Type,TotalSize,FreeSpace,TheMinimumSize")

        For Each oDrive As DriveInfo In DriveInfo.GetDrives
            If oDrive.DriveType = DriveType.Fixed AndAlso oDrive.IsReady AndAlso oDrive.TotalSize > 0 Then
                Dim sDriveMinimum As String = If(bAuto, sMinimum, "")
                If Not bAuto Then
                    For Each sEntry As String In sEntries
                        If sEntry.Contains(",") AndAlso oDrive.Name.StartsWith(sEntry.Split(","c)(0).Trim, StringComparison.OrdinalIgnoreCase) Then sDriveMinimum = sEntry.Split(","c)(1).Trim
                    Next
                End If
                If sDriveMinimum <> "" Then
                    dtDrives.Rows.Add(oDrive.Name, oDrive.VolumeLabel, oDrive.DriveType.ToString & " " & oDrive.DriveFormat,
                                      oDrive.TotalSize \ 1048576, oDrive.AvailableFreeSpace \ 1048576, Val(sDriveMinimum))
                End If
            End If
        Next
        WriteTable(dtDrives, "HardDrives.xml")
    End Sub

    'each process of the comma-separated list: running, instances, and the one instance it should have at least
    Private Sub ReadProcesses()
        Dim dtProcesses As DataTable = NewTable("lstProcesses", "ProcessName,Running,Instances,ShouldBe")
        For Each sName As String In ReadIniValue("ProcessMonitor", "txtProcesses", "").Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
            Dim iInstances As Integer = Process.GetProcessesByName(sName.Trim).Length
            dtProcesses.Rows.Add(sName.Trim, CStr(iInstances > 0), iInstances, 1)
        Next
        WriteTable(dtProcesses, "Processes.xml")
    End Sub

    'each service of the comma-separated list: running when `service NAME status` succeeds (this reader restarts none)
    Private Sub ReadServices()
        Dim dtServices As DataTable = NewTable("lstServices", "ServiceName,IsRunning,Restart,LastRestarted")
        For Each sName As String In ReadIniValue("ServicesMonitor", "txtServicesMonitor", "").Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
            Dim iExitCode As Integer = -1
            Try
                RunCommand("service", sName.Trim & " status", iExitCode)
            Catch ex As Exception
                WriteToErrorLog(msModuleName, "ReadServices", "service: " & ex.Message, Erl)
            End Try
            dtServices.Rows.Add(sName.Trim, CStr(iExitCode = 0), "False", "")
        Next
        WriteTable(dtServices, "Services.xml")
    End Sub

    Private Function NewTable(ByVal sTableName As String, ByVal sColumns As String) As DataTable
        Dim dt As New DataTable(sTableName)
        For Each sColumn As String In sColumns.Split(","c)
            dt.Columns.Add(sColumn)
        Next
        Return dt
    End Function

    'with its schema, so the columns keep their order and an empty table is still read as a table
    Private Sub WriteTable(ByVal dt As DataTable, ByVal sFileName As String)
        Using ds As New DataSet
            ds.Tables.Add(dt)
            ds.WriteXml(My.Application.Info.DirectoryPath & "\" & sFileName, XmlWriteMode.WriteSchema)
        End Using
    End Sub

    '"Key: value" or "Key=value" lines (/proc/cpuinfo, /proc/meminfo, /etc/os-release): the first value of Key
    Private Function ReadKeyValue(ByVal sFileName As String, ByVal sKey As String) As String
        Try
            For Each sLine As String In File.ReadAllLines(sFileName)
                Dim iSeparator As Integer = sLine.IndexOfAny(New Char() {":"c, "="c})
                If iSeparator > 0 AndAlso sLine.Substring(0, iSeparator).Trim = sKey Then Return sLine.Substring(iSeparator + 1).Trim.Trim(""""c)
            Next
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "ReadKeyValue", sFileName & ": " & ex.Message, Erl)
        End Try
        Return "N/A"
    End Function

    Private Function ReadFirstLine(ByVal sFileName As String) As String
        If File.Exists(sFileName) Then Return File.ReadAllText(sFileName).Trim
        Return "N/A"
    End Function

    Private Function RunCommand(ByVal sFileName As String, ByVal sArguments As String, Optional ByRef iExitCode As Integer = 0) As String
        Using oProcess As New Process
            oProcess.StartInfo = New ProcessStartInfo(sFileName, sArguments) With {.UseShellExecute = False, .RedirectStandardOutput = True}
            oProcess.Start()
            Dim sText As String = oProcess.StandardOutput.ReadToEnd
            oProcess.WaitForExit()
            iExitCode = oProcess.ExitCode
            Return sText
        End Using
    End Function
End Module
