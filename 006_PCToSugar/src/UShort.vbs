' UShort.vbs: checks for, downloads or installs the Windows updates through the Windows Update Agent,
' as PCToSugar asks, and prints what it did.
'   cscript //NoLogo UShort.vbs CheckNow | DownloadNow | InstallNow | CheckDownloadAndInstall
Option Explicit

Dim sAction, oSession, oResult, oUpdates, oUpdate, oJob, i
Dim sResultNames: sResultNames = Array("Not Started", "In Progress", "Succeeded", "Succeeded With Errors", "Failed", "Aborted")

sAction = "CheckNow"
If WScript.Arguments.Count > 0 Then sAction = WScript.Arguments(0)

Set oSession = CreateObject("Microsoft.Update.Session")
WScript.Echo "Searching for updates..."
Set oResult = oSession.CreateUpdateSearcher().Search("IsInstalled=0 and Type='Software' and IsHidden=0")
WScript.Echo oResult.Updates.Count & " update(s) found"
For i = 0 To oResult.Updates.Count - 1
    WScript.Echo "  " & oResult.Updates.Item(i).Title
Next
If sAction = "CheckNow" Or oResult.Updates.Count = 0 Then WScript.Quit 0

If sAction = "DownloadNow" Or sAction = "CheckDownloadAndInstall" Then
    Set oUpdates = CreateObject("Microsoft.Update.UpdateColl")
    For i = 0 To oResult.Updates.Count - 1
        Set oUpdate = oResult.Updates.Item(i)
        If Not oUpdate.EulaAccepted Then oUpdate.AcceptEula
        If Not oUpdate.IsDownloaded Then oUpdates.Add oUpdate
    Next
    If oUpdates.Count > 0 Then
        WScript.Echo "Downloading " & oUpdates.Count & " update(s)..."
        Set oJob = oSession.CreateUpdateDownloader()
        oJob.Updates = oUpdates
        WScript.Echo "Download: " & sResultNames(oJob.Download().ResultCode)
    End If
End If

If sAction = "InstallNow" Or sAction = "CheckDownloadAndInstall" Then
    Set oUpdates = CreateObject("Microsoft.Update.UpdateColl")
    For i = 0 To oResult.Updates.Count - 1
        Set oUpdate = oResult.Updates.Item(i)
        If oUpdate.IsDownloaded Then oUpdates.Add oUpdate
    Next
    If oUpdates.Count = 0 Then
        WScript.Echo "Nothing downloaded to install"
    Else
        WScript.Echo "Installing " & oUpdates.Count & " update(s)..."
        Set oJob = oSession.CreateUpdateInstaller()
        oJob.Updates = oUpdates
        Set oResult = oJob.Install()
        WScript.Echo "Install: " & sResultNames(oResult.ResultCode)
        WScript.Echo "Reboot required: " & oResult.RebootRequired
    End If
End If
