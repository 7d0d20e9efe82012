Option Strict Off
Option Explicit On

''' <summary>
''' The values that several parts and modules of PCToSugar share.
''' </summary>
Module modGlobals
    'the program folder, where the helper programs and their files are
    Public gsAppPath As String = My.Application.Info.DirectoryPath
    'the map address of the external IP's city (asi.exe), reported with the station
    Public gsLocation As String = ""
    'True when the program runs as administrator (set at load from IAmElevated); the saves and scheduled tasks need it
    Public gbRunningElevated As Boolean = False
    'Windows Update control on or off (WindowsUpdate section of the INI)
    Public gbControlWindowsUpdate As Boolean = False
    'PCToSugar's own service, upper case without ".exe", as IAmTheService compares its parent process with it
    Public gsServiceName As String = UCase(ReadIniValue("ServiceControl", "txtServiceServiceName", "PcToSugarService"))
    'the task list, kept in the program folder
    Public gsTaskXmlFile As String = gsAppPath & "\Tasks.xml"
    'where the new version is downloaded from (Settings section of the INI)
    Public gsNewVersionToDownload As String = ReadIniValue("Settings", "gsNewVersionToDownload", "")
End Module
