''' <summary>
''' Checks the program's helpers directly rather than through the running app: marker-based page
''' parsing, the key/value config store, the XML table class and the field converters. The config
''' test is the only one that touches global state. It points DAT_Path at a fresh temporary folder
''' and restores it in Finally, so other tests never see its writes.
''' </summary>
Public Class RulesTests

    <Fact>
    Public Sub ParsePageData_FindsMarkersInTurnAndCutsThePage()
        Dim my_Page As String = "<h1>x</h1><TABLE><tr><td>a</td><td>b</td></tr></table>#key:value#"
        ' With the sixth argument True the match is case-sensitive, so the upper-case markers on
        ' the next line return empty. The default call after that finds "<TABLE>" with a
        ' lower-case marker.
        Assert.Equal("value", Parse_Page_Data(my_Page, "#key:|#", False, False, False, True))
        Assert.Equal("", Parse_Page_Data(my_Page, "#KEY:|#", False, False, False, True))
        Assert.Equal("<td>a</td><td>b</td>", Parse_Page_Data(my_Page, "<table>|<tr>|</tr>"))
        Assert.Equal("", Parse_Page_Data(my_Page, "<div>|</div>"))

        Dim my_Row As String = "<td>a</td><td>b</td>"
        Dim my_Items As New List(Of String)
        Do
            ' A single marker with the third argument True returns the text before it and cuts the
            ' row through that marker. Each pass therefore yields the next cell, "<td>a" and then
            ' "<td>b", until an empty result ends the loop.
            Dim my_Item As String = Parse_Page_Data(my_Row, "</td>", True)
            If my_Item = "" Then Exit Do
            my_Items.Add(my_Item)
        Loop
        Assert.Equal({"<td>a", "<td>b"}, my_Items)

        ' Cutting through the end marker leaves the page starting right after "</h1>".
        Parse_Page_Data(my_Page, "<h1>|</h1>", True, False, True, False)
        Assert.StartsWith("<TABLE>", my_Page)
    End Sub

    <Fact>
    Public Sub Config_SavesReadsAndRemovesKeys()
        Dim my_Path As String = DAT_Path
        DAT_Path = Path.Combine(Path.GetTempPath(), "fmdb-config-" & Guid.NewGuid.ToString("N")) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(DAT_Path)
        Try
            Assert.Equal("dflt", Config_Read("proxy", "dflt"))
            Config_Save("proxy", "Y", "", False, True)
            Config_Save("proxyPort", "3128", "", False, True)
            Config_Save("proxy", "N", "", False, True)
            Assert.Equal("N", Config_Read("proxy"))
            ' The fourth argument True removes the key, and the other key must survive the
            ' removal.
            Config_Save("proxy", "", "", True, True)
            Assert.Equal("", Config_Read("proxy"))
            Assert.Equal("3128", Config_Read("proxyPort"))
        Finally
            Directory.Delete(DAT_Path, True)
            DAT_Path = my_Path
        End Try
    End Sub

    <Fact>
    Public Sub XMLDB_OpensWithAddedColumnsAddsSearchesSortsAndDeletes()
        Dim my_File As String = Path.GetTempFileName()
        File.WriteAllText(my_File, "<xml><movies><id>2</id><title>B</title></movies><movies><id>1</id><title>A</title></movies></xml>")
        Try
            Dim my_DB As New Class_XMLDB(my_File)
            ' The listed columns are added when missing, and the repeated "watched" must not stop
            ' the open.
            Assert.True(my_DB.DB_Open("", "watched|location|watched"))
            Assert.True(my_DB.RS_AddNew())
            my_DB.RS_NewDataRow("id") = "3"
            my_DB.RS_NewDataRow("title") = "C"
            my_DB.RS_NewDataRow("watched") = "1"
            Assert.True(my_DB.RS_Save())
            Assert.Equal(3, my_DB.RS_Data.Length)
            ' Only the new row has a watched value, so the search finds just "C".
            Assert.True(my_DB.RS_Search("watched='1'"))
            Assert.Equal("C", my_DB.RS_SearchResult(0)("title"))
            Assert.False(my_DB.RS_Search("id='9'"))
            Assert.True(my_DB.RS_Sort("title ASC"))
            Assert.Equal("A", my_DB.RS_SortResult(0)("title"))
            Assert.True(my_DB.RS_Delete("id='2'"))
            Assert.False(my_DB.RS_Delete("id='2'"))
            Assert.Equal(2, my_DB.RS_Data.Length)
            Assert.False(New Class_XMLDB(my_File & ".missing").DB_Open("", ""))
        Finally
            File.Delete(my_File)
        End Try
    End Sub

    <Fact>
    Public Sub DBSyntax_ReadsAndWritesFieldValues()
        Assert.Equal("Drama|Action", Read_DSItem("|Drama|Action|"))
        Assert.Equal("", Read_DSItem(DBNull.Value))
        Assert.Equal("abc.jpg", Read_DSFile("/w500/abc.jpg"))
        Assert.Equal("", Read_DSFile(Nothing))
        Assert.Equal("Hello world[BR]Bye", Remove_HTML_Code("<p>Hello <b>world</b><br>Bye<br /></p>"))
        ' Outer spaces are trimmed, the line break comes out as escaped break text, and the angle
        ' brackets come out as entities.
        Assert.Equal("a&amp;lt;br&amp;gt;b &lt;c&gt;", Parse_DBDataOUT(" a" & vbCrLf & "b <c> "))
        Assert.Equal("", Parse_DBDataOUT(DBNull.Value))
    End Sub

End Class
