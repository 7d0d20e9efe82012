Option Strict Off
Option Explicit On

Module modErrorHandling
    'this is used to write an entry to a text based error log
    'if the log does not exist, it will be created
    'you can set the name and path of the error log by changing the gsErrorLogFile
    'variable. You can do this using a property, etc. if you like. Your choice...

    'use this to override default error log name and location
    Public gsErrorLogFile As String = My.Application.Info.DirectoryPath & "\" & My.Application.Info.AssemblyName & "_ErrorLog.txt"
    Public gsProgramLogFile As String = My.Application.Info.DirectoryPath & "\" & My.Application.Info.AssemblyName & "_ProgramLog.txt"

    'full program logging (006's chkFullLogMode): when off, the entries written with bAlwaysWrite False are left out
    Public gbFullLogMode As Boolean = False

    Public Enum LogDestination
        Program_Log
        Error_Log
    End Enum

    ''' <summary>
    ''' Never raises; any failure, such as an unwritable path, returns False instead. ERL defaults
    ''' to 0 when no line number is passed.
    ''' </summary>
    Public Function WriteToErrorLog(ByVal sModuleName As String, ByVal sRoutine As String, ByVal sText As String, Optional ByVal ERL As Long = 0) As Boolean

        Dim sStatus As String
        Dim sFile As System.IO.StreamWriter = Nothing

        Try
            sStatus = ""

            ' HH gives a 24-hour clock, so 3 PM is logged as 15.
            sStatus = sStatus & "Date/Time: " & Format(Now, "yyyy-MM-dd HH:mm:ss") & vbCrLf
            sStatus = sStatus & "Module Name: " & sModuleName & vbCrLf
            sStatus = sStatus & "Routine: " & sRoutine & vbCrLf
            sStatus = sStatus & "Line Number: " & CStr(ERL) & vbCrLf
            sStatus = sStatus & "Message: " & sText & vbCrLf
            sStatus = sStatus & "----------------------------------------------" & vbCrLf & vbCrLf

            'also log into output debug
            System.Diagnostics.Debug.Print(sStatus)

            Dim oFileInfo As New System.IO.FileInfo(gsErrorLogFile)

            'if file does not exist, create it. If it does, append to the existing file.
            If oFileInfo.Exists Then
                sFile = System.IO.File.AppendText(gsErrorLogFile)
            Else
                sFile = System.IO.File.CreateText(gsErrorLogFile)
            End If

            ' sStatus already ends with two line breaks, so this extra vbCrLf leaves two blank
            ' lines between entries.
            sFile.Write(sStatus & vbCrLf)
            sFile.Flush()
            sFile.Close()
            sFile = Nothing

            WriteToErrorLog = True

        Catch ex As Exception

            ' Closes a file left open by a failed write; an error there is not raised either.
            Try
                If sFile IsNot Nothing Then sFile.Close()
            Catch
            End Try
            WriteToErrorLog = False

        End Try

    End Function

    ''' <summary>
    ''' Writes one dated line to the program log (or to the error log file); a call with no flag is
    ''' always written, one with bAlwaysWrite False only when full log mode is on. Never raises.
    ''' </summary>
    Public Function WriteToProgramLog(ByVal sText As String, Optional ByVal bAlwaysWrite As Boolean = True, Optional ByVal Destination As LogDestination = LogDestination.Program_Log) As Boolean
        Try
            If Not (gbFullLogMode Or bAlwaysWrite) Then Return False
            Dim sFileName As String = If(Destination = LogDestination.Error_Log, gsErrorLogFile, gsProgramLogFile)
            System.IO.File.AppendAllText(sFileName, Format(Now, "yyyy-MM-dd HH:mm:ss") & " " & sText & vbCrLf)
            WriteToProgramLog = True
        Catch ex As Exception
            WriteToProgramLog = False
        End Try
    End Function
End Module
