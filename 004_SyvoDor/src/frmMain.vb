''' <summary>
''' Runs an automated internet speed test in an embedded browser and saves the figures. Loading the
''' form navigates to a speed-test page, waits until DocumentCompleted has stored a matching address
''' in the browser's Tag, clicks the page's start button and starts a countdown on Timer1. When the
''' countdown reaches zero, the result panel is read, shown and written to the INI file. A failed
''' read navigates again, at most twice. Closing the form, a third attempt or the TimerKill
''' countdown ends the whole process with End.
''' </summary>
Public Class frmMain
    Private msModuleName As String = "frmSpeedTest"
    ''' <summary>
    ''' Counts navigation attempts. Load makes it 1 and two failed reads make it 2 and then 3, and
    ''' at 3 the process ends.
    ''' </summary>
    Private miRetries As Integer = 0
    ''' <summary>
    ''' Ticks left before the result is read. OpenToolStripButton_Click resets it to 60.
    ''' </summary>
    Private miSeconds As Integer = 60
    ''' <summary>
    ''' TimerKill ticks left before the process is ended unconditionally.
    ''' </summary>
    Private miKill As Integer = 300
    Private msIniFileName As String = gsIniFileName
    Public Function SetStatus(sText As String, Optional cBackColor As Color = Nothing) As Boolean
        Dim Success As Boolean = False
        Try
            WriteToProgramLog(sText, False)
            lblStatus.Text = sText
            ' With no colour given, the label falls back to the normal control background.
            If cBackColor = Nothing Then lblStatus.BackColor = SystemColors.Control Else lblStatus.BackColor = cBackColor
            lblStatus.Invalidate()
            ' Refresh repaints at once, so the status shows even while a wait loop is busy.
            Me.Refresh()
            Success = True
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "SetStatus", ex.Message, Erl)
        End Try
        Return Success
    End Function

    Private Sub WebBrowser1_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        ' WaitForPageToComplete polls this Tag to see which page finished loading.
        WebBrowser1.Tag = WebBrowser1.Url.ToString
        Me.Cursor = Cursors.Default
        SetStatus("Done. Reached: " & WebBrowser1.Tag)
    End Sub

    Private Sub WebBrowser1_Navigating(sender As Object, e As WebBrowserNavigatingEventArgs) Handles WebBrowser1.Navigating
        Me.Cursor = Cursors.WaitCursor
        ' Clearing the Tag keeps the previous page's address from satisfying a wait on the new
        ' navigation.
        WebBrowser1.Tag = ""
        SetStatus("Navigating...", Color.Yellow)
    End Sub

    Private Sub NewToolStripButton_Click(sender As Object, e As EventArgs) Handles NewToolStripButton.Click
        Try
            miRetries += 1
            ' End stops the process before any third navigation.
            If miRetries >= 3 Then End
            WebBrowser1.Navigate("https://support.bell.ca/Internet/Internet-Speed-Test#INT=Search_BestbetLink")
            ' The wait succeeds only when the reached address contains "Internet-Speed", ignoring
            ' case, within 30 seconds.
            If WaitForPageToComplete(WebBrowser1, "Internet-Speed", False, 30) Then
                OpenToolStripButton_Click(Nothing, Nothing)
            Else
                SetStatus("Failed to reach site")
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Wait(WaitInSeconds As Integer)
        Try
            Dim sw As New Stopwatch
            sw.Start()
            ' DoEvents keeps timer ticks and browser events running during the pause.
            While sw.ElapsedMilliseconds < (WaitInSeconds * 1000)
                Application.DoEvents()
            End While
            sw.Stop()
        Catch ex As Exception

        End Try
    End Sub

    Public Function WaitForPageToComplete(oBrowser As WebBrowser, sUrlPart As String, bCaseSensitive As Boolean, iTimeOutSeconds As Integer) As Boolean
        Dim Success As Boolean = False
        Try
            Dim sw As New Stopwatch
            sw.Start()
            ' DocumentCompleted puts the reached address in the browser's Tag; Navigating clears it.
            While Not Success AndAlso sw.ElapsedMilliseconds < (iTimeOutSeconds * 1000)
                Application.DoEvents()
                Threading.Thread.Sleep(10)
                ' Appending "" turns a Tag of Nothing into an empty string, so Contains never sees
                ' Nothing.
                Dim sReached As String = oBrowser.Tag & ""
                ' Both sides are upper-cased so that, for example, "internet-speed" matches
                ' "Internet-Speed".
                If bCaseSensitive Then Success = sReached.Contains(sUrlPart) Else Success = sReached.ToUpper.Contains(sUrlPart.ToUpper)
            End While
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "WaitForPageToComplete", ex.Message, Erl)
        End Try
        Return Success
    End Function

    Private Sub OpenToolStripButton_Click(sender As Object, e As EventArgs) Handles OpenToolStripButton.Click
        Try
            WebBrowser1.Document.GetElementById("skst-enh-init-test-btn").InvokeMember("click")
            miSeconds = 60
            ' The 2-second pause comes before Timer1 starts, so the countdown is measured from the
            ' click.
            Wait(2)
            Timer1.Enabled = True
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "OpenToolStripButton_Click", ex.Message, Erl)
            ' No button yet (the page may still be rendering): the countdown runs anyway, and the
            ' failed read at its end starts the retry.
            Timer1.Enabled = True
        End Try
    End Sub

    Private Sub SaveToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveToolStripButton.Click
        Try
            ' The result panel is reached by fixed child positions. Any change to the page layout
            ' throws here, and the catch then retries.
            For Each oChildElmt As HtmlElement In WebBrowser1.Document.GetElementById("skst-enh").Children(0).Children(0).Children(1).Children(0).Children(0).Children
                If oChildElmt.InnerText.ToUpper.Contains("MEASURED") Then
                    Dim sDownload As String = oChildElmt.Children(1).Children(1).OuterText.Trim
                    Dim sDownloadUnits As String = oChildElmt.Children(1).Children(2).OuterText.Trim
                    Dim sDownloadUnits2 As String = oChildElmt.Children(1).Children(3).OuterText.Trim
                    Dim sUpload As String = oChildElmt.Children(2).Children(0).OuterText.Trim
                    Dim sUploadUnits As String = oChildElmt.Children(2).Children(1).OuterText.Trim
                    Dim sUploadUnits2 As String = oChildElmt.Children(2).Children(2).OuterText.Trim
                    lblResult.Text = "D " & sDownload & sDownloadUnits & " " & sDownloadUnits2 & ",  U " & sUpload & sUploadUnits & " " & sUploadUnits2 & "; @ " & Format(Now, "yyyy-MM-dd HH:mm")
                    ' Each child containing "MEASURED" overwrites the same InternetSpeed key, so
                    ' the last match is the one stored.
                    WriteIni(msIniFileName, "Settings", "InternetSpeed", lblResult.Text)
                End If
            Next
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "SaveToolStripButton_Click", ex.Message, Erl)
            ' The retry adds one to miRetries and, on success, enables Timer1 again.
            NewToolStripButton_Click(Nothing, Nothing)
        End Try
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Try
            miSeconds -= 1
            lblSeconds.Text = miSeconds
            If miSeconds <= 0 Then
                Timer1.Enabled = False
                ' If no child contains "MEASURED", nothing is saved and no retry starts, so the
                ' form closes.
                SaveToolStripButton_Click(Nothing, Nothing)
                ' A retry started by a failed save has enabled Timer1 again and keeps the form open.
                ' Closing leads to End in FormClosing, which stops the process at once.
                If Not Timer1.Enabled Then Me.Close()
            End If
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "Timer1_Tick", ex.Message, Erl)
        End Try
    End Sub

    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        End
    End Sub

    Private Sub frmSpeedTest_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = My.Application.Info.AssemblyName & ", v." & My.Application.Info.Version.ToString
        ' The first test starts as soon as the form loads. This call sets miRetries to 1.
        NewToolStripButton_Click(Nothing, Nothing)
    End Sub

    Private Sub TimerKill_Tick(sender As Object, e As EventArgs) Handles TimerKill.Tick
        Try
            miKill -= 1
            lblKill.Text = "Termninating in " & miKill
            ' This limit ends the process whatever stage the test has reached.
            If miKill <= 0 Then End
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "TimerKill_Tick", ex.Message, Erl)
        End Try
    End Sub
End Class
