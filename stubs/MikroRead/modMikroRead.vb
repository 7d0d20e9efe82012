' Stand-in for MikroRead.exe, which PCToSugar (006) runs (argument "auto") to read the Mikrotik
' router of the site (a device, not in this repository). It reads no router and uses no network:
' it writes the [Mikrotik] keys frmMain.LoadMikrotikValues reads, with plain values that say they
' come from this stand-in, for the router address and user saved in the shared Settings.ini.
Option Strict Off
Option Explicit On

Module modMikroRead
    Private msModuleName As String = "modMikroRead"

    Sub Main()
        Try
            Dim sAddress As String = ReadIniValue("Mikrotik", "IP", "")
            Dim sText As String = "N/A (no router address saved)"
            If sAddress <> "" Then sText = "Stand-in: Mikrotik at " & sAddress & " (user " & ReadIniValue("Mikrotik", "User", "") & ") not read"
            For Each sKey As String In New String() {"lblAllowRequestDNS", "lblCloud", "lblExternalIP", "lblFirmware", "lblIpServices", "lblRouterInfo", "lblSerialNumber"}
                WriteIniValue("Mikrotik", sKey, sText)
            Next
            WriteIniValue("Mikrotik", "Mikrotik_LastRead", Format(Now, "yyyy-MM-dd HH:mm:ss"))
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "Main", ex.Message, Erl)
        End Try
    End Sub
End Module
