Option Strict Off
Option Explicit On

''' <summary>
''' The station's local id, made once and kept in the registry (HKLM), so it stays the same for
''' every user and for the service. Mono keeps a registry of its own.
''' </summary>
Module modStationID
    Private msModuleName As String = "modStationID"
    Private Const msRegistryKey As String = "SOFTWARE\PCToSugar"
    Private Const msRegistryValue As String = "StationLocalID"

    ''' <summary>The kept id; when there is none yet, a new one is made and kept. "" when it cannot be kept.</summary>
    Public Function GetOrSetUniqueID() As String
        Dim sID As String = ""
        Try
            Using oKey As Microsoft.Win32.RegistryKey = My.Computer.Registry.LocalMachine.OpenSubKey(msRegistryKey)
                If oKey IsNot Nothing Then sID = CStr(oKey.GetValue(msRegistryValue, ""))
            End Using
            If sID = "" Then
                sID = GenerateSugarID()
                If SetUniqueID(sID) = False Then sID = ""
            End If
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "GetOrSetUniqueID", ex.Message, Erl)
        End Try
        Return sID
    End Function

    Public Function SetUniqueID(ByVal sID As String) As Boolean
        Try
            Using oKey As Microsoft.Win32.RegistryKey = My.Computer.Registry.LocalMachine.CreateSubKey(msRegistryKey)
                oKey.SetValue(msRegistryValue, sID)
            End Using
            Return True
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "SetUniqueID", ex.Message, Erl)
            Return False
        End Try
    End Function
End Module
