Option Strict Off
Option Explicit On

''' <summary>
''' The scripts frmMain hands to RunPowerShellScriptAndReturnResult: the Windows updates and the tasks of
''' CommandType PowerShell.
''' </summary>
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' powershell.exe's arguments that run the script as it is written: -EncodedCommand takes it as
    ''' Base64 of its UTF-16 text, so quotes and line breaks in it need no escaping.
    ''' </summary>
    Private Function PowerShellArguments(ByVal sScript As String) As String
        Return "-NoProfile -EncodedCommand " & Convert.ToBase64String(System.Text.Encoding.Unicode.GetBytes(sScript))
    End Function

    ''' <summary>
    ''' Installs the Windows updates with PowerShell (the PSWindowsUpdate module), doing the steps the
    ''' option boxes select, and shows and keeps the output in WinUpdateLog.txt.
    ''' </summary>
    Private Sub RunWindowsUpdatesUsingPowerShell(ByVal bScheduled As Boolean)
        Try
            mbPowerShellUpdateIsRunning = True
            Dim sScript As String = ""
            If chkExecutionPolicy.Checked Then sScript &= "Set-ExecutionPolicy -ExecutionPolicy Bypass -Scope Process -Force" & vbCrLf
            If chkNuGet.Checked Then sScript &= "Install-PackageProvider -Name NuGet -MinimumVersion 2.8.5.201 -Force" & vbCrLf
            If chkPSWindowsUpdate.Checked Then sScript &= "Install-Module -Name PSWindowsUpdate -Force" & vbCrLf
            If chkWindowsUpdate.Checked Then
                sScript &= "Import-Module PSWindowsUpdate" & vbCrLf
                sScript &= "Get-WindowsUpdate -Install -AcceptAll " & IIf(chkPsAutoReboot.Checked, "-AutoReboot", "-IgnoreReboot") & vbCrLf
            End If
            Dim sStarted As String = IIf(bScheduled, "Scheduled", "Manual") & " update started @ " & Format(Now, "yyyy-MM-dd HH:mm:ss")
            txtPowerShellUpdateResults.Text = sStarted & vbCrLf & "Running..."
            Dim sResult As String = ""
            Dim sErrors As String = ""
            RunPowerShellScriptAndReturnResult(PowerShellArguments(sScript), sResult, sErrors)
            txtPowerShellUpdateResults.Text = sStarted & vbCrLf & sResult & sErrors & vbCrLf &
                "Finished @ " & Format(Now, "yyyy-MM-dd HH:mm:ss")
            WriteTextToFile(txtPowerShellUpdateResults.Text, gsAppPath & "\WinUpdateLog.txt")
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "RunWindowsUpdatesUsingPowerShell", ex.Message, Erl)
        Finally
            mbPowerShellUpdateIsRunning = False
        End Try
    End Sub
End Class
