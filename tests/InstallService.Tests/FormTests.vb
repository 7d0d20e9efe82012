Imports System.IO
Imports Xunit
Imports InstallService

' One class: the tests share the program folder's MyService.ini and Settings.ini and create forms.
Public Class FormTests
    Private ReadOnly msDir As String = Global.InstallService.My.Application.Info.DirectoryPath
    Private ReadOnly msServiceIni As String = Path.Combine(msDir, "MyService.ini")
    Private ReadOnly msSettingsIni As String = Path.Combine(msDir, "Settings.ini")

    Private Sub Clean()
        For Each sFile As String In {msServiceIni, msSettingsIni, Path.Combine(msDir, "InstallUtil.blank"), Path.Combine(msDir, "TestSvc.exe")}
            File.Delete(sFile)
        Next
    End Sub

    <Fact>
    Public Sub SaveThenLoadRoundTripsEveryField()
        Clean()
        Using f As New frmMain
            f.txtName.Text = "TestSvc"
            f.txtTitle.Text = "Test Service"
            f.txtDescription.Text = "Runs the tests"
            f.txtEXEToLoad.Text = "C:\Tools\PCToSugar.exe"
            f.chkLogOnAsUser.Checked = True
            f.txtUserName.Text = ".\tester"
            f.txtPassword.Text = "p@ss word"
            f.cmdSave.PerformClick()
        End Using
        Dim sIni As String = File.ReadAllText(msServiceIni)
        Assert.Contains("LogOnAsUser=Yes", sIni)
        Assert.DoesNotContain("p@ss word", sIni)
        Assert.Matches("Password=\S+", sIni)

        Using f As New frmMain
            f.cmdLoad.PerformClick()
            Assert.Equal("TestSvc", f.txtName.Text)
            Assert.Equal("Test Service", f.txtTitle.Text)
            Assert.Equal("Runs the tests", f.txtDescription.Text)
            Assert.Equal("C:\Tools\PCToSugar.exe", f.txtEXEToLoad.Text)
            Assert.True(f.chkLogOnAsUser.Checked)
            Assert.Equal(".\tester", f.txtUserName.Text)
            Assert.Equal("p@ss word", f.txtPassword.Text)
            ' Unchecked and an empty password come back as "No" and "".
            f.chkLogOnAsUser.Checked = False
            f.txtPassword.Text = ""
            f.cmdSave.PerformClick()
        End Using
        Assert.Contains("LogOnAsUser=No", File.ReadAllText(msServiceIni))
        Using f As New frmMain
            f.cmdLoad.PerformClick()
            Assert.False(f.chkLogOnAsUser.Checked)
            Assert.Equal("", f.txtPassword.Text)
        End Using
        Clean()
    End Sub

    <Fact>
    Public Sub SettingsIniFillsOnlyEmptyFields()
        Clean()
        File.WriteAllText(msServiceIni, "[Settings]" & vbCrLf & "sServiceName=Mine" & vbCrLf & "User=me" & vbCrLf)
        File.WriteAllText(msSettingsIni, "[Settings]" & vbCrLf &
                          "gsServiceControlServiceName=Theirs" & vbCrLf &
                          "gsServiceControlDisplayName=Their Title" & vbCrLf &
                          "gsServiceControlDescription=Their Description" & vbCrLf &
                          "gsServiceControlUsername=them" & vbCrLf &
                          "gsServiceControlUserPassword=" & EncryptString("their pw") & vbCrLf)
        Using f As New frmMain
            f.cmdLoad.PerformClick()
            Assert.Equal("Mine", f.txtName.Text)
            Assert.Equal("me", f.txtUserName.Text)
            Assert.Equal("Their Title", f.txtTitle.Text)
            Assert.Equal("Their Description", f.txtDescription.Text)
            Assert.Equal("their pw", f.txtPassword.Text)
        End Using
        ' A password not written by EncryptString reads as "".
        File.WriteAllText(msServiceIni, "[Settings]" & vbCrLf & "Password=not encrypted" & vbCrLf)
        File.Delete(msSettingsIni)
        Using f As New frmMain
            f.cmdLoad.PerformClick()
            Assert.Equal("", f.txtPassword.Text)
        End Using
        Clean()
    End Sub

    <Fact>
    Public Sub RunMyProcessWaitsAndReturnsTheExitCode()
        ' A short program now and then exits before its priority is set; the runs are repeated so that
        ' this happens.
        For n As Integer = 1 To 500
            Assert.Equal("1", CStr(RunMyProcess("/bin/false", "", True, False, "", 10, True)))
        Next
    End Sub

    <Fact>
    Public Sub UnknownCommandLineWordIsIgnored()
        ' The test host's own arguments (--port ...) are the unknown words: Load runs none of the
        ' actions (INSTALL would copy InstallUtil.blank to TestSvc.exe) and closes the form.
        Assert.NotEmpty(Global.InstallService.My.Application.CommandLineArgs)
        Clean()
        File.WriteAllText(msServiceIni, "[Settings]" & vbCrLf & "sServiceName=TestSvc" & vbCrLf)
        File.WriteAllText(Path.Combine(msDir, "InstallUtil.blank"), "blank")
        Dim f As New frmMain
        f.Show()
        Assert.Equal("TestSvc", f.txtName.Text)
        Assert.True(f.IsDisposed)
        Assert.False(File.Exists(Path.Combine(msDir, "TestSvc.exe")))
        Clean()
    End Sub
End Class
