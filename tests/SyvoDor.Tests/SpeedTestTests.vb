Imports System.Reflection
Imports Xunit

' One class: the forms are never created concurrently.
Public Class SpeedTestTests
    <Fact>
    Public Sub WaitForPageToCompleteTimesOutOrFindsTheReachedPage()
        Dim f As SyvoDor.frmMain = SyvoDor.My.MyProject.Forms.frmMain
        f.WebBrowser1.Tag = ""
        Dim sw As Stopwatch = Stopwatch.StartNew()
        Assert.False(f.WaitForPageToComplete(f.WebBrowser1, "Internet-Speed", False, 1))
        Assert.InRange(sw.ElapsedMilliseconds, 1000, 5000)
        ' DocumentCompleted leaves the reached address in Tag; False compares without regard to case.
        f.WebBrowser1.Tag = "https://support.bell.ca/internet/internet-speed-test"
        Assert.True(f.WaitForPageToComplete(f.WebBrowser1, "Internet-Speed", False, 1))
        Assert.False(f.WaitForPageToComplete(f.WebBrowser1, "Internet-Speed", True, 1))
    End Sub

    ' End stops the whole process, so the attempts run in a child process: this assembly run with "retry" (Main below).
    <Fact>
    Public Sub RetryCounterEndsTheProgramAtTheThirdAttempt()
        Dim oInfo As New ProcessStartInfo(Process.GetCurrentProcess.MainModule.FileName, """" & New Uri(GetType(SpeedTestTests).Assembly.CodeBase).LocalPath & """ retry")
        oInfo.UseShellExecute = False
        oInfo.RedirectStandardOutput = True
        Using p As Process = Process.Start(oInfo)
            Dim sOut As String = p.StandardOutput.ReadToEnd
            Assert.True(p.WaitForExit(60000))
            Assert.Equal(0, p.ExitCode)
            Assert.Contains("attempt 3", sOut)
            Assert.DoesNotContain("not ended", sOut)
        End Using
    End Sub
End Class

Module RetryChild
    Sub Main(args() As String)
        Dim f As SyvoDor.frmMain = SyvoDor.My.MyProject.Forms.frmMain
        ' No WebBrowser engine under Mono: the test page counts as reached (as DocumentCompleted marks it),
        ' and its missing document makes each extraction fail.
        f.WebBrowser1.Tag = "https://support.bell.ca/Internet/Internet-Speed-Test"
        Console.WriteLine("attempt 1")
        f.Show() ' Load makes the first attempt
        For i As Integer = 2 To 3
            Console.WriteLine("attempt " & i)
            Console.Out.Flush()
            If i = 2 Then
                ' The countdown's last tick reads the results; the failed read starts this attempt.
                GetType(SyvoDor.frmMain).GetField("miSeconds", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(f, 1)
                GetType(SyvoDor.frmMain).GetMethod("Timer1_Tick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, New Object() {Nothing, EventArgs.Empty})
            Else
                f.SaveToolStripButton.PerformClick()
            End If
        Next
        Console.WriteLine("not ended")
    End Sub
End Module
