Option Strict Off
Option Explicit On

''' <summary>
''' Creates and deletes the scheduled tasks that run the helper programs, with SCHTASKS, in the
''' Zaldatia folder of the Task Scheduler, as cmdSfcSave_Click does for the SFC scan.
''' </summary>
Module modTaskScheduler
    Private msModuleName As String = "modTaskScheduler"

    Public Enum TaskSchedulerFunction_e
        Create = 0
        Delete = 1
    End Enum

    ''' <summary>
    ''' The interval combos' index picks the schedule: 0 every 5 minutes, 1 every 15 minutes, 2 every
    ''' 30 minutes, 3 every hour, 4 every 4 hours, 5 daily, 6 weekly; no selection is hourly.
    ''' </summary>
    Public Function TaskScheduler(ByVal sTaskName As String, ByVal sProgram As String, ByVal sArguments As String, ByVal MyFunction As TaskSchedulerFunction_e, ByVal iIntervalIndex As Integer, ByVal sUserName As String, ByVal sPassword As String) As Boolean
        Dim bSuccess As Boolean = False
        Try
            Dim sCmd As String = ""
            If MyFunction = TaskSchedulerFunction_e.Delete Then
                sCmd = "SCHTASKS /Delete /F /TN Zaldatia\" & sTaskName
            Else
                Dim sSchedule As String = "/SC HOURLY /MO 1"
                Select Case iIntervalIndex
                    Case 0 : sSchedule = "/SC MINUTE /MO 5"
                    Case 1 : sSchedule = "/SC MINUTE /MO 15"
                    Case 2 : sSchedule = "/SC MINUTE /MO 30"
                    Case 4 : sSchedule = "/SC HOURLY /MO 4"
                    Case 5 : sSchedule = "/SC DAILY"
                    Case 6 : sSchedule = "/SC WEEKLY"
                End Select
                ' /F replaces a task of the same name, so saving again updates it.
                sCmd = "SCHTASKS /Create /F /RU """ & sUserName & """" & IIf(sPassword = "", "", " /RP """ & sPassword & """") &
                    " " & sSchedule & " /RL HIGHEST /TN Zaldatia\" & sTaskName & " /TR " & FormatMyCommand(sProgram, sArguments)
            End If
            ' Shell hides the window and waits at most 3000 ms; 0 means SCHTASKS ended in that time.
            bSuccess = (Shell(sCmd, AppWinStyle.Hide, True, 3000) = 0)
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "TaskScheduler", ex.Message & vbCrLf & "Task: " & sTaskName, Erl)
        End Try
        Return bSuccess
    End Function

    ''' <summary>
    ''' The command as SCHTASKS /TR takes it: one quoted value, in which the program is quoted with \"
    ''' so a folder with spaces stays whole. For example "\"C:\My App\RunSfc.bat\"".
    ''' </summary>
    Public Function FormatMyCommand(ByVal sProgram As String, ByVal sArguments As String) As String
        Return """\""" & sProgram & "\""" & IIf(sArguments.Trim = "", "", " " & sArguments.Trim) & """"
    End Function
End Module
