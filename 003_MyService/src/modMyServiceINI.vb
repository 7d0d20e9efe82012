Option Strict Off
Option Explicit On

''' <summary>
''' MyService.ini, the file the service reads and InstallService edits: the forms 003 and 005 call,
''' forwarded onto modINI.
''' </summary>
Partial Module modINI
    Private msMyServiceIniFileName As String = My.Application.Info.DirectoryPath & "\MyService.ini"

    'MyService: section, key, default; the file beside the service
    Public Function ReadINI(ByVal sSection As String, ByVal sKey As String, ByVal sDefault As String) As String
        Return ReadIni(msMyServiceIniFileName, sSection, sKey, CObj(sDefault))
    End Function

    Public Function WriteINI(ByVal sSection As String, ByVal sKey As String, ByVal sValue As String) As Boolean
        Return WriteIni(msMyServiceIniFileName, sSection, sKey, CObj(sValue))
    End Function

    'InstallService: section, key, default or value, then the file
    Public Function ReadIni(ByVal sSection As String, ByVal sKey As String, ByVal sDefault As String, ByVal sFileName As String) As String
        Return ReadIni(sFileName, sSection, sKey, CObj(sDefault))
    End Function

    Public Function WriteIni(ByVal sSection As String, ByVal sKey As String, ByVal sValue As String, ByVal sFileName As String) As Boolean
        Return WriteIni(sFileName, sSection, sKey, CObj(sValue))
    End Function
End Module
