Imports System.IO
Imports System.Xml

Partial Public Class Form_Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Downloads one IMDb page, takes the block found by my_DataTag and shows it as a restyled
    ''' table in my_WB under my_Title. my_TabPage.Tag tracks progress: it is "!" while downloading
    ''' and stays "!" on any failure, and becomes "*" only once a table was found and shown.
    ''' </summary>
    Private Sub Download_IMDb_News(ByRef my_TabPage As TabPage, ByRef my_WB As WebBrowser, ByVal my_URL As String, ByVal my_StartData As String, ByVal my_DataTag As String, ByVal my_Title As String)

        'Variables
        Dim iHTML_File As String
        Dim iHTML_Data As String

        Dim iData As String = ""
        Dim iData_Cols As Integer

        'Download data
        my_TabPage.Tag = "!"
        ' The wait page is built from the same WB_HTML_Data template as the final result, filling
        ' %ALIGN% and %HTML%, so the user sees a message during the blocking download below.
        my_WB.DocumentText = WB_HTML_Data.Replace("%ALIGN%", "center").Replace("%HTML%", "<b><br><br>Downloading data, please wait...</b>")
        ' DoEvents lets the form repaint and show the wait message before the synchronous WEB_Get
        ' call runs.
        Application.DoEvents()

        iHTML_File = WEB_Get(my_URL, False, False, False, False, False, False, "")
        iHTML_Data = ""
        ' Nothing from WEB_Get means the download failed; that case ends in the error text below,
        ' which points the user to the log.
        If iHTML_File <> Nothing Then
            If my_StartData <> "" Then
                ' The result is discarded, so the call is made only for its effect on iHTML_File,
                ' moving it past the start marker before the data tag is searched.
                Parse_Page_Data(iHTML_File, my_StartData, True, False, True, False)
            End If
            iData = Parse_Page_Data(iHTML_File, my_DataTag, False, False, False, False)
            ' An empty block is reported as "no data found" rather than shown as an empty table.
            If iData <> "" Then
                'add hr to show lines
                iData_Cols = 0
                ' Counts the cells of the first row so the separator rows added below span the
                ' whole table; a first row of three cells gives colspan='3' on every separator.
                Try
                    ' The pattern holds several markers separated by "|"; the first row is copied
                    ' into its own variable so the consuming calls below do not eat into iData.
                    Dim iData_Row As String = Parse_Page_Data(iData, "</td>|<tr|</tr", False, False, False, False)
                    Dim iData_Item As String = ""
                    Do While True
                        ' Each call must consume one cell from iData_Row, otherwise this loop
                        ' would never end; it stops at the first empty result.
                        iData_Item = Parse_Page_Data(iData_Row, "</td>", True, False, False, False)
                        If iData_Item = "" Then Exit Do
                        iData_Cols += 1
                    Loop
                Catch ex As Exception
                    ' Any parse failure falls back to three columns, so the separators still get a
                    ' colspan.
                    iData_Cols = 3
                End Try
                ' Replace runs once, so a run of four spaces becomes two, not one.
                iData = iData.Replace("  ", " ")
                ' Top-aligns every cell and turns every link into a bold tag with href renamed to
                ' class, so names show as bold text that cannot be clicked in the browser control;
                ' href= is renamed anywhere in the block, not only inside links.
                iData = iData.Replace("<td", "<td valign='top'").Replace("<a ", "<b ").Replace("href=", "class=").Replace("</a>", "</b>")
                ' After each row a 1-pixel black row spanning iData_Cols cells is inserted, which
                ' draws the horizontal lines between rows.
                iData = iData.Replace("</tr>", "</tr><tr style='height:1px; background-color:#000000;'><td colspan='" & iData_Cols & "'></td></tr>")
                ' The source URL stays a real link opening in a new window, since it is added
                ' after the link rewriting above.
                iHTML_Data = "<div style='text-align:center; font-size:16px; font-face:Verdana, Arial;'>" & my_Title & "</div>" & _
                             "<div style='text-align:center; font-size:10px; font-face:Verdana, Arial;'>(data read from IMDb <a href='" & my_URL & "' target='_blank'>" & my_URL & "</a>)</div>" & _
                             "<br><table align='center' border='0' style='font-size:12px; font-face:Arial;'>" & iData & "</table>"
                ' Set only here, so "*" means a table was actually shown.
                my_TabPage.Tag = "*"
            Else
                iHTML_Data = "<br><br><b>Error: no data found on IMDb (?!)</b>"
            End If
        Else
            iHTML_Data = "<br><br><b>Error: cannot download data from IMDb.<br><br>Verify the log.</b>"
        End If
        ' Both the table and the error texts go through the same template, with a light background
        ' added by injecting bgcolor into the body tag.
        my_WB.DocumentText = WB_HTML_Data.Replace("%ALIGN%", "center").Replace("%HTML%", iHTML_Data).Replace("<body", "<body bgcolor='#E6E6FA'")

    End Sub

    ''' <summary>
    ''' Fetches the cast, quotes, trivia and goofs pages for one IMDb ID and writes them into
    ''' DB_PATH_IMDB data-&lt;id&gt;.xml, one section per kind. Each URL comes from TVDB_IMDb_Parser
    ''' with %IMDBID% replaced, so Initialize_MovieDB_Parser must run before the first download.
    ''' Without my_ForceUpdate nothing happens while Verify_DBFile_toUpdate reports the file
    ''' current.
    ''' </summary>
    Private Sub Download_IMDb_Data(ByVal my_IMDb_ID As String, Optional ByVal my_ForceUpdate As Boolean = False)

        'Verify if XML exists and it is updated
        Dim iXML_File As String = DB_PATH_IMDB & "data-" & my_IMDb_ID & ".xml"
        If my_ForceUpdate = False Then
            ' The file is judged through its imdbdata/info node, which the writer below fills with
            ' lastupdate and version.
            my_ForceUpdate = Verify_DBFile_toUpdate(iXML_File, "imdbdata/info")
        End If
        'If the file already updated no need to download again (?!)
        If my_ForceUpdate = False Then Exit Sub

        ' The wait panel and status set here and per section are cleared both when nothing was
        ' downloaded and after the save attempt.
        Show_Wait_Panel("Downloading IMDb data")

        'Initialize the parser
        Initialize_MovieDB_Parser()

        'Download the data
        Show_Wait_Panel("Downloading IMDb data (cast)")
        Update_Status("Downloading IMDb [" & my_IMDb_ID & "] cast data, please wait...", False)

        'Variables
        Dim iHTML_File As String
        Dim iHTML_Cast As ArrayList
        Dim iData As String
        Dim iData_ID As String
        ' Becomes True when any one of the four pages downloads, so a file is written even if the
        ' other three failed; their sections are then written empty.
        Dim iDownloaded As Boolean = False

        '---------- Cast Data
        iHTML_File = WEB_Get(TVDB_IMDb_Parser.IMDb_Cast_queryurl.Replace("%IMDBID%", my_IMDb_ID), False, False, False, False, False, False, "")
        ' Holds "id|name" strings, trimmed, joined here and split again when writing.
        iHTML_Cast = New ArrayList
        iData = ""
        iData_ID = ""
        If iHTML_File <> Nothing Then
            iDownloaded = True
            If TVDB_IMDb_Parser.IMDb_Cast_startdata <> "" Then
                Parse_Page_Data(iHTML_File, TVDB_IMDb_Parser.IMDb_Cast_startdata, True, False, True, False)
            End If
            ' Link and data are read in pairs, both before the exit test, so the n-th link goes
            ' with the n-th data block; the loop ends at the first empty link and discards the
            ' data read with it.
            Do While True
                iData_ID = Parse_Page_Data(iHTML_File, TVDB_IMDb_Parser.IMDb_Cast_link, True, False, False, False)
                iData = Parse_Page_Data(iHTML_File, TVDB_IMDb_Parser.IMDb_Cast_data, True, False, False, False)
                If iData_ID = "" Then Exit Do
                iHTML_Cast.Add(Trim(iData_ID) & "|" & Trim(iData))
            Loop
        End If

        '---------- Quotes Data
        Show_Wait_Panel("Downloading IMDb data (quotes)")
        Update_Status("Downloading IMDb [" & my_IMDb_ID & "] quotes data, please wait...", False)
        iHTML_File = WEB_Get(TVDB_IMDb_Parser.IMDb_Quotes_queryurl.Replace("%IMDBID%", my_IMDb_ID), False, False, False, False, False, False, "")
        Dim iHTML_Quotes As New ArrayList
        iData = ""
        If iHTML_File <> Nothing Then
            iDownloaded = True
            If TVDB_IMDb_Parser.IMDb_Quotes_startdata <> "" Then
                Parse_Page_Data(iHTML_File, TVDB_IMDb_Parser.IMDb_Quotes_startdata, True, False, True, False)
            End If
            ' Same consuming loop as for cast, but each block is stored whole and the loop ends at
            ' the first empty block; trivia and goofs below work the same way.
            Do While True
                iData = Parse_Page_Data(iHTML_File, TVDB_IMDb_Parser.IMDb_Quotes_data, True, False, False, False)
                If iData = "" Then Exit Do
                iHTML_Quotes.Add(iData)
            Loop
        End If

        '---------- Trivia Data
        Show_Wait_Panel("Downloading IMDb data (trivia)")
        Update_Status("Downloading IMDb [" & my_IMDb_ID & "] trivia data, please wait...", False)
        iHTML_File = WEB_Get(TVDB_IMDb_Parser.IMDb_Trivia_queryurl.Replace("%IMDBID%", my_IMDb_ID), False, False, False, False, False, False, "")
        Dim iHTML_Trivia As New ArrayList
        iData = ""
        If iHTML_File <> Nothing Then
            iDownloaded = True
            If TVDB_IMDb_Parser.IMDb_Trivia_startdata <> "" Then
                Parse_Page_Data(iHTML_File, TVDB_IMDb_Parser.IMDb_Trivia_startdata, True, False, True, False)
            End If
            Do While True
                iData = Parse_Page_Data(iHTML_File, TVDB_IMDb_Parser.IMDb_Trivia_data, True, False, False, False)
                If iData = "" Then Exit Do
                ' Blocks are kept raw here; HTML is stripped only when writing the file.
                iHTML_Trivia.Add(iData)
            Loop
        End If

        '---------- Goofs Data
        Show_Wait_Panel("Downloading IMDb data (goofs)")
        Update_Status("Downloading IMDb [" & my_IMDb_ID & "] goofs data, please wait...", False)
        iHTML_File = WEB_Get(TVDB_IMDb_Parser.IMDb_Goofs_queryurl.Replace("%IMDBID%", my_IMDb_ID), False, False, False, False, False, False, "")
        Dim iHTML_Goofs As New ArrayList
        iData = ""
        If iHTML_File <> Nothing Then
            iDownloaded = True
            If TVDB_IMDb_Parser.IMDb_Goofs_startdata <> "" Then
                Parse_Page_Data(iHTML_File, TVDB_IMDb_Parser.IMDb_Goofs_startdata, True, False, True, False)
            End If
            Do While True
                iData = Parse_Page_Data(iHTML_File, TVDB_IMDb_Parser.IMDb_Goofs_data, True, False, False, False)
                If iData = "" Then Exit Do
                iHTML_Goofs.Add(iData)
            Loop
        End If

        ' With no page downloaded the file is not rewritten, so its old date asks for the data again.
        If Not iDownloaded Then
            Update_Status("", False)
            Show_Wait_Panel("")
            Exit Sub
        End If

        'Save data to the XML file
        Dim bXML_File As StreamWriter = Nothing
        Try
            ' Append is False, so any existing file is replaced; lastupdate comes from
            ' my_Get_Date(Date.MinValue), the same call used for every stamp in this file.
            bXML_File = New StreamWriter(iXML_File, False)
            bXML_File.WriteLine("<imdbdata>")
            bXML_File.WriteLine("  <info><lastupdate>" & my_Get_Date(Date.MinValue) & "</lastupdate><version>" & DBXML_Version & "</version></info>")

            '---------- Cast Data
            bXML_File.WriteLine("  <castdata>")
            Dim iData_Values() As String
            ' bList is only a seen-set of cast IDs: the first entry for an ID is written and later
            ' ones are dropped, so "x1|A" then "x1|B" yields one cast node holding A.
            Dim bList As New Hashtable
            For Each iData In iHTML_Cast
                ' Only the second part is used as the name, so a "|" inside a name cuts it there.
                iData_Values = iData.Split("|")
                If bList.ContainsKey(iData_Values(0)) = False Then
                    bList.Add(iData_Values(0), iData_Values(0))
                    bXML_File.WriteLine("    <cast id=""" & iData_Values(0) & """><![CDATA[" & iData_Values(1) & "]]></cast>")
                End If
            Next
            bXML_File.WriteLine("  </castdata>")

            '---------- Quotes Data
            bXML_File.WriteLine("  <quotesdata>")
            For Each iData In iHTML_Quotes
                ' Quotes pass "</p>" to Remove_HTML_Code while trivia and goofs pass an empty
                ' second argument, so quote paragraphs are treated differently from the other
                ' sections.
                bXML_File.WriteLine("    <quotes><![CDATA[" & Remove_HTML_Code(iData, "</p>") & "]]></quotes>")
            Next
            bXML_File.WriteLine("  </quotesdata>")

            '---------- Trivia Data
            bXML_File.WriteLine("  <triviadata>")
            For Each iData In iHTML_Trivia
                bXML_File.WriteLine("    <trivia><![CDATA[" & Remove_HTML_Code(iData, "") & "]]></trivia>")
            Next
            bXML_File.WriteLine("  </triviadata>")

            '---------- Goofs Data
            bXML_File.WriteLine("  <goofsdata>")
            For Each iData In iHTML_Goofs
                bXML_File.WriteLine("    <goofs><![CDATA[" & Remove_HTML_Code(iData, "") & "]]></goofs>")
            Next
            bXML_File.WriteLine("  </goofsdata>")

            bXML_File.WriteLine("</imdbdata>")
            ' Closing flushes the file; the handler below closes it again only when an error came
            ' first.
            bXML_File.Close()
        Catch ex As Exception
            ' A failed save is logged, reported and shown to the user, then the partial file is
            ' deleted so no truncated XML is left behind.
            Update_LOG("ERROR [Download_IMDb_Data.saveXML(" & my_IMDb_ID & ")] [" & ex.Message & "]", False, "", False)
            GA_Report_ERR("Download_IMDb_Data.saveXML(" & my_IMDb_ID & ") [" & ex.Message & "]")
            my_MsgBox("ERROR: cannot save XML data to: " & vbNewLine & iXML_File & vbNewLine & vbNewLine & ex.Message, MessageBoxIcon.Hand, False)
            ' The inner Try blocks keep a failed Close or Delete from escaping the handler; a
            ' delete error is only logged.
            Try
                If bXML_File IsNot Nothing Then bXML_File.Close()
            Catch
            End Try
            Try
                File.Delete(iXML_File)
            Catch ex2 As Exception
                Update_LOG("ERROR [Download_IMDb_Data.deleteXML(" & iXML_File & ")] [" & ex2.Message & "]", False, "", False)
            End Try
        End Try

        'Status
        Update_Status("", False)
        Show_Wait_Panel("")

    End Sub

    ''' <summary>
    ''' Builds the per-person file cast\cast-&lt;id&gt;.xml from one IMDb page, using the field list
    ''' in TVDB_IMDb_Parser.IMDb_Cast_Data_data. Returns False only when the page cannot be
    ''' downloaded or parsing or saving throws; True means the file is current, was written, or its
    ''' folder could not be created.
    ''' </summary>
    Private Function Download_IMDb_Cast_Data(ByVal my_IMDb_ID As String) As Boolean

        'Verify if dir is available
        Try
            If Directory.Exists(DB_PATH_IMDB & "cast") = False Then Directory.CreateDirectory(DB_PATH_IMDB & "cast")
        Catch ex As Exception
            Update_LOG("ERROR [Download_IMDb_Cast_Data.CreateDir(" & my_IMDb_ID & ")] [" & ex.Message & "]", True, "", False)
            ' A folder that cannot be created returns True, not False; the failure is only logged.
            Return True
        End Try

        'Verify if XML exists and it is updated
        Dim iXML_File As String = DB_PATH_IMDB & "cast\cast-" & my_IMDb_ID & ".xml"
        ' A current file needs no download and also counts as success.
        If Verify_DBFile_toUpdate(iXML_File, "imdbdata/info") = False Then Return True

        'Initialize the parser
        Initialize_MovieDB_Parser()

        Try
            'The data
            Dim iHTML_Data As String
            Dim iHTML_File As String
            Dim iHTML_Node As String
            Dim iData As String

            '---------- All Details Data
            iHTML_Data = ""
            iHTML_File = WEB_Get(TVDB_IMDb_Parser.IMDb_Cast_Data_queryurl.Replace("%IMDBID%", my_IMDb_ID), False, False, False, False, False, False, "")
            iData = ""
            iHTML_Node = ""
            If iHTML_File <> Nothing Then
                'Initialize the local XML var
                iHTML_Data = "<imdbdata>" & vbNewLine & _
                             "  <info><lastupdate>" & my_Get_Date(Date.MinValue) & "</lastupdate><version>" & DBXML_Version & "</version></info>" & vbNewLine
                'Parse all the data
                For Each iData In TVDB_IMDb_Parser.IMDb_Cast_Data_data
                    ' Each field entry is "node\start\tag" with an optional fourth part "from|to";
                    ' for "bio\S\T\x|y" the page is cut after S, the block for T is taken, links
                    ' become bold tags, every x becomes y, and the result goes into a bio node.
                    Dim iData_Value As String = ""
                    Dim iData_Parse() As String
                    ' Resetting to the whole page for each entry keeps the fields independent, so
                    ' their order in the list does not matter even though parsing consumes
                    ' iHTML_Node.
                    iHTML_Node = iHTML_File
                    ' An entry with fewer than three parts raises an index error, which the outer
                    ' handler turns into False with nothing saved.
                    iData_Parse = iData.Split("\")
                    ' The start marker is looked for case-insensitively first; when it is absent
                    ' the value stays empty but the node is still written, so every configured
                    ' node exists in the file.
                    If iHTML_Node.ToUpper.Contains(iData_Parse(1).ToUpper) = True Then
                        Parse_Page_Data(iHTML_Node, iData_Parse(1), True, False, True, False)
                        iData_Value = Parse_Page_Data(iHTML_Node, iData_Parse(2), False, False, False, False).Replace("<a href=", "<b class=").Replace("</a>", "</b>")
                        If iData_Parse.Length > 3 Then
                            Dim iData_Replace() As String = iData_Parse(3).Split("|")
                            ' A fourth part without "|" is ignored.
                            If iData_Replace.Length > 1 Then
                                iData_Value = iData_Value.Replace(iData_Replace(0), iData_Replace(1))
                            End If
                        End If
                    End If
                    iHTML_Data &= "  <" & iData_Parse(0) & ">" & vbNewLine & _
                                  "    <data><![CDATA[" & iData_Value & "]]></data>" & vbNewLine & _
                                  "  </" & iData_Parse(0) & ">" & vbNewLine
                Next
                iHTML_Data &= "</imdbdata>"
                Update_Status("Saving IMDb [" & my_IMDb_ID & "] cast data, please wait...", False)
                ' The file is written only after every field parsed, so a parse error leaves any
                ' previous file untouched.
                Dim bDB As New StreamWriter(iXML_File, False)
                bDB.WriteLine(iHTML_Data)
                bDB.Close()
                Return True
            Else
                Update_Status("Cannot download data from IMDb, verify the log.", True)
                ' A failed download saves nothing and returns False, with the status line pointing
                ' to the log.
                Return False
            End If
        Catch ex As Exception
            ' Errors from both parsing and writing end here.
            Update_LOG("ERROR [Download_IMDb_Cast_Data.Parse(" & my_IMDb_ID & ")] [" & ex.Message & "]", True, "", False)
            GA_Report_ERR("Download_IMDb_Cast_Data.Parse(" & my_IMDb_ID & ") [" & ex.Message & "]")
            Update_Status("Error parsing IMDb data, verify the log.", True)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns the IMDb ID for an actor given by name and themoviedb ID, or "-" when the name is
    ''' empty, no exact match is found, the page cannot be downloaded or an error occurs. Each
    ''' completed search, "-" included, is cached in DBFILE_IMDB_Names under the themoviedb ID with
    ''' its search date.
    ''' </summary>
    Private Function Find_IMDb_Actor_ID(ByVal my_Actor_Name As String, ByVal my_themoviedb_ID As String) As String

        Try
            'No name, return it
            my_Actor_Name = Trim(my_Actor_Name)
            If my_Actor_Name = "" Then Return "-"
            ' Double quotes are removed because the name is later placed between double quotes in
            ' an XPath predicate and in the cache attribute.
            my_Actor_Name = my_Actor_Name.Replace("""", "")

            '----- Check XML cache if we already have the data
            Try
                ' Any error while reading the cache is swallowed, so the method falls through to a
                ' fresh search.
                If File.Exists(DBFILE_IMDB_Names) = True Then
                    Dim iNode_List As XmlNodeList = readXMLdocument(DBFILE_IMDB_Names, "imdbdata/namelist")
                    If iNode_List IsNot Nothing AndAlso iNode_List.Count > 0 Then
                        Dim iNode As XmlNode = iNode_List.Item(0)
                        Dim iActorID As String = ""
                        '---- First look for ID value
                        iActorID = readXML(iNode, "name[@id='" & my_themoviedb_ID & "']", "imdbid", True, "")
                        If iActorID <> "" Then
                            ' "-" marks an earlier search that found nothing.
                            If iActorID = "-" Then
                                'Do a new search in a week (only in case of values not found "-")
                                Try
                                    ' lastsearch is split on "-" into year, month and day; any
                                    ' other number of parts, or an invalid date, leads to a new
                                    ' search.
                                    Dim iActorLastSearch As String() = readXML(iNode, "name[@id='" & my_themoviedb_ID & "']", "lastsearch", True, "").Split("-")
                                    If iActorLastSearch.Count = 3 Then
                                        Dim iLastSearch As New DateTime(iActorLastSearch(0), iActorLastSearch(1), iActorLastSearch(2))
                                        ' Within seven days of a failed search "-" is returned
                                        ' without going online: a search six days ago returns "-",
                                        ' one eight days ago searches again.
                                        If iLastSearch.AddDays(7) > Now Then Return "-"
                                    End If
                                Catch ex As Exception
                                    '(?!)
                                End Try
                            Else
                                Return iActorID
                            End If
                        Else
                            '---- no ID found, so look for the name (it holds no double quotes, so they delimit it)
                            iActorID = readXML(iNode, "name[@fullname=""" & my_Actor_Name & """]", "imdbid", True, "")
                            If iActorID <> "" Then
                                Return iActorID
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                '(?!)
            End Try

            'Initialize the parser
            Initialize_MovieDB_Parser()

            '---- Find the ID of the actor (does not have to match the exact name!)
            Show_Wait_Panel("Downloading IMDb cast ID")
            Update_Status("Searching IMDb ID for [" & my_Actor_Name & "], please wait...", False)
            Dim iXML_Data As String = ""
            ' The name is URL-encoded into %SEARCHNAME%; the results are then read as pairs of ID
            ' and name.
            Dim iHTML_File As String = WEB_Get(TVDB_IMDb_Parser.IMDb_Cast_Name_Find_queryurl.Replace("%SEARCHNAME%", System.Web.HttpUtility.UrlEncode(my_Actor_Name)), False, False, False, False, False, False, "")
            Dim iCast_ID As String = ""
            Dim iCast_Name As String = ""
            Dim iValid_CastID As String = ""
            Dim iValid_CastName As String = ""
            Dim iValid_CastFound As String = ""
            If iHTML_File <> Nothing Then
                If TVDB_IMDb_Parser.IMDb_Cast_Name_Find_startdata <> "" Then
                    Parse_Page_Data(iHTML_File, TVDB_IMDb_Parser.IMDb_Cast_Name_Find_startdata, True, False, True, False)
                End If
                Do While True
                    iCast_ID = Parse_Page_Data(iHTML_File, TVDB_IMDb_Parser.IMDb_Cast_Name_Find_id, True, False, False, False)
                    iCast_Name = Parse_Page_Data(iHTML_File, TVDB_IMDb_Parser.IMDb_Cast_Name_Find_name, True, False, False, False)
                    If iCast_ID = "" Then Exit Do
                    ' Only a result whose name equals the searched name exactly, case included, is
                    ' accepted; the first such match wins, and the loop ends at the first empty
                    ' ID.
                    If my_Actor_Name = iCast_Name Then
                        iValid_CastID = iCast_ID
                        iValid_CastName = iCast_Name
                        Exit Do
                    End If
                Loop
                ' No exact match is stored as "-", so the ID lookup above retries it only after
                ' seven days.
                If iValid_CastID = "" Or iValid_CastName = "" Then
                    iValid_CastID = "-"
                    iValid_CastName = "-"
                End If

                '---------- Update the cache XML FILE with this new info
                Dim iDB_saved As String = ""
                If File.Exists(DBFILE_IMDB_Names) Then
                    Dim dReader As New StreamReader(DBFILE_IMDB_Names)
                    ' Only the inner text of namelist is kept; header and info are rebuilt below
                    ' with a new lastupdate.
                    iDB_saved = Parse_Page_Data(dReader.ReadToEnd, "<namelist>|</namelist>", False, False, False, True)
                    dReader.Close()
                    If iDB_saved <> "" Then
                        'Correct for a non imported bug (double extra enters (?!)
                        Do While iDB_saved.Contains(vbNewLine & vbNewLine) = True
                            iDB_saved = iDB_saved.Replace(vbNewLine & vbNewLine, vbNewLine)
                        Loop
                        'Remove the ID to replace it (if it exists) by the new one
                        If iDB_saved.Contains("id=""" & my_themoviedb_ID & """") = True Then
                            Dim iDB_name_Data() As String = iDB_saved.Replace(vbNewLine, vbLf).Split(vbLf)
                            iDB_saved = ""
                            For Each iDB_name As String In iDB_name_Data
                                iDB_name = iDB_name.Trim
                                If iDB_name.Contains("id=""" & my_themoviedb_ID & """") = False And iDB_name <> "" Then
                                    iDB_saved &= "    " & iDB_name & vbNewLine
                                End If
                            Next
                        End If
                    End If
                End If
                ' The leading newline puts the first kept entry on its own line after namelist;
                ' with no cache file the kept list is just this newline.
                If iDB_saved.StartsWith(vbNewLine) = False Then
                    iDB_saved = vbNewLine & iDB_saved
                End If
                ' RTrim removes only spaces, so the newline ending the last kept entry stays and
                ' the new entry starts on its own line.
                iDB_saved = RTrim(iDB_saved)
                'Save the data
                iXML_Data = "<?xml version=""1.0"" encoding=""UTF-8""?>" & vbNewLine & _
                            "<imdbdata>" & vbNewLine & _
                            "  <info><lastupdate>" & my_Get_Date(Date.MinValue) & "</lastupdate><version>" & DBXML_Version_IMDB_Names & "</version></info>" & vbNewLine & _
                            "  <namelist>" & iDB_saved & _
                            "    <name fullname=""" & Parse_DBDataOUT(my_Actor_Name) & """ imdbid=""" & iValid_CastID & """ id=""" & my_themoviedb_ID & """ lastsearch=""" & my_Get_Date(Date.MinValue) & """ />" & vbNewLine & _
                            "  </namelist>" & vbNewLine & _
                            "</imdbdata>"
                ' The whole cache file is rewritten with the new entry last; its lastsearch is the
                ' value the seven-day check above parses.
                Update_Status("Saving IMDb [" & my_Actor_Name & "] id data, please wait...", False)
                Dim bDB As New StreamWriter(DBFILE_IMDB_Names, False)
                bDB.WriteLine(iXML_Data)
                bDB.Close()
                iValid_CastFound = iValid_CastID
            Else
                ' A failed download returns "-" without touching the cache, so the next call
                ' searches again.
                iValid_CastFound = "-"
            End If
            Update_Status("", False)
            Show_Wait_Panel("")

            'Return the value
            Return iValid_CastFound
        Catch ex As Exception
            ' Any other error also yields "-" after clearing the status line and wait panel.
            Update_LOG("ERROR [Find_IMDb_Actor_ID(" & my_Actor_Name & ")] [" & ex.Message & "]", True, "", False)
            GA_Report_ERR("Find_IMDb_Actor_ID(" & my_Actor_Name & ") [" & ex.Message & "]")
            Update_Status("", False)
            Show_Wait_Panel("")
            Return "-"
        End Try

    End Function

End Class
