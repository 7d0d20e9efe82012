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
End Module
