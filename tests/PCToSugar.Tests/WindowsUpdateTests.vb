Imports System.IO
Imports System.Reflection
Imports Xunit

<Collection("PCToSugar")>
Public Class WindowsUpdateTests

    Private Shared Sub Invoke(f As frmMain, sName As String, ParamArray args As Object())
        GetType(frmMain).GetMethod(sName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, args)
    End Sub

    Private Shared Function Field(f As frmMain, sName As String) As Object
        Return GetType(frmMain).GetField(sName, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
    End Function

    <Fact>
    Public Sub cmdWindowsUpdateSave_ThenLoad_GivesTheControlSettingsBack()
        Dim sIniFileName As String = gsIniFileName
        gsIniFileName = Path.Combine(Path.GetTempPath, "PCToSugarWU_" & Guid.NewGuid.ToString & ".ini")
        Try
            Using f As New frmMain
                f.chkWindowsupdateControlEnable.Checked = True
                Assert.True(gbControlWindowsUpdate)
                f.cboWindowsUpdateControlDay.SelectedIndex = 3
                f.cboWindowsUpdateControlTime.SelectedIndex = 4
                f.cboWindowsUpdateRebootDay.SelectedIndex = 5
                f.cboWindowsUpdateRebootTime.SelectedIndex = 6
                Invoke(f, "cmdWindowsUpdateSave_Click", Nothing, EventArgs.Empty)
            End Using
            Using f As New frmMain
                gbControlWindowsUpdate = False
                Invoke(f, "cmdLoad_Click", Nothing, EventArgs.Empty)
                Assert.True(f.chkWindowsupdateControlEnable.Checked)
                Assert.True(gbControlWindowsUpdate)
                Assert.Equal(3, f.cboWindowsUpdateControlDay.SelectedIndex)
                Assert.Equal(4, f.cboWindowsUpdateControlTime.SelectedIndex)
                Assert.Equal(5, f.cboWindowsUpdateRebootDay.SelectedIndex)
                Assert.Equal(6, f.cboWindowsUpdateRebootTime.SelectedIndex)
            End Using
        Finally
            File.Delete(gsIniFileName)
            gsIniFileName = sIniFileName
            gbControlWindowsUpdate = False
        End Try
    End Sub

    <Fact>
    Public Sub RebootCombos_SetTheNextRebootMoment()
        Using f As New frmMain
            ' Tomorrow at 03:00.
            f.cboWindowsUpdateRebootDay.SelectedIndex = (Today.DayOfWeek + 1) Mod 7
            f.cboWindowsUpdateRebootTime.SelectedIndex = 3
            Assert.Equal(Format(Today.AddDays(1).AddHours(3), "yyyy-MM-dd HH:mm:ss"), f.lblRebootDateAndTime.Text)
            Assert.Equal(Today.AddDays(1).AddHours(3), CDate(Field(f, "mdRebootDateTime")))
            ' Today, in the hour already begun: a week on.
            f.cboWindowsUpdateRebootDay.SelectedIndex = Today.DayOfWeek
            f.cboWindowsUpdateRebootTime.SelectedIndex = Now.Hour
            Assert.Equal(Today.AddDays(7).AddHours(Now.Hour), CDate(Field(f, "mdRebootDateTime")))
        End Using
    End Sub

    <Fact>
    Public Sub CheckIfShouldRunWindowsUpdates_StartsTheRunOnceAtTheControlSlotOnly()
        Using f As New frmMain
            ' No Windows programs here: the script run fails to start and is logged, and no reboot
            ' is pending afterwards, so nothing restarts.
            f.cmdRestartNow.Enabled = False
            f.lblWindowsUpdateLastRanOn.Text = ""
            ' Another day at this hour, then every day at another hour: outside the slot.
            f.cboWindowsUpdateControlDay.SelectedIndex = (Today.DayOfWeek + 1) Mod 7 + 1
            f.cboWindowsUpdateControlTime.SelectedIndex = Now.Hour
            Invoke(f, "CheckIfShouldRunWindowsUpdates")
            f.cboWindowsUpdateControlDay.SelectedIndex = 0
            f.cboWindowsUpdateControlTime.SelectedIndex = (Now.Hour + 1) Mod 24
            Invoke(f, "CheckIfShouldRunWindowsUpdates")
            Assert.False(CBool(Field(f, "mbUpdateScriptStarted")))
            Assert.Equal("", f.lblWindowsUpdateLastRanOn.Text)

            ' Today (1 = Sunday) at this hour: the run starts, once.
            f.cboWindowsUpdateControlDay.SelectedIndex = Today.DayOfWeek + 1
            f.cboWindowsUpdateControlTime.SelectedIndex = Now.Hour
            Invoke(f, "CheckIfShouldRunWindowsUpdates")
            Assert.True(CBool(Field(f, "mbUpdateScriptStarted")))
            Assert.False(CBool(Field(f, "mbUpdateScriptPresentlyRunning")))
            Assert.Contains("CheckDownloadAndInstall", f.lblWindowsUpdateLastRanOn.Text)
            Assert.False(f.cmdRestartNow.Enabled)
            f.lblWindowsUpdateLastRanOn.Text = ""
            Invoke(f, "CheckIfShouldRunWindowsUpdates")
            Assert.Equal("", f.lblWindowsUpdateLastRanOn.Text)
        End Using
    End Sub

End Class
