Imports System.Collections.Specialized
Imports System.IO
Imports PCToSugar
Imports Xunit

' Runs against the stand-in server (stubs/SugarRest) that .ci/run starts on 127.0.0.1:$SUGARREST_PORT.
<Collection("PCToSugar")>
Public Class RestTests
    <Fact>
    Public Sub InsertReadBackUpdateAndFailedInsert()
        Dim sPort As String = Environment.GetEnvironmentVariable("SUGARREST_PORT")
        Assert.False(String.IsNullOrEmpty(sPort), "SUGARREST_PORT names the stand-in's port")

        ' Pointing PCToSugar at the stand-in is a setting only.
        Dim sIniFile As String = modINI.gsIniFileName
        modINI.gsIniFileName = Path.Combine(Path.GetTempPath(), "RestTests_" & Guid.NewGuid.ToString & ".ini")
        modINI.WriteIni(modINI.gsIniFileName, "Settings", "gsWebService", "127.0.0.1:" & sPort)
        modINI.WriteIni(modINI.gsIniFileName, "Settings", "gbWebServiceOverWriteSecurity", True)
        modINI.WriteIni(modINI.gsIniFileName, "Settings", "gbWebServiceSecure", False)
        Assert.True(modREST.LoadWebServiceSettings())
        File.Delete(modINI.gsIniFileName)
        modINI.gsIniFileName = sIniFile
        Assert.True(modREST.RESTCheck())

        Dim sID As String = Guid.NewGuid.ToString
        Dim sName As String = "O'Brien \ Söhne"
        Dim NVC As New NameValueCollection
        NVC.Add("id", sID)
        NVC.Add("name", sName)
        Assert.Equal("0", modREST.RESTInsert("`sugarcrm`.`accounts`", NVC))

        Dim DT As DataTable = modREST.RESTBigGet("SELECT `id`, `name` AS `AccountName` FROM `sugarcrm`.`accounts` WHERE `id` = '" & sID & "'")
        Assert.Equal(1, DT.Rows.Count)
        Assert.Equal(sID, DT.Rows(0).Item("id"))
        Assert.Equal(sName, DT.Rows(0).Item("AccountName"))
        Assert.Equal(sID & "^%^%" & sName, modREST.DataTableToText(DT))

        ' An update that changes nothing still answers the one row it matched.
        NVC.Remove("id")
        Assert.Equal("1", modREST.RESTUpdate("`sugarcrm`.`accounts`", sID, NVC, "ID"))

        ' The same id again: the database's error number (duplicate key), not 0.
        NVC.Add("id", sID)
        Assert.Equal("1062", modREST.RESTInsert("`sugarcrm`.`accounts`", NVC))
    End Sub
End Class
