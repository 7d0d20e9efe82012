Option Strict Off
Option Explicit On

''' <summary>
''' The task list (lstTasks, columns as in ListCol_Tasks), kept in gsTaskXmlFile, and running one
''' task: its Task column is a command of the kind its CommandType names.
''' </summary>
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub ClearSelectedTaskBoxes()
        txtTaskTask.Text = ""
        txtTaskResult.Text = ""
    End Sub

    Private Function SaveTaskList() As Boolean
        Return ListViewToXML(lstTasks, gsTaskXmlFile, "Tasks")
    End Function

    ''' <summary>
    ''' CommandType PowerShell runs the Task as a PowerShell script; Batch (or Cmd) as the lines of a
    ''' batch file; anything else as a program and its arguments. When it ran, the output goes into
    ''' Result, the times into Date_Start and Date_End, 1 into Task_Ran, and the server is told.
    ''' </summary>
    Private Function RunTaskNow(ByVal lvi As ListViewItem) As Boolean
        Dim bRan As Boolean = False
        Try
            Dim sTask As String = lvi.SubItems(ListCol_Tasks.Task_e).Text.Trim
            Dim sResult As String = ""
            Dim sErrors As String = ""
            ' Seconds_To_Run is how long the task may take; 60 when not given.
            Dim iSeconds As Integer = MakeZeroIfNull(lvi.SubItems(ListCol_Tasks.Seconds_To_Run).Text, 60)
            Dim dStart As Date = Now
            WriteToProgramLog("Running Task: " & lvi.SubItems(ListCol_Tasks.TaskName).Text, False, LogDestination.Program_Log)

            Select Case lvi.SubItems(ListCol_Tasks.CommantType).Text.Trim.ToUpper
                Case "POWERSHELL"
                    bRan = RunPowerShellScriptAndReturnResult(PowerShellArguments(sTask), sResult, sErrors)
                    sResult &= sErrors
                Case "BATCH", "CMD"
                    Dim sBatchFile As String = gsAppPath & "\RunTask.bat"
                    bRan = WriteTextToFile(sTask, sBatchFile) AndAlso RunMyProcessAndReturnText(sBatchFile, "", sResult, iSeconds)
                Case Else
                    ' The program ends at the first space, or at its closing quote when quoted.
                    Dim iEnd As Integer = If(sTask.StartsWith(""""), sTask.IndexOf(""""c, 1) + 1, sTask.IndexOf(" "c))
                    If iEnd <= 0 Then iEnd = sTask.Length
                    bRan = RunMyProcessAndReturnText(sTask.Substring(0, iEnd).Trim(""""c), sTask.Substring(iEnd).Trim, sResult, iSeconds)
            End Select

            If bRan Then
                Dim dEnd As Date = Now
                lvi.SubItems(ListCol_Tasks.Result_e).Text = sResult
                lvi.SubItems(ListCol_Tasks.Date_Start).Text = Format(dStart, "yyyy-MM-dd HH:mm:ss")
                lvi.SubItems(ListCol_Tasks.Date_End).Text = Format(dEnd, "yyyy-MM-dd HH:mm:ss")
                lvi.SubItems(ListCol_Tasks.Task_Ran).Text = "1"
                lvi.SubItems(ListCol_Tasks.ReportedToServer).Text = IIf(UpdateTaskToServer(lvi.Text, sResult, dStart, dEnd), "1", "0")
            End If
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "RunTaskNow", ex.Message, Erl)
        End Try
        Return bRan
    End Function
End Class
