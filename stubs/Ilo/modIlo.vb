' Stand-in for ilo.exe, which PCToSugar (006) runs to read the HP iLO board of a server (a device,
' not in this repository). It reads no board and uses no network: it writes the [ILO] keys
' frmMain.LoadILO reads, with plain values that say they come from this stand-in, for the iLO
' address and user saved in the shared Settings.ini.
Option Strict Off
Option Explicit On

Module modIlo
    Private msModuleName As String = "modIlo"

    Sub Main()
        Try
            Dim sAddress As String = ReadIniValue("ILO", "txtILOAddress", "")
            Dim sText As String = "N/A (no iLO address saved)"
            If sAddress <> "" Then sText = "Stand-in: iLO at " & sAddress & " (user " & ReadIniValue("ILO", "txtILOUser", "") & ") not read"
            For Each sReading As String In New String() {"Bios", "Drives", "Fans", "Memory", "Network", "PowerSupplies", "Processors", "Temperatures", "Vrms"}
                WriteIniValue("ILO", "gsIloReading_" & sReading, sText)
            Next
            WriteIniValue("ILO", "iLoLastRead", Format(Now, "yyyy-MM-dd HH:mm:ss"))
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "Main", ex.Message, Erl)
        End Try
    End Sub
End Module
