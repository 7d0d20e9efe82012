''' <summary>
''' Collects facts about the machine it runs on: the logged-on terminal sessions through Cassia, the
''' ID, alias and version of a local remote-desktop executable, and the external IP, ISP and city
''' scraped from one of two lookup sites. The Load handler runs these steps in order and saves each
''' result to the ini file or, for sessions, to an XML file. It then closes the form, which ends the
''' process, when no command-line arguments were given. The IP fetch downloads on a worker thread
''' into msExternalIpReturnString while the UI thread pumps events. It then parses that string with
''' the extractor matching the configured searcher option, which fills the IP, ISP and city fields.
''' </summary>
Public Class frmAsi
    ''' <summary>
    ''' Module name passed to the error log by most methods here; the form's event handlers pass
    ''' Me.Name instead.
    ''' </summary>
    Private msModuleName As String = "frmMain"

    ''' <summary>
    ''' Results of the last parse, shown in the labels only when an IP was found; a failed parse
    ''' leaves values from an earlier fetch in place.
    ''' </summary>
    Private msExternalIP As String = ""
    Private msISP As String = ""
    Private msIspCity As String = ""
    ''' <summary>
    ''' Written on the UI thread before the worker starts, and read by the worker, so it must be set
    ''' before Start.
    ''' </summary>
    Private msExternalIpSiteUrl As String = ""
    ''' <summary>
    ''' Filled by the worker thread and read by the UI thread only after the worker has finished.
    ''' </summary>
    Private msExternalIpReturnString As String = ""

    Public Function SetStatus(ByVal sText As String, Optional ByVal cBackColor As Color = Nothing) As Boolean
        Dim bRetval As Boolean = False
        Try
            lblStatus.Text = sText
            ' Comparing with Nothing checks for Color.Empty, so omitting the argument restores the
            ' default ButtonFace background.
            If cBackColor = Nothing Then
                lblStatus.BackColor = SystemColors.ButtonFace
            Else
                lblStatus.BackColor = cBackColor
            End If
            lblStatus.Invalidate()
            ' Forces an immediate repaint so the new status shows even while the UI thread is busy
            ' in a long step.
            Me.Refresh()
            bRetval = True
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "SetStatus", ex.Message, Erl)
        End Try
        Return bRetval
    End Function

    Private Sub frmAsi_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            End
        Catch ex As Exception
            WriteToErrorLog(Me.Name, "frmAsi_FormClosing", ex.Message, Erl)
        End Try
    End Sub

    Private Sub frmAsi_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            Me.Text = My.Application.Info.AssemblyName & ", v." & My.Application.Info.Version.ToString
            cboExternalIpSearcher.Text = ReadIni(gsIniFileName, "Configuration", "cboExternalIpSearcher", "Opt.1")
            LoadActiveSessionList()
            ReadAnyDesk()
            ' Called directly with Nothing arguments; the handler ignores sender and e.
            cmdFetchExternalIP_Click(Nothing, Nothing)

            ' With no arguments the form only collects and saves data and then closes; with
            ' arguments it stays open.
            If My.Application.CommandLineArgs.Count > 0 Then

            Else
                Me.Close()
            End If

        Catch ex As Exception
            WriteToErrorLog(Me.Name, "frmAsi_Load", ex.Message, Erl)
        End Try
    End Sub

    Private Sub ReadAnyDesk()

        Try

            'Get the AnyDesk ID
            RunMyProcessAndReturnText("c:\Zaldatia\AnyDesk\AnyDesk.exe", "--get-id", lblAnyDeskID.Text, 5, False)

            'Get the AnyDesk alias
            RunMyProcessAndReturnText("c:\Zaldatia\AnyDesk\AnyDesk.exe", "--get-alias", lblAnydeskName.Text, 5, False)

            ' Version.Parse normalises the file's version string; if it throws, the three ini
            ' writes below are skipped.
            lblAnyDeskVersion.Text = Version.Parse(FileVersionInfo.GetVersionInfo("c:\Zaldatia\AnyDesk\AnyDesk.exe").FileVersion).ToString

            ' Stores whatever the labels hold after the two process calls, including earlier text
            ' if a call did not change it.
            WriteIni(gsIniFileName, "AnyDeskActiveSessionsAndILO", "lblAnyDeskID", lblAnyDeskID.Text)
            WriteIni(gsIniFileName, "AnyDeskActiveSessionsAndILO", "lblAnydeskName", lblAnydeskName.Text)
            WriteIni(gsIniFileName, "AnyDeskActiveSessionsAndILO", "lblAnyDeskVersion", lblAnyDeskVersion.Text)

        Catch ex As Exception
            WriteToErrorLog(Me.Name, "ReadAnyDesk", ex.Message, Erl)
        End Try

    End Sub

    Private Sub LoadActiveSessionList()
        Dim oTerminalServicesManager As Cassia.TerminalServicesManager = New Cassia.TerminalServicesManager
        Try

            WriteToProgramLog("LoadActiveSessionList", True, LogDestination.Program_Log)

            lstActiveSessions.Items.Clear()
            lstActiveSessions.Sorting = SortOrder.None

            Using server As Cassia.ITerminalServer = oTerminalServicesManager.GetRemoteServer(My.Computer.Name)
                server.Open()

                lstActiveSessions.SuspendLayout()

                For Each session As Cassia.ITerminalServicesSession In server.GetSessions
                    ' Sessions with no user name are skipped, so only logged-on sessions are
                    ' listed.
                    If Not String.IsNullOrEmpty(session.UserName) Then

                        ' The order of the sub-items below sets the column order in the list and
                        ' in the exported XML.
                        Dim lwTemp As ListViewItem = lstActiveSessions.Items.Add(session.SessionId.ToString)
                        lwTemp.SubItems.Add(ReturnString(session.UserName.ToUpper))
                        lwTemp.SubItems.Add(ReturnString(session.ConnectionState))
                        lwTemp.SubItems.Add(SecondsToText(CInt(session.IdleTime.TotalSeconds), UpToUnit.Days))
                        lwTemp.SubItems.Add(ReturnString(session.ClientBuildNumber))
                        lwTemp.SubItems.Add(ReturnString(session.ClientDisplay))
                        lwTemp.SubItems.Add(ReturnString(session.ClientIPAddress))
                        lwTemp.SubItems.Add(ReturnString(session.ClientName))
                        lwTemp.SubItems.Add(Format(session.ConnectTime, "yyyy-MM-dd HH:mm:ss"))
                        lwTemp.SubItems.Add(Format(session.CurrentTime, "yyyy-MM-dd HH:mm:ss"))
                        lwTemp.SubItems.Add(ReturnString(session.DisconnectTime))
                        lwTemp.SubItems.Add(ReturnString(session.DomainName))
                        lwTemp.SubItems.Add(ReturnString(session.LastInputTime))
                        lwTemp.SubItems.Add(Format(session.LoginTime, "yyyy-MM-dd HH:mm:ss"))
                        lwTemp.SubItems.Add(ReturnString(session.Server))
                        lwTemp.SubItems.Add(ReturnString(session.UserAccount))
                        lwTemp.SubItems.Add(ReturnString(session.WindowStationName))

                    End If
                Next

                ' Skipped if a session read throws, in which case the list stays suspended.
                lstActiveSessions.ResumeLayout()
            End Using

        Catch ex As Exception
            WriteToErrorLog(msModuleName, "LoadActiveSessionList", ex.Message, Erl)
        Finally
            oTerminalServicesManager = Nothing
            ' Runs even after an error, so the XML file always reflects the list as it stands,
            ' possibly empty or partial.
            ListViewToXML(lstActiveSessions, My.Application.Info.DirectoryPath & "\ActiveSessions.xml", "Table1")
        End Try
    End Sub

    Private Sub cmdFetchExternalIP_Click(sender As Object, e As EventArgs) Handles cmdFetchExternalIP.Click
        Try
            ' Re-read from the ini on every click, so the site choice follows the configuration
            ' rather than an edit to the combo box.
            cboExternalIpSearcher.Text = ReadIni(gsIniFileName, "Configuration", "cboExternalIpSearcher", "Opt.1")

            If CheckForInternetConnection() Then

            Else
                ' Exit Sub still runs the Finally block, which rewrites the current label values
                ' to the ini.
                Exit Sub
            End If

            lblExternalIpFetching.Visible = True
            SetStatus("Getting External IP info...", Color.Yellow)

            If cboExternalIpSearcher.Text = "Opt.1" Then
                msExternalIpSiteUrl = "https://ipapi.co/"
            Else
                msExternalIpSiteUrl = "http://www.spyber.com/"
            End If

            Dim tLoadSiteContents As Threading.Thread = New Threading.Thread(AddressOf LoadSiteContents)
            tLoadSiteContents.Start()

            ' Busy-waits while pumping messages so the form stays responsive until the download
            ' thread ends.
            While tLoadSiteContents.IsAlive
                My.Application.DoEvents()
            End While

            ExtractTextFromWebSite(msExternalIpReturnString)

            ' An empty or "n/a" IP means the parse found nothing usable, so the labels keep their
            ' previous text.
            If msExternalIP = "" Or msExternalIP.ToLower = "n/a" Then
            Else
                lblExternalIP.Text = msExternalIP
                lblISP.Text = msISP
                lblIspCity.Text = msIspCity
            End If
            SetStatus("Finished Getting External IP")

        Catch ex As Exception
            WriteToErrorLog(msModuleName, "cmdFetchExternalIP_Click", ex.Message, Erl)
        Finally
            lblExternalIpFetching.Visible = False
            ' Runs on every path, so the ini always holds what the labels show after the click.
            WriteIniValue("ThisComputer", "lblISP", lblISP.Text)
            WriteIniValue("ThisComputer", "lblIspCity", lblIspCity.Text)
            WriteIniValue("ThisComputer", "lblExternalIP", lblExternalIP.Text)
        End Try
    End Sub

    Public Sub LoadSiteContents()

        Try
            Using client As New Net.WebClient
                ' Process-wide ServicePointManager settings, applied before the download.
                Net.ServicePointManager.Expect100Continue = True
                Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault

                Dim requestHTML As Byte() = client.DownloadData(msExternalIpSiteUrl)
                ' The page is always decoded as UTF-8. If the download fails, the Catch empties
                ' msExternalIpReturnString, so no page from an earlier fetch is read again.
                msExternalIpReturnString = System.Text.Encoding.UTF8.GetString(requestHTML)
            End Using

        Catch ex As Exception
            WriteToErrorLog(msModuleName, "LoadSiteContents", ex.Message, Erl)
            msExternalIpReturnString = ""
        End Try
    End Sub

    Private Function ExtractTextFromWebSite(ByVal sText As String) As Boolean
        Dim bRetval As Boolean = False
        Try

            If cboExternalIpSearcher.Text = "Opt.1" Then
                bRetval = ExtractFromFirstChoice(sText)
            Else
                bRetval = ExtractFromSpyber(sText)
            End If


        Catch ex As Exception
            WriteToErrorLog(msModuleName, "ExtractTextFromWebSite", ex.Message, Erl)
        End Try
        Return bRetval
    End Function

    Private Function ExtractFromFirstChoice(ByVal sHold As String) As Boolean
        Dim bRetval As Boolean = False
        Dim lLoc As Integer
        Dim lLoc2 As Integer

        Try
            ' InStr is 1-based and Substring 0-based, so a 1-based position of ">" used as a
            ' Substring index starts right after it. For "<td>1.2</td>" at position 1, "<td" gives
            ' 1+1=2, ">" is at 4 and "</td>" at 8, so lLoc2 is 7 and Substring(4, 3) returns
            ' "1.2". A missing marker returns 0, and InStr then throws on a start of 0, so the
            ' function logs and returns False with only the earlier fields updated.
            lLoc = InStr(sHold, "IP Address</td>", CompareMethod.Binary)
            lLoc = InStr(lLoc, sHold, "<td", CompareMethod.Binary) + 1
            lLoc = InStr(lLoc, sHold, ">", CompareMethod.Binary)
            lLoc2 = InStr(lLoc + 1, sHold, "</td>", CompareMethod.Binary) - 1
            msExternalIP = sHold.Substring(lLoc, lLoc2 - lLoc).Trim


            lLoc = InStr(sHold, "Org</td>", CompareMethod.Binary)
            lLoc = InStr(lLoc, sHold, "<td", CompareMethod.Binary) + 1
            lLoc = InStr(lLoc, sHold, ">", CompareMethod.Binary)
            ' Stops at the first "<" rather than "</td>", so only text before any tag inside the
            ' cell is taken.
            lLoc2 = InStr(lLoc + 1, sHold, "<", CompareMethod.Binary) - 1
            msISP = sHold.Substring(lLoc, lLoc2 - lLoc).Trim

            lLoc = InStr(sHold, "City</td>", CompareMethod.Binary)
            lLoc = InStr(lLoc, sHold, "<td", CompareMethod.Binary) + 1
            lLoc = InStr(lLoc, sHold, ">", CompareMethod.Binary)
            lLoc2 = InStr(lLoc, sHold, "<", CompareMethod.Binary) - 1
            ' The current time is appended, so the city label also records when the lookup was
            ' made.
            msIspCity = sHold.Substring(lLoc, lLoc2 - lLoc).Trim & ", " & Format(Now, "yyyy-MM-dd HH:mm:ss")

            lLoc = InStr(sHold, "Longitude</td>", CompareMethod.Binary)
            lLoc = InStr(lLoc, sHold, "<td", CompareMethod.Binary) + 1
            lLoc = InStr(lLoc, sHold, ">", CompareMethod.Binary)
            lLoc2 = InStr(lLoc + 1, sHold, "</td>", CompareMethod.Binary) - 1
            ' Spaces are removed so the coordinate text can sit inside the map URL without gaps.
            Dim sTemp As String = sHold.Substring(lLoc, lLoc2 - lLoc).Trim.Replace(" ", "")

            gsLocation = "https://www.google.com/maps/@" & sTemp & ",15z"
            WriteIniValue("ThisComputer", "gsLocation", gsLocation)
            bRetval = True

        Catch ex As Exception
            WriteToErrorLog(msModuleName, "ExtractFromFirstChoice", ex.Message, Erl)
        End Try
        Return bRetval
    End Function

    Private Function ExtractFromSpyber(ByVal sHold As String) As Boolean
        Dim bRetval As Boolean = False
        Dim lLoc As Integer
        Dim lLoc2 As Integer

        Try
            ' Starting 8 characters past the heading skips the heading's own "IP", so the next
            ' "IP" is found. Adding 1 to its 1-based position gives the 0-based index just after
            ' "IP", and the value runs up to the following "</b>".
            lLoc = InStr(sHold, "Your IP address and ISP") + 8
            lLoc = InStr(lLoc, sHold, "IP", vbBinaryCompare) + 1
            lLoc2 = InStr(lLoc + 1, sHold, "</b>", vbBinaryCompare) - 1
            msExternalIP = sHold.Substring(lLoc, lLoc2 - lLoc).Trim

            ' The search starts beyond the IP's closing "</b>" and finds the next one. Adding 3 to
            ' its 1-based position gives the 0-based index just after it, so the ISP is the text
            ' from there to the next tag.
            lLoc = InStr(lLoc2 + 5, sHold, "</b>", vbBinaryCompare) + 3
            lLoc2 = InStr(lLoc + 1, sHold, "<", vbBinaryCompare) - 1
            msISP = sHold.Substring(lLoc, lLoc2 - lLoc).Trim

            ' Same offset scheme: skip past "City:", find the next "</b>", and take the text up to
            ' the following tag.
            lLoc = InStr(sHold, "City:", vbBinaryCompare) + 5
            lLoc = InStr(lLoc + 1, sHold, "</b>", vbBinaryCompare) + 3
            lLoc2 = InStr(lLoc, sHold, "<", vbBinaryCompare) - 1
            msIspCity = sHold.Substring(lLoc, lLoc2 - lLoc).Trim & ", " & Format(Now, "yyyy-MM-dd HH:mm:ss")


            bRetval = True

        Catch ex As Exception
            WriteToErrorLog(msModuleName, "ExtractFromSpyber", ex.Message, Erl)
        End Try
        Return bRetval
    End Function


End Class
