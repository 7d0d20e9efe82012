Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates

Public Module modREST

    'Usage
    '    Imports PCToSugar.PCToSugar.modRest
    '
    '   Do not forget to setup the REST module via the Settings, File menu

#Region "Variables"

    Private msModuleName As String = Nothing

    Public gbWebService As Boolean = True 'use a web service call instead of a direct call to the DBF
    Public gbWebServiceSecure As Boolean = True
    Public gsWebService As String = "sugarcrm.zaldatia.com"
    Public gbCertificateAcceptAny As Boolean
    Public gbWebServiceOverWriteSecurity As Boolean = True 'do not let program determine protocol
    Public goSecurityProtocolType As Net.SecurityProtocolType = Net.SecurityProtocolType.Tls12 'this is the default type. Use the program determine process, the SQL to update this value

    Public gsWebServicePath As String = "https://sugarcrm.zaldatia.com/sugarcrm/rest/"

    Enum RestModule_enum
        Version
    End Enum

    Enum Method_enum
        GET_en
        POST_en
        [PUT_e]
        [PATCH_e]
        [DELETE_e]
        [HEAD_e]
        [OPTION_e]
    End Enum

    Private iCheck As Integer = 5

#End Region

#Region "Web Service Security Support"

    Public Function RESTCheck2(ByVal oSecurityProtocolType As Net.SecurityProtocolType, ByVal UseSecure As Boolean, ByVal AcceptAnyCert As Boolean) As Boolean

        RESTCheck2 = False

        Dim sResult As String = Nothing

        Try

            'For on site setup we shouldn't need any of the stuff done the first time on this call.
            'This gets called by a lot if not all of the functions in this module.

            'set up the url query 
            Dim sURL As String = "http" & IIf(UseSecure, "s", "") & "://" & gsWebService & "/sugarcrm/rest/check.php"

            Using thewebclient As New System.Net.WebClient()

                ' -------------------------- THE FOLLOWING SHOULD HANDLE ANY SSL ISSUES -------------------------- 
                'only a call that accepts any certificate skips the check; an earlier call's callback is cleared
                System.Net.ServicePointManager.ServerCertificateValidationCallback = Nothing

                If UseSecure = True Then

                    Net.ServicePointManager.SecurityProtocol = oSecurityProtocolType

                    'we will let the firewall handle this, not this software
                    If AcceptAnyCert Then

                        'You can set a breakpoint at the next line if you need to step in here. 
                        System.Net.ServicePointManager.Expect100Continue = True

                        System.Net.ServicePointManager.ServerCertificateValidationCallback = AddressOf ValidateRemoteCertificate

                    End If

                End If

                ' -------------------------------------------------------------------------------------------------- 
                sResult = thewebclient.DownloadString(sURL)

                If sResult = "2" Then 'confirmed

                    RESTCheck2 = True

                End If

            End Using

        Catch ex As Exception

            modErrorHandling.WriteToErrorLog("modREST", "RESTCheck2", ex.Message, 0)

        End Try

        Return RESTCheck2

    End Function

    Public Function EstablishProperProtocol()
        Try
            If gbWebServiceOverWriteSecurity Then
                ' We don't care
            Else
                'TLS 1.2 and without accepting any certificate
                If RESTCheck2(Net.SecurityProtocolType.Tls12, True, False) Then

                    'test if website is active and accessible;
                    gbWebServiceSecure = True
                    gbCertificateAcceptAny = False
                    goSecurityProtocolType = Net.SecurityProtocolType.Tls12

                    'TLS 1.1 and without accepting any certificate
                ElseIf RESTCheck2(Net.SecurityProtocolType.Tls11, True, False) Then

                    gbWebServiceSecure = True
                    gbCertificateAcceptAny = False
                    goSecurityProtocolType = Net.SecurityProtocolType.Tls11

                    'TLS 1 and without accepting any certificate
                ElseIf RESTCheck2(Net.SecurityProtocolType.Tls, True, False) Then

                    'test if a self signed certifcate
                    gbWebServiceSecure = True
                    gbCertificateAcceptAny = False
                    goSecurityProtocolType = Net.SecurityProtocolType.Tls

                    'TLS 1 and accepting certificate
                ElseIf RESTCheck2(Net.SecurityProtocolType.Tls, True, True) Then

                    'test if a self signed certifcate
                    gbWebServiceSecure = True
                    gbCertificateAcceptAny = True
                    goSecurityProtocolType = Net.SecurityProtocolType.Tls

                    'SSL3
                ElseIf RESTCheck2(Net.SecurityProtocolType.Ssl3, True, False) Then

                    'test if a self signed certifcate
                    gbWebServiceSecure = True
                    gbCertificateAcceptAny = False
                    goSecurityProtocolType = Net.SecurityProtocolType.Ssl3

                    'SSL+ and accepting certificate
                ElseIf RESTCheck2(Net.SecurityProtocolType.Ssl3, True, True) Then

                    'test if a self signed certifcate
                    gbWebServiceSecure = True
                    gbCertificateAcceptAny = True
                    goSecurityProtocolType = Net.SecurityProtocolType.Ssl3

                    'not secure
                ElseIf RESTCheck2(Net.SecurityProtocolType.SystemDefault, False, True) Then

                    gbWebServiceSecure = False
                    gbCertificateAcceptAny = True
                    goSecurityProtocolType = Net.SecurityProtocolType.SystemDefault

                End If
            End If
        Catch ex As Exception
            modErrorHandling.WriteToErrorLog(msModuleName, "EstablishProperProtocol", ex.Message, Erl)
        End Try

        Return True

    End Function

    Private Function ModuleFileName(ByVal MyModule As RestModule_enum) As String

        ModuleFileName = ""

        Try

            Select Case MyModule

                Case RestModule_enum.Version

                    ModuleFileName = "get.php"

            End Select

        Catch ex As Exception

            modErrorHandling.WriteToErrorLog(msModuleName, "ModuleFileName", ex.Message, Erl)

        End Try

        Return ModuleFileName

    End Function

    Public Function DataTableToText(ByRef dt As DataTable) As String

        DataTableToText = ""

        Try
            'format of the output
            'first value is the table name and the second is the sSelect statement
            'Column1^%^%Column2^%^% etc^^%^

            If dt.Rows.Count > 0 Then

                Dim sText As String = ""

                Dim iRow As Integer

                For iRow = 0 To (dt.Rows.Count - 1)

                    'column values
                    Dim iColumn As Integer

                    For iColumn = 0 To dt.Columns.Count - 1

                        sText = sText & dt.Rows(iRow).Item(iColumn).ToString & "^%^%"

                    Next

                    sText = sText.Substring(0, Len(sText) - 4)

                    sText = sText & "^^%^"

                Next

                sText = sText.Substring(0, Len(sText) - 4)

                DataTableToText = sText

            End If
        Catch ex As Exception

            modErrorHandling.WriteToErrorLog(msModuleName, "DataTableToText", ex.Message, Erl)

        End Try

        Return DataTableToText

    End Function

    Public Function RESTBigGet(ByVal sSQL As String, Optional ByVal NamesAndValues As System.Collections.Specialized.NameValueCollection = Nothing) As DataTable

        Dim sResult As String = ""
        Dim dtResults As New DataTable

        Try

            'set up the url query 
            Dim sURL As String = "http" & IIf(gbWebServiceSecure, "s", "") & "://" & gsWebService & "/sugarcrm/rest/bigget.php"

            Using thewebclient As New System.Net.WebClient()

                ' -------------------------- THE FOLLOWING SHOULD HANDLE ANY SSL ISSUES -------------------------- 
                'only a call that accepts any certificate skips the check; an earlier call's callback is cleared
                System.Net.ServicePointManager.ServerCertificateValidationCallback = Nothing

                If gbWebServiceSecure = True Then

                    Net.ServicePointManager.SecurityProtocol = goSecurityProtocolType

                    'we will let the firewall handle this, not this software
                    If gbCertificateAcceptAny Then

                        'You can set a breakpoint at the next line if you need to step in here. 
                        System.Net.ServicePointManager.Expect100Continue = True

                        System.Net.ServicePointManager.ServerCertificateValidationCallback = AddressOf ValidateRemoteCertificate

                    End If

                End If

                ' -------------------------------------------------------------------------------------------------- 

                'Set up to do a post ect.php and give it function name variable with the proper value
                Dim myNameValueCollection As New System.Collections.Specialized.NameValueCollection()
                myNameValueCollection.Add("sSelect", sSQL)
                'new SQL takes its values as parameters: each name is bound as @name by the server
                If NamesAndValues IsNot Nothing Then myNameValueCollection.Add(NamesAndValues)

                Dim responseArray As Byte() = thewebclient.UploadValues(sURL, "POST", myNameValueCollection)

                'Convert the result to a string
                sResult = (New System.Text.UTF8Encoding()).GetString(responseArray)

                'from a flat text file created by the web server side after a select to a datatable
                dtResults = TextToDataTable(sResult)

            End Using

        Catch ex As Exception

            modErrorHandling.WriteToErrorLog("modREST", "RESTBigGet", ex.Message, 0)

        End Try

        Return dtResults

    End Function

    Public Function ValidateRemoteCertificate(ByVal sender As Object, ByVal certificate As X509Certificate, ByVal chain As X509Chain, ByVal sslPolicyErrors As SslPolicyErrors) As Boolean

        Return True

    End Function


    Public Function RESTCheck(Optional ByVal oSecurityProtocolType As Net.SecurityProtocolType = Net.SecurityProtocolType.SystemDefault, Optional ByVal UseSecure As Integer = -2, Optional ByVal AcceptAnyCert As Integer = -2) As Boolean
        ' A return value of true means we have a working connection

        RESTCheck = False

        Dim sResult As String = Nothing

        Try

10:         If oSecurityProtocolType = Net.SecurityProtocolType.SystemDefault Then
                oSecurityProtocolType = goSecurityProtocolType
            End If

20:         If UseSecure = -2 Then
                UseSecure = gbWebServiceSecure
            End If

            If AcceptAnyCert = -2 Then
                AcceptAnyCert = gbCertificateAcceptAny
            End If

            'For on site setup we shouldn't need any of the stuff done the first time on this call.
            'This gets called by a lot if not all of the functions in this module.

            'set up the url query 
            Dim sURL As String = "http" & IIf(UseSecure, "s", "") & "://" & gsWebService & "/sugarcrm/rest/check.php"

            Using thewebclient As New System.Net.WebClient()

                ' -------------------------- THE FOLLOWING SHOULD HANDLE ANY SSL ISSUES -------------------------- 
                'only a call that accepts any certificate skips the check; an earlier call's callback is cleared
                System.Net.ServicePointManager.ServerCertificateValidationCallback = Nothing

                If UseSecure Then

                    Net.ServicePointManager.SecurityProtocol = oSecurityProtocolType

                    'we will let the firewall handle this, not this software
                    If AcceptAnyCert Then

                        'You can set a breakpoint at the next line if you need to step in here. 
                        System.Net.ServicePointManager.Expect100Continue = True

                        System.Net.ServicePointManager.ServerCertificateValidationCallback = AddressOf ValidateRemoteCertificate

                    End If

                End If

                ' -------------------------------------------------------------------------------------------------- 
                sResult = thewebclient.DownloadString(sURL)

                If sResult = "2" Then 'confirmed

                    iCheck = 5
                    RESTCheck = True

                Else

                    iCheck = iCheck - 1

                    If iCheck > 0 Then
                        RESTCheck = RESTCheck(, -2, -2)
                    End If

                End If

            End Using

        Catch ex As Exception

            iCheck = iCheck - 1

            If iCheck > 0 Then
                RESTCheck = RESTCheck(, -2, -2)
                modErrorHandling.WriteToErrorLog("modREST", "RESTCheck", ex.Message, 0)
            Else
                Exit Function
            End If

        End Try

    End Function


    Public Function RESTInsert(ByVal sTableName As String, ByVal NamesAndValues As System.Collections.Specialized.NameValueCollection) As String 'ID of inserted data

        'this inserts all or a selected set of columns in a new row in the table
        '    a mysql error is returned if ID is already in the table or if the columns are not found in the %_sugarcrm table
        '    NamesAndValues
        '    sColumnName1  =  sValue1
        '    sColumnName2  =  sValue2

        Dim sOutput As String = ""
        Dim sLastKey As String = ""

        'real_escape_string at the web server to protect against sql injection by curious
        '                       or the bad guys including malicious javascript

        Dim sColumnNames As String = Nothing
        Dim sValues As String = Nothing
        Dim sSQL As String = Nothing

        Try

            'set up the url query 
            Dim sURL As String = "http" & IIf(gbWebServiceSecure, "s", "") & "://" & gsWebService & "/sugarcrm/rest/insert.php"

            Using thewebclient As New System.Net.WebClient()

                ' -------------------------- THE FOLLOWING SHOULD HANDLE ANY SSL ISSUES -------------------------- 
                'only a call that accepts any certificate skips the check; an earlier call's callback is cleared
                System.Net.ServicePointManager.ServerCertificateValidationCallback = Nothing

                If gbWebServiceSecure = True Then

                    Net.ServicePointManager.SecurityProtocol = goSecurityProtocolType

                    'we will let the firewall handle this, not this software
                    If gbCertificateAcceptAny Then

                        'You can set a breakpoint at the next line if you need to step in here. 
                        System.Net.ServicePointManager.Expect100Continue = True

                        System.Net.ServicePointManager.ServerCertificateValidationCallback = AddressOf ValidateRemoteCertificate

                    End If

                End If

                ' -------------------------------------------------------------------------------------------------- 


                sColumnNames = ""
                sValues = ""

                For Each key In NamesAndValues.Keys

                    sLastKey = key

                    sColumnNames = sColumnNames & key & ", "
                    sValues = sValues & "'" & NamesAndValues.Item(key).ToString.Replace("'", "''").Replace("\", "\\") & "', " 'does not like a ' or a \ in the data

                Next

                'Ex:
                '             inserted into the column names ————
                '                ‘column1’, ‘column1a’, etc
                '             the ID for insert every column name must be prefixed by yourid_
                '             the values inserted into the columns ———
                '                ‘bcdef’, ‘bcdef’, etc

                sColumnNames = sColumnNames.Substring(0, Len(sColumnNames) - 2) 'removes last comma
                sValues = sValues.Substring(0, Len(sValues) - 2) 'removes last comma

                sSQL = ""

                sSQL = sSQL & " INSERT INTO " & sTableName & " "
                sSQL = sSQL & " (" & sColumnNames & ")  "
                sSQL = sSQL & " VALUES (" & sValues & ") "

                'Set up to do a post ect.php and give it function name variable with the proper value
                Dim myNameValueCollection As New System.Collections.Specialized.NameValueCollection()
                myNameValueCollection.Add("sSelect", sSQL)

                'byte array for the reply
                Dim responseArray As Byte() = thewebclient.UploadValues(sURL, "POST", myNameValueCollection)

                'Convert the result to a string
                sOutput = (New System.Text.UTF8Encoding()).GetString(responseArray)

            End Using

        Catch ex As Exception

            modErrorHandling.WriteToErrorLog("modREST", "RESTInsert", ex.Message & ", Last Key: " & sLastKey, 0)

        End Try

        Return sOutput

    End Function

    Public Function RESTUpdate(ByVal sTableName As String, ByVal ID As Object, ByVal NamesAndValues As System.Collections.Specialized.NameValueCollection, Optional ByVal IdFieldName As String = "ID") As String

        Dim sOutput As String = ""
        Dim iRow As Integer = 0

        Try

            'set up the url query 
            Dim sURL As String = "http" & IIf(gbWebServiceSecure, "s", "") & "://" & gsWebService & "/sugarcrm/rest/update.php"

            Using thewebclient As New System.Net.WebClient()

                ' -------------------------- THE FOLLOWING SHOULD HANDLE ANY SSL ISSUES -------------------------- 
                'only a call that accepts any certificate skips the check; an earlier call's callback is cleared
                System.Net.ServicePointManager.ServerCertificateValidationCallback = Nothing

                If gbWebServiceSecure = True Then

                    Net.ServicePointManager.SecurityProtocol = goSecurityProtocolType

                    'we will let the firewall handle this, not this software
                    If gbCertificateAcceptAny Then

                        'You can set a breakpoint at the next line if you need to step in here. 
                        System.Net.ServicePointManager.Expect100Continue = True

                        System.Net.ServicePointManager.ServerCertificateValidationCallback = AddressOf ValidateRemoteCertificate

                    End If

                End If

                ' -------------------------------------------------------------------------------------------------- 


                Dim sColumnNames As String = ""

                For Each key In NamesAndValues.Keys

                    iRow = iRow + 1

                    sColumnNames = sColumnNames & key & " = " & "'" & NamesAndValues.Item(key).ToString.Replace("'", "''").Replace("\", "\\") & "', " 'does not like a ' or a \ in the data

                Next

                sColumnNames = sColumnNames.Substring(0, Len(sColumnNames) - 2) 'removes last comma

                Dim sSQL As String = ""

                sSQL = sSQL & " UPDATE " & sTableName & " SET "
                sSQL = sSQL & " " & sColumnNames & " "

                sSQL = sSQL & " WHERE " & IdFieldName & " = '" & Replace(Replace(CStr(ID), "'", "''"), "\", "\\") & "'"

                'Set up to do a post ect.php and give it function name variable with the proper value
                Dim myNameValueCollection As New System.Collections.Specialized.NameValueCollection()
                myNameValueCollection.Add("sSelect", sSQL)

                'byte array for the reply
                Dim responseArray As Byte() = thewebclient.UploadValues(sURL, "POST", myNameValueCollection)

                'Convert the result to a string
                sOutput = (New System.Text.UTF8Encoding()).GetString(responseArray)

            End Using

        Catch ex As Exception

            modErrorHandling.WriteToErrorLog("modREST", "RESTUpdate", ex.Message & vbNewLine & "Row: " & iRow, 0)

        End Try

        Return sOutput

    End Function

#End Region

    Public WithEvents MyWC As System.Net.WebClient


    Private Function TextToDataTable(ByVal sText As String) As DataTable

        TextToDataTable = New DataTable

        Try

            'first value is the table name and the second is the sSelect statement
            'Column1^%^%Column2^%^% etc^^%^

            Dim oRows() As String = sText.Split(New String() {"^^%^"}, StringSplitOptions.None)

            If oRows.Length > 0 Then

                For iRow = 0 To (oRows.Length - 1)

                    Dim oColumnValues() As String = oRows(iRow).Split(New String() {"^%^%"}, StringSplitOptions.None)

                    If iRow = 0 Then

                        'first row is the column names
                        'set up the datatable columns
                        For iColumn = 0 To oColumnValues.Length - 1

                            TextToDataTable.Columns.Add(oColumnValues(iColumn))

                        Next

                    Else

                        'column values
                        TextToDataTable.Rows.Add(oColumnValues)

                    End If

                Next

            End If

        Catch ex As Exception

            modErrorHandling.WriteToErrorLog(msModuleName, "TextToDataTable", ex.Message, 0)

        End Try

    End Function


    Public Function MethodName(ByVal MyMethod As Method_enum) As String

        MethodName = ""

        Try

            Select Case MyMethod

                Case Method_enum.DELETE_e

                    MethodName = "DELETE"

                Case Method_enum.GET_en

                    MethodName = "GET"

                Case Method_enum.HEAD_e

                    MethodName = "HEAD"

                Case Method_enum.OPTION_e

                    MethodName = "OPTION"

                Case Method_enum.PATCH_e

                    MethodName = "PATCH"

                Case Method_enum.POST_en

                    MethodName = "POST"

                Case Method_enum.PUT_e

                    MethodName = "PUT"

            End Select

        Catch ex As Exception

            modErrorHandling.WriteToErrorLog(msModuleName, "MethodName", ex.Message, 0)

        End Try

    End Function

    Public Function LoadWebServiceSettings() As Boolean

        LoadWebServiceSettings = False

        Try
            'call from frmSP

            gsWebService = modINI.ReadIni(modINI.gsIniFileName, "Settings", "gsWebService", "sugarcrm.zaldatia.com")
            gbWebServiceOverWriteSecurity = modINI.ReadIni(modINI.gsIniFileName, "Settings", "gbWebServiceOverWriteSecurity", True)

            If gbWebServiceOverWriteSecurity = True Then
                'skip that next func without manually setting of these values
                gbWebServiceSecure = modINI.ReadIni(modINI.gsIniFileName, "Settings", "gbWebServiceSecure", True)
                gbCertificateAcceptAny = modINI.ReadIni(modINI.gsIniFileName, "Settings", "gbCertificateAcceptAny", False)
                goSecurityProtocolType = modINI.ReadIni(modINI.gsIniFileName, "Settings", "goSecurityProtocolType", Net.SecurityProtocolType.Tls12)
            End If

            LoadWebServiceSettings = True

        Catch ex As Exception

            modErrorHandling.WriteToErrorLog(msModuleName, "LoadWebServiceSettings", ex.Message, Erl)

        End Try

    End Function

    Public Function SaveWebServiceSettings() As Boolean

        SaveWebServiceSettings = False

        Try
            ' Call from SettingsWebService

            '                                         "Section", "Key",  "Default value"
            modINI.WriteIni(modINI.gsIniFileName, "Settings", "gbWebServiceOverWriteSecurity", gbWebServiceOverWriteSecurity)
            modINI.WriteIni(modINI.gsIniFileName, "Settings", "gsWebService", gsWebService)
            modINI.WriteIni(modINI.gsIniFileName, "Settings", "gbWebServiceSecure", gbWebServiceSecure)
            modINI.WriteIni(modINI.gsIniFileName, "Settings", "gbCertificateAcceptAny", gbCertificateAcceptAny)
            modINI.WriteIni(modINI.gsIniFileName, "Settings", "goSecurityProtocolType", CType(goSecurityProtocolType, Integer))

            SaveWebServiceSettings = True

        Catch ex As Exception

            modErrorHandling.WriteToErrorLog(msModuleName, "SaveWebServiceSettings", ex.Message, Erl)

        End Try

    End Function

End Module
