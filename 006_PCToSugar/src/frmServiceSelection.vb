Imports System.ServiceProcess

Public Class frmServiceSelection
    Dim msModuleName As String = "frmServiceSelection"

    Private Sub LoadList(ByVal bServices As Boolean)
        Try
            Me.Cursor = Cursors.WaitCursor
            lstSelection.Items.Clear()
            If bServices Then
                For Each oService As ServiceController In ServiceController.GetServices()
                    lstSelection.Items.Add(oService.ServiceName)
                Next
            Else
                ' A program running several times is listed once.
                For Each oProcess As Process In Process.GetProcesses()
                    If lstSelection.FindStringExact(oProcess.ProcessName) < 0 Then lstSelection.Items.Add(oProcess.ProcessName)
                Next
            End If
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "LoadList", ex.Message, Erl)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Lists this machine's services, or its running processes, with the names in the comma-separated
    ''' sList checked. sList is written back only when OK is pressed; on cancel or error it keeps the
    ''' caller's value and the result is False.
    ''' </summary>
    Public Function LoadTheForm(ByRef sList As String, ByVal bServices As Boolean, ByVal CallingForm As Form) As Boolean
        LoadTheForm = False
        Try
            Me.Text = If(bServices, "Select Services", "Select Processes")
            LoadList(bServices)
            Dim sChosen As New List(Of String)
            For Each sName As String In sList.Split(","c)
                If sName.Trim <> "" Then sChosen.Add(sName.Trim)
            Next
            ' A chosen name not found on this machine stays listed, so OK does not drop it.
            For Each sName As String In sChosen
                If lstSelection.FindStringExact(sName) < 0 Then lstSelection.Items.Add(sName)
            Next
            For Each sName As String In sChosen
                lstSelection.SetItemChecked(lstSelection.FindStringExact(sName), True)
            Next
            If Me.ShowDialog(CallingForm) = DialogResult.OK Then
                sList = String.Join(",", lstSelection.CheckedItems.Cast(Of String)())
                LoadTheForm = True
            End If
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "LoadTheForm", ex.Message, Erl)
        End Try
    End Function

End Class
