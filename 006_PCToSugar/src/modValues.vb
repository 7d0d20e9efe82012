Option Strict Off
Option Explicit On

''' <summary>
''' Numbers and ids made from values that may be missing: database fields, INI values and list cells.
''' </summary>
Module modValues
    Private msModuleName As String = "modValues"
    Private moRandom As New Random

    ''' <summary>
    ''' The value as a number. Nothing, DBNull, empty or not numeric gives the fallback, where ""
    ''' means 0.
    ''' </summary>
    Public Function MakeZeroIfNull(ByVal oValue As Object, ByVal oFallback As Object) As Double
        Try
            If oValue IsNot Nothing AndAlso Not IsDBNull(oValue) AndAlso IsNumeric(oValue) Then Return CDbl(oValue)
            If IsNumeric(oFallback) Then Return CDbl(oFallback)
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "MakeZeroIfNull", ex.Message, Erl)
        End Try
        Return 0
    End Function

    ''' <summary>A whole number from iMin to iMax, both included.</summary>
    Public Function GetRandomNumber(ByVal iMin As Integer, ByVal iMax As Integer) As Integer
        Return moRandom.Next(iMin, iMax + 1)
    End Function

    ''' <summary>A new 36-character id, as the server's id columns hold.</summary>
    Public Function GenerateSugarID() As String
        Return Guid.NewGuid.ToString
    End Function
End Module
