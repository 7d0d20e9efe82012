' Gathers Windows helpers: showing or hiding a process window, WMI queries for boot time, the
' parent process and the motherboard serial, folder sizing and deletion, running commands and
' batch files, desktop shortcuts and text-file reading. Three long jobs (DirectorySize,
' DeleteAllFilesInFolderAndSubFolders, RunThisCoomandInAnotherThread) hand their inputs and
' results to a parameterless worker thread through private module fields. The caller then loops on
' DoEvents until the worker ends, so it blocks but keeps its message queue running. Most methods
' catch errors, report them through WriteToErrorLog with msModuleName and their own name, and
' return their default value.
Imports System.IO
Imports System.Diagnostics
Imports System.Management
Imports System.ServiceProcess
Imports System.Threading

Module modWindows
    ''' <summary>
    ''' Passed as the first argument of every WriteToErrorLog call here, so each log entry names
    ''' this module.
    ''' </summary>
    Private msModuleName As String = "modWindows"

    Private Declare Function GetShortPathName Lib "kernel32" Alias "GetShortPathNameA" (ByVal longPath As String, ByVal shortPath As String, ByVal shortBufferSize As Integer) As Integer
    Private Declare Function ShowWindow Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal nCmdShow As wapp_State) As Boolean

    ''' <summary>
    ''' Declared before gbRunningAsService on purpose: module fields initialize in textual order, so
    ''' this empty string is set first and then filled ByRef by IAmTheService; placed after it, its
    ''' own initializer would wipe the parent name.
    ''' </summary>
    Public gsParentName As String = ""
    ''' <summary>
    ''' Evaluated once, when the module is first touched, and that evaluation also writes the
    ''' RunningAsService value to the ini file.
    ''' </summary>
    Public gbRunningAsService As Boolean = IAmTheService(gsParentName)
    ''' <summary>
    ''' SysNative is the Windows alias through which a 32-bit process reaches the 64-bit system
    ''' folder instead of being redirected.
    ''' </summary>
    Public gsSystemFolder As String = "C:\Windows\SysNative"
    ''' <summary>
    ''' The values are passed unchanged as ShowWindow's nCmdShow, which is why the enum is backed by
    ''' Integer.
    ''' </summary>
    Public Enum wapp_State As Integer
        wapp_HIDE = 0
        wapp_NORMAL = 1
        wapp_MINIMIZED = 2
        wapp_MAXIMIZED = 3
        wapp_UNHIDE = 4
    End Enum
    ''' <summary>
    ''' Scans every running process rather than calling GetProcessById, so an unknown id simply
    ''' finds no match and does nothing.
    ''' </summary>
    Public Sub Set_WAPP_State(ProcessID As Integer, NewWAPP_State As wapp_State)
        Try
            For Each myProc As Process In Process.GetProcesses()

                If myProc.Id = ProcessID Then
                    ShowWindow(myProc.MainWindowHandle, NewWAPP_State)
                End If
            Next


        Catch Ex As Exception
            WriteToErrorLog(msModuleName, "Set_WAPP_State", Ex.Message, Erl())
        End Try

    End Sub


    Public Function GetShortFileName(ByVal sFullLongPath As String)
        Dim sRet As String = ""

        Try
            Dim mBuffer As String
            ' A 260-character buffer of spaces receives the short path; Left trims it to the
            ' returned length, so a failed call (length 0) yields an empty string.
            mBuffer = Space(260)
            ' The call returns the length of the short path it wrote into the buffer (0 on failure).
            sRet = Left(mBuffer, GetShortPathName(sFullLongPath, mBuffer, Len(mBuffer)))
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "GetShortFileName", ex.Message, Erl())
        End Try
        Return sRet
    End Function


    Public Function SecondsSinceLastBoot() As Long
        Dim lSecondsSinceBoot As Long = 0

        Try
            ' Primary='true' limits the query to the running operating system; if several rows
            ' came back, the last one would win.
            Dim searcher As New SelectQuery("SELECT LastBootUpTime FROM Win32_OperatingSystem WHERE Primary='true'")
            Dim objCollection As New ManagementObjectSearcher(searcher)

            For Each objItem As ManagementObject In objCollection.Get()
                ' LastBootUpTime arrives as a WMI DMTF date string, which
                ' ManagementDateTimeConverter turns into a local DateTime.
                Dim lastBoot As DateTime = ManagementDateTimeConverter.ToDateTime(objItem.Properties("LastBootUpTime").Value.ToString)
                ' Example: booted at 08:00:00 and now 09:30:15 gives 5415 seconds; any failure
                ' leaves 0.
                lSecondsSinceBoot = DateDiff(DateInterval.Second, lastBoot, Now)
            Next

        Catch ex As Exception
            WriteToErrorLog(msModuleName, "SecondsSinceLastBoot", ex.Message, Erl())
        End Try

        Return lSecondsSinceBoot
    End Function
    Public Function IAmTheService(ByRef ReturnParentName As String) As Boolean
        Dim bReturn As Boolean = False

        Try
            Dim processId As Integer = Process.GetCurrentProcess().Id
            ' Lists every process through WMI because Win32_Process exposes ParentProcessId, which
            ' the Process class does not.
            Dim searcher As New SelectQuery("Win32_Process")
            Dim objCollection As New ManagementObjectSearcher(searcher)
            For Each mo As ManagementObject In objCollection.Get()
                If mo("ProcessId") = processId Then
                    ' The parent's name is upper-cased before the comparison, so gsServiceName
                    ' must hold the upper-case process name (without .exe) for this to match;
                    ' ReturnParentName keeps the original casing.
                    If ProcessNameByID(mo("ParentProcessId"), ReturnParentName).ToUpper = gsServiceName Then
                        bReturn = True
                    End If
                    ' Stops at the first match, since a process id is unique among running
                    ' processes.
                    Exit For
                End If
            Next
            WriteIni(gsIniFileName, "Other", "RunningAsService", bReturn)
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "IAmTheService", ex.Message, Erl())
        End Try

        Return bReturn
    End Function

    ''' <summary>
    ''' Both the return value and ParentName receive the same process name; on failure (for example,
    ''' the id no longer exists) both stay as they were and the return value is empty.
    ''' </summary>
    Public Function ProcessNameByID(ByVal pID As Integer, ByRef ParentName As String) As String
        Dim sProcess As String = ""

        Try
            Dim thisProcess As System.Diagnostics.Process
            thisProcess = System.Diagnostics.Process.GetProcessById(pID)
            sProcess = thisProcess.ProcessName
            ParentName = sProcess
            thisProcess.Dispose()
            thisProcess = Nothing
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "ProcessNameByID", ex.Message, Erl())
        End Try

        Return sProcess
    End Function

    ''' <summary>
    ''' Turns a service state into display text; any value outside the seven listed states reads
    ''' "Error".
    ''' </summary>
    Public Function ReturnServiceStatus(ByVal iState As ServiceProcess.ServiceControllerStatus) As String
        Dim sRet As String = ""
        Try
            Select Case iState
                Case ServiceProcess.ServiceControllerStatus.ContinuePending
                    sRet = "Continue Pending"
                Case ServiceProcess.ServiceControllerStatus.Paused
                    sRet = "Paused"
                Case ServiceProcess.ServiceControllerStatus.PausePending
                    sRet = "Pause Pending"
                Case ServiceProcess.ServiceControllerStatus.Running
                    sRet = "Running"
                Case ServiceProcess.ServiceControllerStatus.StartPending
                    sRet = "Start Pending"
                Case ServiceProcess.ServiceControllerStatus.Stopped
                    sRet = "Stopped"
                Case ServiceProcess.ServiceControllerStatus.StopPending
                    sRet = "Stop Pending"
                Case Else
                    sRet = "Error"
            End Select
        Catch ex As Exception
            Debug.Print(ex.Message)
            WriteToErrorLog(msModuleName, "ReturnServiceStatus", ex.Message, Erl())
        End Try
        Return sRet
    End Function

    ''' <summary>
    ''' These three fields carry the arguments and the running total between DirectorySize and its
    ''' worker thread, because a ThreadStart target takes no parameters.
    ''' </summary>
    Private msPath As String
    Private mbRecursive As Boolean
    Private mSize As Long = 0

    ''' <summary>
    ''' Returns the summed length in bytes of the files under sPath, including subfolders when
    ''' bRecursive is set, or 0 if starting the worker fails.
    ''' </summary>
    Public Function DirectorySize(ByVal sPath As String, ByVal bRecursive As Boolean) As Long
        Try
            msPath = sPath
            mbRecursive = bRecursive
            mSize = 0
            Dim th As New Thread(New ThreadStart(AddressOf GetTheSizeOfMyFolder))
            th.Start()
            ' Polls instead of Join so the calling UI thread keeps processing messages while the
            ' worker walks the folder.
            While th.IsAlive
                My.Application.DoEvents()
            End While
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "DirectorySize", ex.Message, Erl())
            Return 0
        End Try

        Return mSize
    End Function

    ''' <summary>
    ''' Exceptions are swallowed here, so a folder that cannot be read ends the walk early and
    ''' whatever total was already summed is returned.
    ''' </summary>
    Private Sub GetTheSizeOfMyFolder()
        Dim iCount As Integer = 0
        Dim dir As New DirectoryInfo(msPath)
        Try
            Dim fInfo As FileInfo
            For Each fInfo In dir.GetFiles
                mSize += fInfo.Length
            Next
            If mbRecursive Then
                Dim dInfo As DirectoryInfo
                For Each dInfo In dir.GetDirectories()
                    mSize += DirectorySize(dInfo.FullName, True)
                    iCount += 1
                Next
            End If
        Catch ex As FileNotFoundException

        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Folder to clear and success flag shared with the DoTheDelete worker thread, for the same
    ''' reason as the DirectorySize fields.
    ''' </summary>
    Private msMyFolderToClear As String = ""
    Private mbTheDeleteWorked As Boolean = False
    Public gbContinueDeleteAllFilesOnError As Boolean = False
    ''' <summary>
    ''' Returns True only when the worker found the folder and got through its loops without an
    ''' exception; the folder itself is kept and only its contents are removed.
    ''' </summary>
    Public Function DeleteAllFilesInFolderAndSubFolders(ByVal Folder As String) As Boolean
        Try
            msMyFolderToClear = Folder
            mbTheDeleteWorked = False
            Dim th As New Thread(New ThreadStart(AddressOf DoTheDelete))
            th.Start()
            While th.IsAlive
                My.Application.DoEvents()
            End While
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "DeleteAllFilesInFolderAndSubFolders", ex.Message, Erl())
        End Try

        Return mbTheDeleteWorked
    End Function
    Private Sub DoTheDelete()
        Try
            If Directory.Exists(msMyFolderToClear) Then
                For Each sDir As String In Directory.GetFiles(msMyFolderToClear)
                    File.Delete(sDir)
                Next
                ' Each subfolder is emptied by a nested call first, because Directory.Delete
                ' without the recursive flag fails on a folder that still has contents.
                For Each dir As String In Directory.GetDirectories(msMyFolderToClear)
                    DeleteAllFilesInFolderAndSubFolders(dir)
                    Directory.Delete(dir)
                Next
                mbTheDeleteWorked = True
            End If

        Catch ex As Exception
            If gbContinueDeleteAllFilesOnError Then
            End If
            WriteToErrorLog(msModuleName, "DoTheDelete", ex.Message, Erl())
        End Try


    End Sub

    ''' <summary>
    ''' Example: sFolder D:\Work gives del /F /S /Q "D:\Work\*.*"; True means only that the folder
    ''' existed and the command was run, not that every file was deleted.
    ''' </summary>
    Public Function DeleteContentOfFolderUsingDOS(ByVal sFolder As String) As Boolean
        Dim bReturn As Boolean = False

        Try
            If Directory.Exists(sFolder) Then
                Dim sCmd As String = "del /F /S /Q """ & sFolder & "\*.*"""
                RunThisCoomandInAnotherThread(sCmd, True)
                bReturn = True
            End If
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "DeleteContentOfFolderUsingDOS", ex.Message, Erl())
        End Try

        Return bReturn
    End Function

    Private msCommandToRun As String
    ''' <summary>
    ''' With AsBatchFile the command is written into ClearTemp.bat beside the executable and that
    ''' file is run, so every batch-mode call reuses and overwrites the same file.
    ''' </summary>
    Public Sub RunThisCoomandInAnotherThread(ByVal sCommandToRun As String, Optional ByVal AsBatchFile As Boolean = True)
        Try
            If AsBatchFile Then
                msCommandToRun = My.Application.Info.DirectoryPath & "\ClearTemp.bat"
                WriteTextToFile(sCommandToRun, msCommandToRun)
            Else
                msCommandToRun = sCommandToRun
            End If

            ' The command runs on a worker thread while this thread pumps messages until the
            ' worker ends.
            Dim th As New Thread(New ThreadStart(AddressOf RunMyCommandNow))
            th.Start()
            While th.IsAlive
                My.Application.DoEvents()
            End While
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "RunThisCoomandInAnotherThread", ex.Message, Erl())
        Finally

        End Try
    End Sub
    Private Sub RunMyCommandNow()
        Try
            ' Shell waits for the program to exit, but for at most 60000 ms (one minute); its
            ' return value is not checked, so a timeout goes unnoticed.
            Shell(msCommandToRun, AppWinStyle.NormalFocus, True, 60000)
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "RunMyCommandNow", ex.Message & vbCrLf & "Command: " & msCommandToRun, Erl())
        End Try

    End Sub
    ' Private: the rest of PCToSugar calls the same function in modServices (005), so the calls are not ambiguous.
    Private Function RunMyProcessAndReturnText(ByVal sProcToRun As String, ByVal sArgument As String, ByRef sTextReturned As String, Optional ByVal TimeOutInSeconds As Long = 5, Optional ByVal bUseShell As Boolean = False) As Boolean
        Dim bRet As Boolean = False

        Try
            ' Converts seconds to milliseconds in place for WaitForExit, so the default of 5
            ' becomes 5000.
            TimeOutInSeconds = TimeOutInSeconds * 1000

            Dim ThisProc As New ProcessStartInfo
            ThisProc.FileName = sProcToRun
            ' Redirecting output needs UseShellExecute to be False; passing bUseShell True makes
            ' Process.Start throw, which is caught and returns False.
            ThisProc.UseShellExecute = bUseShell
            ThisProc.Arguments = sArgument
            ThisProc.RedirectStandardOutput = True
            ThisProc.RedirectStandardError = False
            ThisProc.WindowStyle = ProcessWindowStyle.Normal
            ThisProc.CreateNoWindow = True
            Dim p As Process = System.Diagnostics.Process.Start(ThisProc)
            ' Output is read to the end before waiting, so a child that fills the output pipe
            ' cannot stall; ReadToEnd returns only when the child closes its output.
            sTextReturned = p.StandardOutput.ReadToEnd

            p.WaitForExit(TimeOutInSeconds)
            p.Dispose()
            p = Nothing
            ' True means the process started and its output was read; the exit code is not
            ' checked.
            bRet = True
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "RunMyProcessAndReturnText" & vbCrLf & "FileName: " & sProcToRun & vbCrLf & "Arguments: " & sArgument, ex.Message, Erl())
            bRet = False
        Finally

        End Try

        Return bRet
    End Function

    Public Function CreateDesktopShortcut(ByVal sFullPathOfEXE As String, ByVal sNameOfSortcut As String) As Boolean
        Dim bReturn = False

        Try
            ' WScript.Shell is created late-bound through COM, so its members are resolved only at
            ' run time.
            Dim oShell = CreateObject("WScript.Shell")
            Dim sDesktopFolder = oShell.SpecialFolders("Desktop")
            Dim oLink = oShell.CreateShortcut(sDesktopFolder & "\" & sNameOfSortcut & ".lnk")
            oLink.TargetPath = oShell.ExpandEnvironmentStrings(sFullPathOfEXE)
            Dim oFso As New System.IO.FileInfo(sFullPathOfEXE)

            ' When the executable does not exist, the function leaves before Save, so no shortcut
            ' is written and the result is False.
            If Not oFso.Exists Then Exit Function
            oLink.WorkingDirectory = oShell.ExpandEnvironmentStrings(oFso.Directory.ToString)
            oLink.WindowStyle = 4
            oLink.Save()
            bReturn = True
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "CreateDesktopShortcut", ex.Message, Erl())
            bReturn = False
        End Try

        Return bReturn
    End Function

    Public Function GetMotherboardSerialNumber() As String
        Dim sReturn As String = ""

        Try
            Dim oserial As New ManagementObjectSearcher("select * from Win32_BaseBoard")

            For Each oitem As ManagementBaseObject In oserial.Get
                ' If WMI returns several baseboards, the last serial number wins; none leaves an
                ' empty string.
                sReturn = oitem("SerialNumber")
            Next
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "GetMotherboardSerialNumber", ex.Message, Erl())
        End Try


        Return sReturn
    End Function
    Public Function ArgumentsToString()
        Dim myReturn As String = ""
        Try
            Dim iNumArgs As Integer = 0
            ' Joins the command-line arguments with ", ", so arguments a, b and c give "a, b, c"
            ' and no arguments give "".
            For iNumArgs = 0 To My.Application.CommandLineArgs.Count - 1
                If iNumArgs > 0 Then myReturn += ", "
                myReturn += My.Application.CommandLineArgs.Item(iNumArgs).ToString()
            Next
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "ArgumentsToString", ex.Message, Erl())
        End Try

        Return myReturn
    End Function

    Public Function GetWindowsVersion() As String
        Dim sReturn As String = ""

        Try
            Dim sTextReturned As String = ""
            ' The batch file is written to the user's Documents folder, run once, and deleted only
            ' after its output has been parsed.
            Dim sCmdFile As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\GetMyVersion.bat"
            If WriteTextToFile("@echo off" & vbCrLf & "ver", sCmdFile) Then
                RunMyProcessAndReturnText(sCmdFile, "", sTextReturned)
                ' InStr is 1-based, so adding 2 gives the 0-based index just after "on ". Example:
                ' for "ab [Version 7]", "on " is found at 10 and iLeft is 12, the index of "7".
                Dim iLeft As Integer = InStr(sTextReturned, "on ") + 2
                ' In that example, "]" is at 1-based 14, so iAfterRight is 2 and Substring(12, 1)
                ' returns "7": the text between "on " and the last "]".
                Dim iAfterRight As Integer = InStrRev(sTextReturned, "]") - iLeft
                sReturn = sTextReturned.Substring(iLeft, iAfterRight - 1)
                File.Delete(sCmdFile)
            End If
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "GetWindowsVersion", ex.Message, Erl())
        End Try

        Return sReturn
    End Function
    ''' <summary>
    ''' Kills the whole tree under the given process depth-first, so grandchildren die before their
    ''' parent; the current process is skipped even if it appears.
    ''' </summary>
    Public Sub killChildrenProcessesOf(ByVal parentProcessId As UInt32)
        Dim searcher = New ManagementObjectSearcher("SELECT * FROM Win32_Process WHERE ParentProcessId=" & parentProcessId)
        Dim processes = searcher.Get()
        Dim pid As Integer
        If processes.Count > 0 Then

            For Each mo As ManagementBaseObject In processes
                pid = Convert.ToInt32(mo("ProcessId"))

                If pid <> Process.GetCurrentProcess().Id Then
                    killChildrenProcessesOf(pid)

                    ' No exception is handled here, so a child that exits between the query and
                    ' this line makes GetProcessById throw to the caller.
                    Dim childProcess As System.Diagnostics.Process = System.Diagnostics.Process.GetProcessById(pid)
                    childProcess.Kill()
                    childProcess.Dispose()
                End If
            Next
        End If
    End Sub
    Public Function ReadTextFile(sFilePath As String, ByRef oReadText As String) As Boolean
        Dim bSuccessfullyRead = False
        Try
            ' FileShare.ReadWrite lets the file be read while another process still has it open
            ' for writing.
            Dim fs As New FileStream(sFilePath, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            Dim oReader As New StreamReader(fs)
            Dim readText As String

            readText = oReader.ReadToEnd()
            ' Null characters are stripped before the line endings are normalised.
            readText = readText.Replace(vbNullChar, "")
            ' A lone CR (sfc's progress lines) becomes CR LF; a CR LF already there stays one line break.
            readText = readText.Replace(vbCrLf, vbCr).Replace(vbCr, vbCrLf)
            oReadText = readText

            'Close all streams and file readers so user can delete zip file.
            oReader.Close()
            fs.Close()
            bSuccessfullyRead = True
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "ReadTextFile", ex.Message, Erl())
            ' On failure the output holds the exception message instead of file text, and the
            ' function returns False.
            oReadText = ex.Message
        End Try

        Return bSuccessfullyRead
    End Function
End Module
