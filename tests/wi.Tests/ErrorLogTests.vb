Imports System.IO
Imports Xunit

Public Class ErrorLogTests
    <Fact>
    Public Sub EntryLayoutAndUnwritablePath()
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "wi_test_" & Guid.NewGuid.ToString & ".txt")
        wi.modErrorHandling.gsErrorLogFile = sFile
        Assert.True(wi.modErrorHandling.WriteToErrorLog("modTest", "Routine1", "Something failed", 20))
        Dim sLines() As String = File.ReadAllText(sFile).Split(New String() {vbCrLf}, StringSplitOptions.None)
        Assert.Matches("^Date/Time: \d{4}-\d\d-\d\d \d\d:\d\d:\d\d$", sLines(0))
        Assert.Equal("Module Name: modTest", sLines(1))
        Assert.Equal("Routine: Routine1", sLines(2))
        Assert.Equal("Line Number: 20", sLines(3))
        Assert.Equal("Message: Something failed", sLines(4))
        Assert.Equal("----------------------------------------------", sLines(5))
        wi.modErrorHandling.gsErrorLogFile = "/nonexistent_dir_for_test/x/log.txt"
        Assert.False(wi.modErrorHandling.WriteToErrorLog("m", "r", "t"))
        File.Delete(sFile)
    End Sub
End Class
