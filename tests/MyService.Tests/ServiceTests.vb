Imports System.IO
Imports System.Reflection
Imports System.ServiceProcess
Imports Xunit

'The service as the service host runs it: OnStart and OnStop on MyService.ini beside MyService.exe.
Public Class ServiceTests
    Private ReadOnly msIni As String = Path.Combine(Path.GetDirectoryName(GetType(Service1).Assembly.Location), "MyService.ini")

    Private Sub CallService(oService As Service1, sName As String, ParamArray oArgs() As Object)
        GetType(Service1).GetMethod(sName, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(oService, oArgs)
    End Sub

    Private Function ChildProcess(oService As Service1) As Process
        Return CType(GetType(Service1).GetField("_moMyProcess", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(oService), Process)
    End Function

    <Fact>
    Public Sub StartsTheExeRestartsItAfterItExitsAndKillsItOnStop()
        Dim sScript As String = Path.Combine(Path.GetTempPath(), "myservice_child_" & Guid.NewGuid.ToString("N") & ".sh")
        File.WriteAllText(sScript, "#!/bin/sh" & vbLf & "sleep 60" & vbLf)
        Process.Start("chmod", "+x " & sScript).WaitForExit()
        File.WriteAllText(msIni, "[Settings]" & vbCrLf & "ExeToLoad=" & sScript & vbCrLf & "Priority=Normal" & vbCrLf)
        modErrorHandling.gsProgramLogFile = sScript & ".log"
        Dim oService As New Service1
        CallService(oService, "OnStart", New Object() {New String() {}})
        Try
            Dim oFirst As Process = ChildProcess(oService)
            Assert.False(oFirst.HasExited)
            Assert.Contains("[Information]", File.ReadAllText(msIni))
            oFirst.Kill()
            Dim oWatch As Stopwatch = Stopwatch.StartNew
            Do While ChildProcess(oService) Is oFirst AndAlso oWatch.Elapsed.TotalSeconds < 12
                Threading.Thread.Sleep(200)
            Loop
            Dim oSecond As Process = ChildProcess(oService)
            Assert.NotSame(oFirst, oSecond)
            Assert.False(oSecond.HasExited)
        Finally
            CallService(oService, "OnStop")
        End Try
        Assert.True(ChildProcess(oService).WaitForExit(5000))
        Dim sLog As String = File.ReadAllText(sScript & ".log")
        For Each sLine As String In {"On Start", "StartMyProcess", "Restarting Process", "OnStop"}
            Assert.Contains(" " & sLine & vbCrLf, sLog)
        Next
        File.Delete(sScript)
        File.Delete(sScript & ".log")
    End Sub

    <Fact>
    Public Sub RetriesTheExeWhenTheFirstStartFails()
        Dim sScript As String = Path.Combine(Path.GetTempPath(), "myservice_child_" & Guid.NewGuid.ToString("N") & ".sh")
        File.WriteAllText(msIni, "[Settings]" & vbCrLf & "ExeToLoad=" & sScript & vbCrLf & "Priority=Normal" & vbCrLf)
        Dim oService As New Service1
        CallService(oService, "OnStart", New Object() {New String() {}})
        Try
            ' The exe appears only after the failed first start; a later tick starts it.
            File.WriteAllText(sScript, "#!/bin/sh" & vbLf & "sleep 60" & vbLf)
            Process.Start("chmod", "+x " & sScript).WaitForExit()
            Dim oWatch As Stopwatch = Stopwatch.StartNew
            Do While ChildProcess(oService) Is Nothing AndAlso oWatch.Elapsed.TotalSeconds < 12
                Threading.Thread.Sleep(200)
            Loop
            Assert.False(ChildProcess(oService).HasExited)
        Finally
            CallService(oService, "OnStop")
        End Try
        Assert.True(ChildProcess(oService).WaitForExit(5000))
        File.Delete(sScript)
    End Sub

    <Fact>
    Public Sub MissingPriorityIsWrittenBackAsIdle()
        File.WriteAllText(msIni, "[Settings]" & vbCrLf & "ExeToLoad=" & vbCrLf)
        Dim oService As New Service1
        CallService(oService, "SetMyPriority")
        Assert.Equal("Idle", modINI.ReadIni(msIni, "Settings", "Priority", CObj("missing")))
    End Sub
End Class
