Option Strict Off
Option Explicit On
Imports System.Security.Principal

''' <summary>
''' Whether this program runs as administrator (root under Mono), which the saves and the scheduled
''' tasks need.
''' </summary>
Module modElevation
    Private msModuleName As String = "modElevation"

    Public Function IAmElevated() As Boolean
        Try
            Return New WindowsPrincipal(WindowsIdentity.GetCurrent).IsInRole(WindowsBuiltInRole.Administrator)
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "IAmElevated", ex.Message, Erl)
            Return False
        End Try
    End Function
End Module
