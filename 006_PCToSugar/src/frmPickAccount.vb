''' <summary>
''' Shows a modal, searchable list of named accounts fetched from the server so the user can pick
''' one, and hands the chosen id and name back to the caller. LoadTheForm fills the table through
''' LoadList, shows the dialog, and copies the choice into the caller's ByRef arguments only if a
''' pick set mbOK. The form's fields hold the fetched table and the pending choice for all handlers.
''' </summary>
Public Class frmPickAccount
    Dim msModuleName As String = "frmPickAccount"
    Dim moAccountDataTable As DataTable
    ''' <summary>
    ''' Reset on each LoadTheForm call, so closing the dialog without a pick leaves the caller's
    ''' values untouched.
    ''' </summary>
    Dim mbOK As Boolean = False
    Dim msID As String = ""
    Dim msName As String = ""

    Private Sub LoadList()
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim sSql As String = ""
            sSql = sSql & " SELECT `id`, `name`  "
            sSql = sSql & " FROM `sugarcrm`.`accounts`  "
            sSql = sSql & " WHERE (`name` IS NOT NULL)   "
            sSql = sSql & " ORDER BY `name`  "
            ' If this call throws, the table keeps its earlier value, which is Nothing on first
            ' use, so the column check in LoadTheForm throws and the function returns False.
            moAccountDataTable = modREST.RESTBigGet(sSql)
            DataTableToSeachList(lstSearch, moAccountDataTable, "")
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "LoadList", ex.Message, Erl)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub frmPickAccount_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub
    Public Function LoadTheForm(ByRef sID As String, ByRef sName As String, ByRef CallingForm As Form) As Boolean
        LoadTheForm = False
        Try
            mbOK = False
            LoadList()
            ' Without an answer from the server (a table with no columns) there is nothing to pick from.
            If Not moAccountDataTable.Columns.Contains("id") Then Exit Try
            msID = sID
            msName = sName
            ' Blocks until the form closes, either from a pick in lstSearch_DoubleClick or from
            ' the user closing it.
            Me.ShowDialog(CallingForm)
            If mbOK Then
                sID = msID
                sName = msName
                LoadTheForm = True
            End If
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "LoadTheForm", ex.Message, Erl)
        End Try
    End Function

    Private Sub txtSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSearch.KeyDown
        Try
            If e.KeyCode = Keys.Down Then
                lstSearch.Focus()
            End If
            If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Return Then
                e.Handled = True
                e.SuppressKeyPress = True
                ' Accepts the row already highlighted in the list and does nothing if none is
                ' selected. Handled and SuppressKeyPress keep the key from reaching the text box.
                lstSearch_DoubleClick(Nothing, Nothing)
            End If
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "txtSearch_KeyDown", ex.Message, Erl)
        End Try
    End Sub

    Private Sub txtSearchAccount_KeyUp(sender As Object, e As KeyEventArgs) Handles txtSearch.KeyUp
        ' A blank box leaves the last filtered list in place instead of restoring the full list.
        If txtSearch.Text.Trim <> "" Then
            DataTableToSeachList(lstSearch, moAccountDataTable, txtSearch.Text.Trim)
        End If
    End Sub

    Private Sub lstSearch_DoubleClick(sender As Object, e As EventArgs) Handles lstSearch.DoubleClick
        Try
            If lstSearch.SelectedItems.Count > 0 Then
                msID = lstSearch.SelectedItems(0).Text
                ' The id is read from the item text and the name from the second column. If that
                ' column is missing, the error is logged and the dialog stays open.
                msName = lstSearch.SelectedItems(0).SubItems(1).Text
                mbOK = True
                Me.Close()
            End If
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "lstSearch_DoubleClick", ex.Message, Erl)
        End Try
    End Sub

    Private Sub lstSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles lstSearch.KeyDown
        Try
            If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Return Then
                lstSearch_DoubleClick(Nothing, Nothing)
            ElseIf e.KeyCode = Keys.Escape Then
            End If
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "lstSearch_KeyDown", ex.Message, Erl)
        End Try
    End Sub


End Class
