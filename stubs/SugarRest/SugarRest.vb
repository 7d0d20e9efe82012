Option Strict Off
Option Explicit On

Imports System.Collections.Specialized
Imports System.Net
Imports System.Text
Imports MySqlConnector

' SugarRest: a stand-in of the CRM server's REST pages that PCToSugar's modREST calls
' (http://127.0.0.1:PORT/sugarcrm/rest/check.php, bigget.php, insert.php, update.php).
' It runs the SQL posted in the form field sSelect on the local MariaDB database sugarcrm
' (schema.sql beside this file); other posted fields are bound as parameters @name.
' Usage: mono SugarRest.exe PORT ["connection string"]
Module modSugarRest

    Private msModuleName As String = "modSugarRest"

    Private msConnection As String = "Server=127.0.0.1;Port=3306;Database=sugarcrm;User ID=sugarrest;Password=sugarrest;CharSet=utf8mb4;UseAffectedRows=False;GuidFormat=None"

    Sub Main(ByVal args() As String)

        If args.Length > 1 Then msConnection = args(1)

        Dim oListener As New HttpListener
        oListener.Prefixes.Add("http://127.0.0.1:" & args(0) & "/sugarcrm/rest/")
        oListener.Start()
        Console.WriteLine("SugarRest listening on 127.0.0.1:" & args(0))

        Do
            Answer(oListener.GetContext())
        Loop

    End Sub

    Private Sub Answer(ByVal oContext As HttpListenerContext)

        Dim sPage As String = IO.Path.GetFileName(oContext.Request.Url.AbsolutePath).ToLower
        Dim sAnswer As String = ""
        Dim oFields As New NameValueCollection

        Try

            If oContext.Request.HasEntityBody Then
                Using oReader As New IO.StreamReader(oContext.Request.InputStream, Encoding.UTF8)
                    oFields = Web.HttpUtility.ParseQueryString(oReader.ReadToEnd)
                End Using
            End If

            Select Case sPage

                Case "check.php"

                    sAnswer = "2"

                Case "bigget.php"

                    sAnswer = BigGet(oFields)

                Case "insert.php", "update.php"

                    Using oConnection As New MySqlConnection(msConnection)
                        oConnection.Open()
                        'update answers the rows matched (UseAffectedRows=False), insert 0 on success
                        Dim iRows As Integer = NewCommand(oConnection, oFields).ExecuteNonQuery()
                        sAnswer = IIf(sPage = "insert.php", "0", CStr(iRows))
                    End Using

                Case Else

                    oContext.Response.StatusCode = 404

            End Select

        Catch ex As MySqlException

            'the callers take 0 as success: an insert answers the database's error number
            sAnswer = IIf(sPage = "insert.php", CStr(ex.Number), IIf(sPage = "update.php", "-1", ""))
            WriteToErrorLog(msModuleName, "Answer " & sPage, ex.Number & " " & ex.Message & vbNewLine & oFields("sSelect"), Erl)

        Catch ex As Exception

            WriteToErrorLog(msModuleName, "Answer " & sPage, ex.Message, Erl)

        End Try

        Try
            Dim bytAnswer() As Byte = New UTF8Encoding(False).GetBytes(sAnswer)
            oContext.Response.ContentType = "text/plain; charset=utf-8"
            oContext.Response.ContentLength64 = bytAnswer.Length
            oContext.Response.OutputStream.Write(bytAnswer, 0, bytAnswer.Length)
            oContext.Response.Close()
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "Answer", ex.Message, Erl)
        End Try

    End Sub

    Private Function NewCommand(ByVal oConnection As MySqlConnection, ByVal oFields As NameValueCollection) As MySqlCommand

        NewCommand = New MySqlCommand(oFields("sSelect"), oConnection)

        For Each sKey As String In oFields.Keys
            If sKey <> "sSelect" Then NewCommand.Parameters.AddWithValue("@" & sKey, oFields(sKey))
        Next

    End Function

    Private Function BigGet(ByVal oFields As NameValueCollection) As String

        'row 0 the column names, rows joined by ^^%^, fields by ^%^%, NULL as empty text
        Dim sbText As New StringBuilder

        Using oConnection As New MySqlConnection(msConnection)
            oConnection.Open()
            Using oReader As MySqlDataReader = NewCommand(oConnection, oFields).ExecuteReader()

                Dim iColumn As Integer
                For iColumn = 0 To oReader.FieldCount - 1
                    If iColumn > 0 Then sbText.Append("^%^%")
                    sbText.Append(oReader.GetName(iColumn))
                Next

                Do While oReader.Read()
                    sbText.Append("^^%^")
                    For iColumn = 0 To oReader.FieldCount - 1
                        If iColumn > 0 Then sbText.Append("^%^%")
                        Dim oValue As Object = oReader.GetValue(iColumn)
                        If TypeOf oValue Is Date Then
                            sbText.Append(Format(oValue, "yyyy-MM-dd HH:mm:ss"))
                        ElseIf Not IsDBNull(oValue) Then
                            sbText.Append(Convert.ToString(oValue, Globalization.CultureInfo.InvariantCulture))
                        End If
                    Next
                Loop

            End Using
        End Using

        Return sbText.ToString

    End Function

End Module
