Option Strict Off
Option Explicit On

''' <summary>
''' Helpers of frmAsi: list-cell text and the connection check before the external-IP lookup.
''' </summary>
Module modAsi
    Private msModuleName As String = "modAsi"

    ''' <summary>Any value as text for a list cell; Nothing (or DBNull) gives "".</summary>
    Public Function ReturnString(ByVal oValue As Object) As String
        Try
            If oValue Is Nothing OrElse IsDBNull(oValue) Then Return ""
            Return oValue.ToString
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "ReturnString", ex.Message, Erl)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' True when a page can be read. It goes through WebClient, as the lookup does, so a proxy
    ''' setting reaches both.
    ''' </summary>
    Public Function CheckForInternetConnection() As Boolean
        Try
            Using client As New Net.WebClient
                Using oStream As IO.Stream = client.OpenRead("http://www.msftconnecttest.com/connecttest.txt")
                    Return True
                End Using
            End Using
        Catch ex As Exception
            WriteToProgramLog("CheckForInternetConnection: " & ex.Message)
            Return False
        End Try
    End Function
End Module
