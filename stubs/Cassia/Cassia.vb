Option Strict Off
Option Explicit On

' STAND-IN for the Cassia library (Terminal Services sessions of a Windows server), which no package
' registry here serves. It holds only the members asi.exe (001_ASi frmAsi) calls, and reads this
' machine's signed-in sessions for real from `who -u`: one session per entry (user, terminal, login
' time, idle time, process id, remote host). Cassia's interfaces are plain classes here; the root
' namespace (Cassia) is the library's namespace.
Public Enum ConnectionState
    Active
End Enum

Public Class TerminalServicesManager
    Public Function GetRemoteServer(ByVal sServerName As String) As ITerminalServer
        Return New ITerminalServer(sServerName)
    End Function
End Class

Public Class ITerminalServer
    Implements IDisposable

    Public ReadOnly ServerName As String

    Public Sub New(ByVal sServerName As String)
        ServerName = sServerName
    End Sub

    ' `who` reads the local login records, so there is no connection to open.
    Public Sub Open()
    End Sub

    Public Function GetSessions() As List(Of ITerminalServicesSession)
        Dim lstSessions As New List(Of ITerminalServicesSession)
        Dim pi As New Diagnostics.ProcessStartInfo("who", "-u")
        pi.UseShellExecute = False
        pi.RedirectStandardOutput = True
        Dim sText As String
        Using p As Diagnostics.Process = Diagnostics.Process.Start(pi)
            sText = p.StandardOutput.ReadToEnd
            p.WaitForExit()
        End Using
        ' user  terminal  login time  idle (. | ? | old | hh:mm)  pid  (remote host)
        Dim rx As New Text.RegularExpressions.Regex("^(\S+)\s+(\S+)\s+(.*?\d{1,2}:\d\d)\s+(\.|\?|old|\d+:\d\d)\s+(\d+)(?:\s+\((.*)\))?")
        For Each sLine As String In sText.Split(New Char() {ChrW(10)}, StringSplitOptions.RemoveEmptyEntries)
            Dim m As Text.RegularExpressions.Match = rx.Match(sLine)
            If m.Success Then lstSessions.Add(New ITerminalServicesSession(Me, m.Groups))
        Next
        Return lstSessions
    End Function

    Public Overrides Function ToString() As String
        Return ServerName
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class

Public Class ITerminalServicesSession
    Public Property SessionId As Integer
    Public Property UserName As String
    Public Property ConnectionState As ConnectionState = ConnectionState.Active
    Public Property IdleTime As TimeSpan
    Public Property ClientBuildNumber As Integer
    Public Property ClientDisplay As Object
    Public Property ClientIPAddress As Net.IPAddress
    Public Property ClientName As String
    Public Property ConnectTime As DateTime?
    Public Property CurrentTime As DateTime? = DateTime.Now
    Public Property DisconnectTime As DateTime?
    Public Property DomainName As String
    Public Property LastInputTime As DateTime?
    Public Property LoginTime As DateTime?
    Public Property Server As ITerminalServer
    Public Property UserAccount As String
    Public Property WindowStationName As String

    Friend Sub New(ByVal oServer As ITerminalServer, ByVal g As Text.RegularExpressions.GroupCollection)
        Server = oServer
        UserName = g(1).Value
        WindowStationName = g(2).Value
        ' `who` prints 2026-12-15 23:15 in a UTF-8 locale and Dec 15 23:15 (no year) in the C locale;
        ' a login without a year lies in the past, so one that would fall later than now is last year's.
        Dim dLogin As DateTime
        If DateTime.TryParseExact(Text.RegularExpressions.Regex.Replace(g(3).Value, "\s+", " "), {"yyyy-MM-dd HH:mm", "MMM d HH:mm"}, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dLogin) Then
            If dLogin > DateTime.Now Then dLogin = dLogin.AddYears(-1)
            LoginTime = dLogin
            ConnectTime = dLogin
        End If
        Select Case g(4).Value
            Case ".", "?" : IdleTime = TimeSpan.Zero
            Case "old" : IdleTime = TimeSpan.FromDays(1)
            Case Else : IdleTime = TimeSpan.Parse(g(4).Value)
        End Select
        LastInputTime = CurrentTime.Value - IdleTime
        SessionId = CInt(g(5).Value)
        ClientName = g(6).Value
        Dim oAddress As Net.IPAddress = Nothing
        If Net.IPAddress.TryParse(ClientName, oAddress) Then ClientIPAddress = oAddress
        DomainName = oServer.ServerName
        UserAccount = DomainName & "\" & UserName
    End Sub
End Class
