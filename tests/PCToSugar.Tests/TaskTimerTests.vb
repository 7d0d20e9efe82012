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
        gsTaskXmlFile = Path.Combine(Path.GetTempPath, "PCToSugarTasks_" & Guid.NewGuid.ToString & ".xml")
        ' Nothing listens there: the report to the server fails at once, the task still runs.
        modREST.gsWebService = "127.0.0.1:9"
        modREST.gbWebServiceSecure = False
        Try
            Using f As New frmMain
                ' ID, then Date_Time_To_Run_At, TaskName, Task, Result, CommandType, Date_Start, Date_End,
                ' ReportedToServer, Task_Ran, Seconds_To_Run
                Dim sRunAt As String = Format(Now.AddMinutes(-1), "yyyy-MM-dd HH:mm:ss")
                Dim lvi As New ListViewItem("T1")
                lvi.SubItems.AddRange({sRunAt, "Echo", "echo the task ran", "", "Program", "", "", "0", "0", "10"})
                f.lstTasks.Items.Add(lvi)
                Dim tick As MethodInfo = GetType(frmMain).GetMethod("TimerTasks_Tick", BindingFlags.NonPublic Or BindingFlags.Instance)

                tick.Invoke(f, {Nothing, EventArgs.Empty})
                Assert.Contains("the task ran", lvi.SubItems(4).Text)
                Assert.Equal("1", lvi.SubItems(9).Text)
                Assert.Equal(sRunAt, lvi.SubItems(1).Text)
                Assert.NotEqual("", lvi.SubItems(6).Text)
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
            gsTaskXmlFile = sTaskXmlFile
            modREST.gsWebService = sWebService
            modREST.gbWebServiceSecure = bSecure
        End Try
    End Sub

End Class
