Imports System.IO
Imports System.Reflection
Imports Xunit

' One class, so no two forms are created at the same time. Nothing here reaches the internet: the
' web lookups go through a proxy on this machine (a closed port, or a listener serving a saved page).
Public Class AsiTests
    Private ReadOnly msDir As String = ASi.modINI.gsIniFileName.Substring(0, ASi.modINI.gsIniFileName.Length - "\Settings.ini".Length)
    Private ReadOnly msPages As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Pages")

    Private Shared Function CallForm(ByVal frm As Object, ByVal sName As String, ParamArray args() As Object) As Object
        Return frm.GetType.GetMethod(sName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, args)
    End Function

    Private Shared Function FormField(ByVal frm As Object, ByVal sName As String) As String
        Return frm.GetType.GetField(sName, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm)
    End Function

    Private Function ReadKey(ByVal sSection As String, ByVal sKey As String, Optional ByVal sIniFile As String = Nothing) As String
        Return ASi.modINI.ReadIni(If(sIniFile, ASi.modINI.gsIniFileName), sSection, sKey, "missing")
    End Function

    Private Shared Function ClosedPort() As Integer
        Dim oListener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        oListener.Start()
        ClosedPort = CType(oListener.LocalEndpoint, Net.IPEndPoint).Port
        oListener.Stop()
    End Function

    ' A proxy that answers every request with the page.
    Private Shared Sub ServePage(ByVal oListener As Net.Sockets.TcpListener, ByVal sPage As String)
        Try
            Do
                Using oClient As Net.Sockets.TcpClient = oListener.AcceptTcpClient, oStream As Stream = oClient.GetStream
                    Dim oReader As New StreamReader(oStream)
                    Do While oReader.ReadLine <> ""
                    Loop
                    Dim bBody() As Byte = Text.Encoding.UTF8.GetBytes(sPage)
                    Dim bHead() As Byte = Text.Encoding.ASCII.GetBytes("HTTP/1.1 200 OK" & vbCrLf & "Content-Length: " & bBody.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                    oStream.Write(bHead, 0, bHead.Length)
                    oStream.Write(bBody, 0, bBody.Length)
                End Using
            Loop
        Catch
            ' the listener was stopped
        End Try
    End Sub

    <Fact>
    Public Sub SessionsBecomeRowsOfActiveSessionsXml()
        ' A `who` of the test's own, first on PATH, stands for this machine's login records.
        Dim sBin As String = Path.Combine(Path.GetTempPath, "asi_who_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(sBin)
        File.WriteAllText(Path.Combine(sBin, "who"), "#!/bin/sh" & vbLf & "echo 'alice    pts/3        2024-05-01 10:00 00:05        4321 (192.0.2.44)'" & vbLf & "echo 'bob      pts/4        Jan  1 00:00   .          4400'" & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(sBin, "who")).WaitForExit()
        Dim sOldPath As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", sBin & ":" & sOldPath)
        Try
            Using frm As New ASi.frmAsi
                CallForm(frm, "LoadActiveSessionList")
                Assert.Equal(2, frm.lstActiveSessions.Items.Count)
            End Using
        Finally
            Environment.SetEnvironmentVariable("PATH", sOldPath)
            Directory.Delete(sBin, True)
        End Try
        Dim ds As New Data.DataSet
        ds.ReadXml(msDir & "\ActiveSessions.xml")
        Dim oRow As Data.DataRow = ds.Tables("Table1").Rows(0)
        Assert.Equal("4321", oRow("Session_e"))
        Assert.Equal("ALICE", oRow("UserName_e"))
        Assert.Equal("Active", oRow("State_e"))
        Assert.Equal("0d 00:05:00", oRow("IdleTime_e"))
        Assert.Equal("192.0.2.44", oRow("ClientIP_e"))
        Assert.Equal("2024-05-01 10:00:00", oRow("LoginTime_e"))
        Assert.Equal("pts/3", oRow("WindowStationName_e"))
        ' the C locale's form, with no year
        Assert.Equal(Now.Year & "-01-01 00:00:00", ds.Tables("Table1").Rows(1)("LoginTime_e"))
        ' read back as PCToSugar's LoadAnyDeskAndSessions does
        Dim lst As New System.Windows.Forms.ListView
        Assert.True(ASi.modXML.XMLToListView(lst, msDir & "\ActiveSessions.xml", True))
        Assert.Equal("ALICE", lst.Items(0).SubItems(1).Text)
    End Sub

    <Fact>
    Public Sub AnyDeskMissingIsLoggedAndNoKeyWritten()
        File.Delete(ASi.modINI.gsIniFileName)
        File.Delete(ASi.modErrorHandling.gsErrorLogFile)
        Using frm As New ASi.frmAsi
            CallForm(frm, "ReadAnyDesk")
        End Using
        Assert.Contains("Routine: ReadAnyDesk", File.ReadAllText(ASi.modErrorHandling.gsErrorLogFile))
        Assert.Equal("missing", ReadKey("AnyDeskActiveSessionsAndILO", "lblAnyDeskID"))
        Assert.Equal("missing", ReadKey("AnyDeskActiveSessionsAndILO", "lblAnyDeskVersion"))
    End Sub

    <Fact>
    Public Sub PageExtractorsOfBothSites()
        Dim sPage As String = File.ReadAllText(Path.Combine(msPages, "ipapi.html"))
        Using frm As New ASi.frmAsi
            frm.cboExternalIpSearcher.Text = "Opt.1"
            Assert.True(CallForm(frm, "ExtractTextFromWebSite", sPage))
            Assert.Equal("203.0.113.7", FormField(frm, "msExternalIP"))
            Assert.Equal("Example Fiber B.V.", FormField(frm, "msISP"))
            Assert.StartsWith("Amsterdam, ", FormField(frm, "msIspCity"))
            Assert.Equal("https://www.google.com/maps/@52.3740,4.8897,15z", ASi.modGlobals.gsLocation)
            ' a page missing a heading
            Assert.False(CallForm(frm, "ExtractTextFromWebSite", sPage.Replace("<td>City</td>", "<td></td>")))

            frm.cboExternalIpSearcher.Text = "Opt.2"
            Assert.True(CallForm(frm, "ExtractTextFromWebSite", File.ReadAllText(Path.Combine(msPages, "spyber.html"))))
            Assert.Equal("198.51.100.23", FormField(frm, "msExternalIP"))
            Assert.Equal("Example Cable Net", FormField(frm, "msISP"))
            Assert.StartsWith("Utrecht, ", FormField(frm, "msIspCity"))
        End Using
    End Sub

    <Fact>
    Public Sub FetchExternalIpWritesTheKeysWithAndWithoutConnection()
        Dim oOldProxy As Net.IWebProxy = Net.WebRequest.DefaultWebProxy
        Dim oListener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        ASi.modINI.WriteIni(ASi.modINI.gsIniFileName, "Configuration", "cboExternalIpSearcher", "Opt.2")
        Try
            Using frm As New ASi.frmAsi
                ' without a connection the labels keep their values and are written back
                Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:" & ClosedPort())
                frm.lblExternalIP.Text = "192.0.2.1"
                frm.lblISP.Text = "Old ISP"
                frm.lblIspCity.Text = "Old City"
                CallForm(frm, "cmdFetchExternalIP_Click", Nothing, Nothing)
                Assert.Equal("192.0.2.1", ReadKey("ThisComputer", "lblExternalIP"))
                Assert.Equal("Old ISP", ReadKey("ThisComputer", "lblISP"))
                Assert.Equal("Old City", ReadKey("ThisComputer", "lblIspCity"))

                ' with a connection the chosen site's page is read
                oListener.Start()
                Dim sPage As String = File.ReadAllText(Path.Combine(msPages, "spyber.html"))
                Dim tServe As New Threading.Thread(Sub() ServePage(oListener, sPage))
                tServe.IsBackground = True
                tServe.Start()
                Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:" & CType(oListener.LocalEndpoint, Net.IPEndPoint).Port)
                CallForm(frm, "cmdFetchExternalIP_Click", Nothing, Nothing)
                Assert.Equal("198.51.100.23", frm.lblExternalIP.Text)
                Assert.Equal("198.51.100.23", ReadKey("ThisComputer", "lblExternalIP"))
                Assert.Equal("Example Cable Net", ReadKey("ThisComputer", "lblISP"))
                Assert.StartsWith("Utrecht, ", ReadKey("ThisComputer", "lblIspCity"))
            End Using
        Finally
            oListener.Stop()
            Net.WebRequest.DefaultWebProxy = oOldProxy
        End Try
    End Sub

    <Fact>
    Public Sub StartExitsWithoutArgumentAndStaysOpenWithOne()
        ' asi.exe runs from the test folder (the tests' own copy of the assembly may be elsewhere)
        Dim sDir As String = AppDomain.CurrentDomain.BaseDirectory
        File.Delete(Path.Combine(sDir, "ActiveSessions.xml"))
        File.Delete(Path.Combine(sDir, "Settings.ini"))
        Dim sProxy As String = "http://127.0.0.1:" & ClosedPort()
        For Each sArgument As String In {"", " keep"}
            Dim pi As New ProcessStartInfo("mono", """" & Path.Combine(sDir, "ASi.exe") & """" & sArgument)
            pi.UseShellExecute = False
            pi.EnvironmentVariables("http_proxy") = sProxy
            pi.EnvironmentVariables("https_proxy") = sProxy
            Using p As Process = Process.Start(pi)
                If sArgument = "" Then
                    Assert.True(p.WaitForExit(60000))
                    Assert.True(File.Exists(Path.Combine(sDir, "ActiveSessions.xml")))
                    Assert.Equal("", ReadKey("ThisComputer", "lblExternalIP", Path.Combine(sDir, "Settings.ini")))
                Else
                    Assert.False(p.WaitForExit(8000))
                    p.Kill()
                End If
            End Using
        Next
    End Sub
End Class
