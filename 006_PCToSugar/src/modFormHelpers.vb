Option Strict Off
Option Explicit On

''' <summary>
''' The wait cursor on a form during long work, and a search list filled from a table.
''' </summary>
Module modFormHelpers
    Private msModuleName As String = "modFormHelpers"

    Public Sub MouseWait(ByVal MyForm As Form)
        Try
            MyForm.Cursor = Cursors.WaitCursor
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "MouseWait", ex.Message, Erl)
        End Try
    End Sub

    Public Sub MouseGo(ByVal MyForm As Form)
        Try
            MyForm.Cursor = Cursors.Default
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "MouseGo", ex.Message, Erl)
        End Try
    End Sub

    ''' <summary>
    ''' Lists the table's rows whose columns after the first (the id) hold the filter, in any case.
    ''' Column 0 becomes the item text and the other columns its subitems.
    ''' </summary>
    Public Function DataTableToSeachList(ByVal MyList As ListView, ByVal MyTable As DataTable, ByVal sFilter As String) As Boolean
        Dim bSuccess As Boolean = False
        Try
            MyList.BeginUpdate()
            MyList.Items.Clear()
            If MyTable Is Nothing Then Exit Try
            For Each oRow As DataRow In MyTable.Rows
                Dim lvwItem As New ListViewItem(oRow(0).ToString)
                Dim bMatch As Boolean = False
                For iCol As Integer = 1 To MyTable.Columns.Count - 1
                    lvwItem.SubItems.Add(oRow(iCol).ToString)
                    If oRow(iCol).ToString.IndexOf(sFilter, StringComparison.OrdinalIgnoreCase) >= 0 Then bMatch = True
                Next
                If bMatch Then MyList.Items.Add(lvwItem)
            Next
            bSuccess = True
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "DataTableToSeachList", ex.Message, Erl)
        Finally
            MyList.EndUpdate()
        End Try
        Return bSuccess
    End Function
End Module
