''' <summary>
''' Loads an XML file into a DataSet and exposes one of its tables through public row arrays, which
''' callers read after calling the matching method. DB_Open has to run first because it reads the
''' file, picks the table and fills RS_Data, and every other method finds the table through the
''' DS_TableID it sets. Adding a row takes two calls: RS_AddNew creates a detached row for the
''' caller to fill, and RS_Save attaches it. Failures come back as a False return instead of an
''' exception.
''' </summary>
Public Class Class_XMLDB

    Private CLS_DBPath As String
    ''' <summary>
    ''' Holds either the integer 0 or a table name, so Tables.Item looks the table up by index or by
    ''' name.
    ''' </summary>
    Private DS_TableID As Object
    Private RS_DataSet As New DataSet

    ''' <summary>
    ''' True from RS_AddNew until a successful RS_Save, telling RS_Save there is a pending row to
    ''' attach.
    ''' </summary>
    Private PRV_AddNew As Boolean
    Public DB_IsOpen As Boolean = False
    Public DB_Error As String = ""

    Public RS_SearchResult() As DataRow ' result from searching
    Public RS_SortResult As DataView ' sorted
    Public RS_Data() As DataRow
    Public RS_NewDataRow As DataRow
    Public Property DBPath() As String
        ' fetch path of db file
        Get
            Return CLS_DBPath
        End Get
        ' set path to db file
        Set(ByVal valPath As String)
            CLS_DBPath = valPath
        End Set
    End Property

    Public Sub New(ByVal my_DBFile As String)

        CLS_DBPath = my_DBFile
    End Sub
    Public Function DB_Open(Optional ByVal my_Table As String = "", Optional ByVal my_Colums As String = "") As Boolean

        Dim columnNames() As String

        Try ' data request called
            ' A fresh DataSet keeps a reopen from merging the file into tables read earlier, since
            ' ReadXml adds to existing data.
            RS_DataSet = Nothing
            RS_DataSet = New DataSet
            If System.IO.File.Exists(CLS_DBPath) = False Then
                DB_IsOpen = False
                DB_Error = "File " + CLS_DBPath + " not found"
                Return False
            End If
            RS_DataSet.ReadXml(CLS_DBPath)
            ' An empty table name selects the first table by index.
            If my_Table = "" Then
                DS_TableID = 0
            Else
                DS_TableID = my_Table
            End If


            ' A file with no tables returns False but leaves DB_Error unchanged.
            If RS_DataSet.Tables.Count = 0 Then
                DB_IsOpen = False
            Else
                Dim columnMissing As Boolean
                If my_Colums <> "" Then  ' includes colums
                    ' Names are pipe-separated, e.g. "Title|Year"; any name not already in the
                    ' table is added as a string column, so callers can set fields the file never
                    ' held.
                    columnNames = my_Colums.Split("|"c)
                    For i As Integer = 0 To columnNames.Length - 1 ' add all colums
                        columnMissing = True
                        For c As Integer = 0 To RS_DataSet.Tables.Item(DS_TableID).Columns.Count - 1
                            If RS_DataSet.Tables.Item(DS_TableID).Columns(c).ColumnName = columnNames(i) Then
                                columnMissing = False
                                Exit For
                            End If
                        Next
                        If columnMissing = True Then RS_DataSet.Tables.Item(DS_TableID).Columns.Add(columnNames(i))
                    Next
                End If

                ' Select with no filter returns a snapshot array of the current rows, which
                ' RS_Save and RS_Delete rebuild after changing the table.
                RS_Data = RS_DataSet.Tables.Item(DS_TableID).Select
                DB_IsOpen = True
            End If

            Return DB_IsOpen

        Catch ex As Exception
            DB_Error = ex.Message
            DB_IsOpen = False
            Return False
        End Try

    End Function

    Public Function RS_AddNew() As Boolean
        Try
            PRV_AddNew = True
            RS_NewDataRow = Nothing
            RS_NewDataRow = RS_DataSet.Tables.Item(DS_TableID).NewRow

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    Public Function RS_Save() As Boolean

        Try
            If PRV_AddNew = True Then
                RS_NewDataRow.EndEdit()
                ' If Rows.Add throws, PRV_AddNew stays True and the same row can be saved again.
                RS_DataSet.Tables.Item(DS_TableID).Rows.Add(RS_NewDataRow)
                RS_Data = Nothing
                RS_Data = RS_DataSet.Tables.Item(DS_TableID).Select
                PRV_AddNew = False
            End If
            ' Also returns True when no add was pending.
            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    Public Function RS_Search(ByVal my_SearchString As String) As Boolean
        Try
            ' Takes a DataTable filter expression such as "Year > 2000"; no match and an invalid
            ' expression both give False.
            RS_SearchResult = RS_DataSet.Tables.Item(DS_TableID).Select(my_SearchString)
            If RS_SearchResult.Length = 0 Then
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
    Public Function RS_Sort(ByVal my_SortItem As String) As Boolean
        Try
            ' DefaultView belongs to the table, so the sort order stays set for later readers of
            ' that view.
            RS_SortResult = RS_DataSet.Tables.Item(DS_TableID).DefaultView
            RS_SortResult.Sort = my_SortItem
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    Public Function RS_Delete(ByVal my_SearchString As String) As Boolean

        Try
            Dim tempFilm() As DataRow = RS_DataSet.Tables.Item(DS_TableID).Select(my_SearchString)
            If tempFilm.Length > 0 Then
                For counter = 0 To tempFilm.Length - 1
                    ' Deleted rows drop out of an unfiltered Select, so the refreshed RS_Data no
                    ' longer contains them.
                    tempFilm(counter).Delete()
                Next
                RS_Data = Nothing
                RS_Data = RS_DataSet.Tables.Item(DS_TableID).Select
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try

    End Function

End Class
