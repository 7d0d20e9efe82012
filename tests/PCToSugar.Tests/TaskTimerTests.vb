Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

<Collection("PCToSugar")>
Public Class TaskTimerTests

    <Fact>
    Public Sub TimerTasks_Tick_RunsADueTaskOnceAndMarksItAsRun()
        Dim sTaskXmlFile As String = gsTaskXmlFile
        Dim sWebService As String = modREST.gsWebService
        Dim bSecure As Boolean = modREST.gbWebServiceSecure
        Dim sPath As String = Environment.GetEnvironmentVariable("PATH")
        Dim sPsDir As String = Path.Combine(Path.GetTempPath, "PCToSugarPs_" & Guid.NewGuid.ToString("N"))
        gsTaskXmlFile = Path.Combine(Path.GetTempPath, "PCToSugarTasks_" & Guid.NewGuid.ToString & ".xml")
        ' Nothing listens there: the report to the server fails at once, the task still runs.
        modREST.gsWebService = "127.0.0.1:9"
        modREST.gbWebServiceSecure = False
        ' powershell.exe here writes 100000 characters to its error stream and nothing else; timeout ends
        ' the writer after 20 s when that stream is not read, so the run ends either way.
        Directory.CreateDirectory(sPsDir)
        File.WriteAllText(Path.Combine(sPsDir, "powershell.exe"), "#!/bin/sh" & vbLf & "timeout 20 sh -c 'yes error 2>/dev/null | head -c 100000 >&2'" & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(sPsDir, "powershell.exe")).WaitForExit()
        Environment.SetEnvironmentVariable("PATH", sPsDir & ":" & sPath)
        Try
            Using f As New frmMain
                ' ID, then Date_Time_To_Run_At, TaskName, Task, Result, CommandType, Date_Start, Date_End,
                ' ReportedToServer, Task_Ran, Seconds_To_Run
                Dim sRunAt As String = Format(Now.AddMinutes(-1), "yyyy-MM-dd HH:mm:ss")
                Dim lvi As New ListViewItem("T1")
                lvi.SubItems.AddRange({sRunAt, "Echo", "echo the task ran", "", "Program", "", "", "0", "0", "10"})
                f.lstTasks.Items.Add(lvi)
                Dim lviPs As New ListViewItem("T2")
                lviPs.SubItems.AddRange({sRunAt, "Errors", "Get-Item C:\NoSuchFolder", "", "PowerShell", "", "", "0", "0", "10"})
                f.lstTasks.Items.Add(lviPs)
                Dim tick As MethodInfo = GetType(frmMain).GetMethod("TimerTasks_Tick", BindingFlags.NonPublic Or BindingFlags.Instance)

                tick.Invoke(f, {Nothing, EventArgs.Empty})
                Assert.Contains("the task ran", lvi.SubItems(4).Text)
                Assert.Equal("1", lvi.SubItems(9).Text)
                Assert.Equal(sRunAt, lvi.SubItems(1).Text)
                Assert.NotEqual("", lvi.SubItems(6).Text)
                Assert.Equal(100000, lviPs.SubItems(4).Text.Length)
                Assert.Equal("1", lviPs.SubItems(9).Text)
                Dim lstSaved As New ListView
                XMLToListView(lstSaved, gsTaskXmlFile, True)
                Assert.Equal("1", lstSaved.Items(0).SubItems(9).Text)

                ' Marked as run: the next tick leaves it alone.
                lvi.SubItems(4).Text = ""
                tick.Invoke(f, {Nothing, EventArgs.Empty})
                Assert.Equal("", lvi.SubItems(4).Text)
            End Using
        Finally
            File.Delete(gsTaskXmlFile)
            Directory.Delete(sPsDir, True)
            Environment.SetEnvironmentVariable("PATH", sPath)
            gsTaskXmlFile = sTaskXmlFile
            modREST.gsWebService = sWebService
            modREST.gbWebServiceSecure = bSecure
        End Try
    End Sub

End Class
