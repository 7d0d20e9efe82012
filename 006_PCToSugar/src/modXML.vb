''' <summary>
''' Moves tabular data between ListView controls and XML files through a DataSet. XMLToListView
''' fills one list from the first table of a file, optionally keeping only rows whose twelfth column
''' is "0". ListViewToXML and ListViewsToXML go the other way, building one table per list with
''' columns named after the list headers and skipping items whose text is "-1". Each function
''' returns True only when at least one cell value was copied, logs any exception through
''' modErrorHandling and disposes its DataSet in Finally.
''' </summary>
Module modXML
    Private msModuleName As String = "modXML"

    'Function to Load an XML File into a Listview Control
    Public Function XMLToListView(ByVal MyList As ListView, ByVal XmlFile As String, Optional ByVal bShowReported As Boolean = True) As Boolean
        Dim bSuccess As Boolean = False
        Dim ds As New DataSet

        Try
            ' A missing file returns False and leaves the list untouched; the list is cleared only
            ' once the first table has rows, and a file with no tables makes Tables(0) throw,
            ' which is logged.
            If IO.File.Exists(XmlFile) Then
                ds.ReadXml(XmlFile)
                If ds.Tables(0).Rows.Count > 0 Then
                    MyList.Items.Clear()
                    Dim i, j As Integer
                    For i = 0 To ds.Tables(0).Rows.Count - 1
                        If bShowReported = True Then

                            Dim lvwItem As New ListViewItem
                            lvwItem.Text = ds.Tables(0).Rows(i).Item(0).ToString
                            ' bSuccess is set only inside this loop, so a table with a single
                            ' column loads its rows but still returns False.
                            For j = 1 To ds.Tables(0).Columns.Count - 1
                                lvwItem.SubItems.Add(ds.Tables(0).Rows(i).Item(j).ToString)
                                bSuccess = True
                            Next
                            MyList.Items.Add(lvwItem)

                        Else
                            ' Item(11) is the twelfth column; a table with fewer columns throws
                            ' here, which ends the load with False after earlier rows may already
                            ' have been added.
                            If ds.Tables(0).Rows(i).Item(11).ToString = "0" Then 'Row Not Imported Yet

                                Dim lvwItem As New ListViewItem
                                lvwItem.Text = ds.Tables(0).Rows(i).Item(0).ToString
                                For j = 1 To ds.Tables(0).Columns.Count - 1
                                    lvwItem.SubItems.Add(ds.Tables(0).Rows(i).Item(j).ToString)
                                    bSuccess = True
                                Next
                                MyList.Items.Add(lvwItem)
                            End If
                        End If
                    Next
                End If
            End If

        Catch ex As Exception
            modErrorHandling.WriteToErrorLog(msModuleName, "XMLToListView", ex.Message, Erl)
            bSuccess = False

        Finally
            ds.Dispose()
            ds = Nothing
        End Try

        Return bSuccess
    End Function

    'Convert Listview To Xml
    Public Function ListViewToXML(ByVal MyList As ListView, ByVal XmlFile As String, ByVal sTableName As String) As Boolean
        Dim bSuccess As Boolean = False
        Dim ds As New DataSet

        Try
            'Add Table & Columns evry Item added will be a Row
            Dim dt As DataTable = ds.Tables.Add(sTableName)
            ' The index is capped at 49, so at most the first 50 items are written.
            Dim Rows As Integer = MyList.Items.Count - 1
            If Rows > 49 Then Rows = 49  'Speed Hack Limit Amount of Rows Stored
            Dim Cols As Integer

            For Cols = 0 To MyList.Columns.Count - 1
                ' Header texts become column names; two headers with the same text make
                ' Columns.Add throw a DuplicateNameException.
                dt.Columns.Add(MyList.Columns(Cols).Text)
            Next

            ' The end bound is evaluated once before the loop starts, so reusing Rows as the
            ' counter still runs from 0 to the cap; an empty list gives -1 and no iterations.
            For Rows = 0 To Rows
                'Do Not Add Items That Are to Be Deleted (Item is -1)
                If MyList.Items(Rows).Text = "-1" Then
                Else
                    ' VB array sizes are upper bounds, so this holds SubItems.Count + 1 slots; the
                    ' copy below stops one short, e.g. 3 subitems give slots 0 to 3 and copy 0 to
                    ' 2.
                    Dim itemSubs(MyList.Items(Rows).SubItems.Count) As String : Dim itemSub As Integer
                    With MyList.Items(Rows)
                        For itemSub = 0 To MyList.Items(Rows).SubItems.Count - 1
                            itemSubs(itemSub) = .SubItems(itemSub).Text
                        Next
                    End With

                    Dim dar As DataRow = dt.NewRow
                    Dim x As Integer
                    For x = itemSubs.GetLowerBound(0) To itemSubs.GetUpperBound(0) - 1  ' Extra Complexity Because 0=1 Sub
                        ' Subitem x goes to column x; an item with more subitems than the list has
                        ' columns throws here, and the save returns False without writing the
                        ' file.
                        dar(x) = itemSubs(x)
                        bSuccess = True
                    Next
                    dt.Rows.Add(dar)
                End If
            Next

            'Write to File and Cleanup
            ds.WriteXml(XmlFile, XmlWriteMode.IgnoreSchema) ' IgnoreSchema
        Catch ex As Exception
            modErrorHandling.WriteToErrorLog(msModuleName, "ListViewToXML", ex.Message, Erl)
            bSuccess = False

        Finally
            ds.Dispose()
            ds = Nothing
        End Try

        Return bSuccess
    End Function

    'Convert Listviews To Xml (but discard unwanted)
    Public Function ListViewsToXML(ByVal MyLists() As ListView, ByVal XmlFile As String) As Boolean
        Dim bSuccess As Boolean = False
        Dim ds As New DataSet

        Try

            For Each MyList As ListView In MyLists
                ' Each table is named after the control's Name, so the file holds one table per
                ' list in array order, and XMLToListView reads back only the first.
                Dim dt As DataTable = ds.Tables.Add(MyList.Name)
                'Add Table & Columns evry Item added will be a Row
                Dim Cols As Integer
                For Cols = 0 To MyList.Columns.Count - 1
                    dt.Columns.Add(MyList.Columns(Cols).Text)
                Next

                ' Unlike ListViewToXML, every item is written, with no 50-item cap.
                Dim Rows As Integer = MyList.Items.Count - 1
                For Rows = 0 To Rows
                    'Do Not Add Items That Are to Be Deleted (Item is -1)
                    If MyList.Items(Rows).Text = "-1" Then
                    Else
                        Dim itemSubs(MyList.Items(Rows).SubItems.Count) As String : Dim itemSub As Integer
                        With MyList.Items(Rows)
                            For itemSub = 0 To MyList.Items(Rows).SubItems.Count - 1
                                itemSubs(itemSub) = .SubItems(itemSub).Text
                            Next
                        End With

                        Dim dar As DataRow = dt.NewRow
                        Dim x As Integer
                        For x = itemSubs.GetLowerBound(0) To itemSubs.GetUpperBound(0) - 1  ' Extra Complexity Because 0=1 Sub
                            dar(x) = itemSubs(x)
                            bSuccess = True
                        Next
                        dt.Rows.Add(dar)
                    End If
                Next
            Next

            'Write to File and Cleanup
            ds.WriteXml(XmlFile) ' IgnoreSchema
        Catch ex As Exception
            modErrorHandling.WriteToErrorLog(msModuleName, "ListViewsToXML", ex.Message, Erl)
            bSuccess = False

        Finally
            ds.Dispose()
            ds = Nothing
        End Try

        Return bSuccess
    End Function

End Module
