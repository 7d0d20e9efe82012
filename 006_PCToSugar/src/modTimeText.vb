Option Strict Off
Option Explicit On

''' <summary>
''' A number of seconds as text for a label or list cell, counted up to a largest unit: Days gives
''' "1d 02:03:04", Hours "26:03:04", Minutes "1563:04", Seconds "93784". A negative count (a time
''' already passed) keeps its minus sign. Used by asi.exe and PCToSugar.
''' </summary>
Module modTimeText
    Private msModuleName As String = "modTimeText"

    Public Enum UpToUnit
        Seconds = 0
        Minutes = 1
        Hours = 2
        Days = 3
    End Enum

    Public Function SecondsToText(ByVal lSeconds As Long, Optional ByVal eUpTo As UpToUnit = UpToUnit.Days) As String
        Dim sText As String = ""
        Try
            Dim sSign As String = IIf(lSeconds < 0, "-", "")
            lSeconds = Math.Abs(lSeconds)
            Select Case eUpTo
                Case UpToUnit.Days
                    sText = String.Format("{0}d {1:00}:{2:00}:{3:00}", lSeconds \ 86400, (lSeconds \ 3600) Mod 24, (lSeconds \ 60) Mod 60, lSeconds Mod 60)
                Case UpToUnit.Hours
                    sText = String.Format("{0:00}:{1:00}:{2:00}", lSeconds \ 3600, (lSeconds \ 60) Mod 60, lSeconds Mod 60)
                Case UpToUnit.Minutes
                    sText = String.Format("{0:00}:{1:00}", lSeconds \ 60, lSeconds Mod 60)
                Case Else
                    sText = lSeconds.ToString
            End Select
            sText = sSign & sText
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "SecondsToText", ex.Message, Erl)
        End Try
        Return sText
    End Function
End Module
