Option Strict Off
Option Explicit On

''' <summary>
''' The INI files in managed code: [Section] lines and Key=Value lines, names matched without
''' regard to case, as the Windows profile functions do. One Settings.ini in the program folder
''' is shared by PCToSugar, asi.exe and SyvoDor.exe.
''' </summary>
Partial Module modINI
    Public gsIniFileName As String = My.Application.Info.DirectoryPath & "\Settings.ini"

    ''' <summary>The value of Key in Section, or the default (as text) when the file, section or key is missing.</summary>
    Public Function ReadIni(ByVal sFileName As String, ByVal sSection As String, ByVal sKey As String, ByVal oDefault As Object) As String
        Dim sLines() As String = ReadIniLines(sFileName)
        Dim iLine As Integer = FindIniKey(sLines, sSection, sKey)
        If iLine < 0 Then Return CStr(oDefault)
        Return sLines(iLine).Substring(sLines(iLine).IndexOf("="c) + 1).Trim
    End Function

    ''' <summary>Sets Key in Section to the value (as text), adding the section or key when missing.</summary>
    Public Function WriteIni(ByVal sFileName As String, ByVal sSection As String, ByVal sKey As String, ByVal oValue As Object) As Boolean
        Try
            Dim lstLines As New List(Of String)(ReadIniLines(sFileName))
            Dim sLine As String = sKey & "=" & CStr(oValue)
            Dim iLine As Integer = FindIniKey(lstLines.ToArray, sSection, sKey)
            If iLine >= 0 Then
                lstLines(iLine) = sLine
            Else
                Dim iSection As Integer = lstLines.FindIndex(Function(s) IsSection(s, sSection))
                If iSection < 0 Then
                    lstLines.Add("[" & sSection & "]")
                    lstLines.Add(sLine)
                Else
                    'after the section's last key
                    Dim iEnd As Integer = iSection + 1
                    Do While iEnd < lstLines.Count AndAlso Not lstLines(iEnd).Trim.StartsWith("[")
                        iEnd += 1
                    Loop
                    Do While iEnd > iSection + 1 AndAlso lstLines(iEnd - 1).Trim = ""
                        iEnd -= 1
                    Loop
                    lstLines.Insert(iEnd, sLine)
                End If
            End If
            System.IO.File.WriteAllLines(sFileName, lstLines)
            Return True
        Catch ex As Exception
            WriteToErrorLog("modINI", "WriteIni", sFileName & ": " & ex.Message, Erl)
            Return False
        End Try
    End Function

    Public Function ReadIniValue(ByVal sSection As String, ByVal sKey As String, ByVal oDefault As Object) As String
        Return ReadIni(gsIniFileName, sSection, sKey, oDefault)
    End Function

    Public Function WriteIniValue(ByVal sSection As String, ByVal sKey As String, ByVal oValue As Object) As Boolean
        Return WriteIni(gsIniFileName, sSection, sKey, oValue)
    End Function

    Private Function ReadIniLines(ByVal sFileName As String) As String()
        Try
            If System.IO.File.Exists(sFileName) Then Return System.IO.File.ReadAllLines(sFileName)
        Catch ex As Exception
            WriteToErrorLog("modINI", "ReadIniLines", sFileName & ": " & ex.Message, Erl)
        End Try
        Return New String() {}
    End Function

    Private Function IsSection(ByVal sLine As String, ByVal sSection As String) As Boolean
        Return String.Equals(sLine.Trim, "[" & sSection & "]", StringComparison.OrdinalIgnoreCase)
    End Function

    'the line of Key in Section, or -1
    Private Function FindIniKey(ByVal sLines() As String, ByVal sSection As String, ByVal sKey As String) As Integer
        Dim bInSection As Boolean = False
        For i As Integer = 0 To sLines.Length - 1
            Dim sLine As String = sLines(i).Trim
            If sLine.StartsWith("[") Then
                bInSection = IsSection(sLine, sSection)
            ElseIf bInSection AndAlso sLine.Contains("=") AndAlso String.Equals(sLine.Substring(0, sLine.IndexOf("="c)).Trim, sKey, StringComparison.OrdinalIgnoreCase) Then
                Return i
            End If
        Next
        Return -1
    End Function
End Module
