Option Strict Off
Option Explicit On

''' <summary>
''' Finding this station's Mikrotik router: an address that answers a ping, and the router's user
''' and password from the contacts kept on the server for the station's account.
''' </summary>
Module modMikrotik
    Private msModuleName As String = "modMikrotik"

    Public Structure MikrotikRouter_struc
        Dim IpAddress As String
        Dim UserName As String
        Dim UserPassword As String
    End Structure

    Public Function PingMyAddress(ByVal sAddress As String) As Boolean
        Try
            Return My.Computer.Network.Ping(sAddress, 1000)
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "PingMyAddress", ex.Message & ": " & sAddress, Erl)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Fills the router's user and password from the contact with its address, among the contacts of
    ''' the account this station is associated with. False when there is no such contact.
    ''' </summary>
    Public Function GetMyMikrotikFromContacts(ByRef MyRouter As MikrotikRouter_struc) As Boolean
        Dim DT As DataTable = Nothing
        Try
            Dim sSQL As String = ""
            sSQL += " SELECT `user_name`, `user_password` FROM `sugarcrm`.`contacts` "
            sSQL += " WHERE `account_id` = @account_id AND `ip_address` = @ip_address AND `deleted` = 0 "
            Dim NVC As New Specialized.NameValueCollection
            NVC.Add("account_id", ReadIniValue("Configuration", "AssociatedAccountID", ""))
            NVC.Add("ip_address", MyRouter.IpAddress)
            DT = RESTBigGet(sSQL, NVC)
            If DT.Rows.Count > 0 Then
                MyRouter.UserName = DT.Rows(0).Item("user_name").ToString
                MyRouter.UserPassword = DT.Rows(0).Item("user_password").ToString
                Return True
            End If
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "GetMyMikrotikFromContacts", ex.Message, Erl)
        Finally
            If DT IsNot Nothing Then DT.Dispose()
        End Try
        Return False
    End Function
End Module
