''' <summary>
''' Exports every movie in the main window's tree to a text, CSV or XML file chosen by the user,
''' remembering the file and format in the configuration between sessions. The export click walks
''' each category node and its child movie nodes, passing each child's Tag as a movie id to
''' export_Movie. export_Movie merges fields from the movie database record with its downloaded JSON
''' file and returns one formatted record, an empty string when the JSON cannot be read, or "?"
''' after an exception. A "?" stops the whole export and suppresses the success message; the CSV
''' field helper quotes values and flattens line breaks.
''' </summary>
Public Class Form_Export

    Private Sub Form_Export_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim my_Temp As String

        Me.Icon = Form_Main.Icon

        ' The format is saved in lower case at export time, so it is upper-cased here to match;
        ' any unknown or empty value falls back to TXT.
        my_Temp = Config_Read("exportFormat", "", True).ToUpper
        If my_Temp = "CSV" Then
            RadioButton_CSV.Checked = True
        ElseIf my_Temp = "XML" Then
            RadioButton_XML.Checked = True
        Else
            RadioButton_TXT.Checked = True
        End If

        TB_File.Text = Config_Read("exportFile", "", True)
    End Sub

    Private Sub Button_Export_Click(sender As System.Object, e As System.EventArgs) Handles Button_Export.Click
        Dim i As Integer
        Dim ii As Integer
        Dim my_OneNode As String
        Dim my_Movie As String
        Dim myLastCategory As String
        Dim myEXP_Format As String
        Dim my_Err As Boolean
        Dim mySR As System.IO.StreamWriter = Nothing
        Dim myFile As String
        Dim myExportData As String

        Try
            If Form_Main.TreeView_TV.Nodes.Count = 0 Then
                my_MsgBox("Nothing to export: the database is empty!", MessageBoxIcon.Exclamation, False)
                Exit Sub
            End If

            TB_File.Text = TB_File.Text.Trim
            If TB_File.Text = "" Then
                my_MsgBox("Select a file!", MessageBoxIcon.Exclamation, False)
                Exit Sub
            End If

            If System.IO.File.Exists(TB_File.Text) = True Then
                If my_MsgBox("The file " & System.IO.Path.GetFileName(TB_File.Text) & " already exists. Overwrite?", MessageBoxIcon.Asterisk, True) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
            End If

            Form_Main.Show_Wait_Panel("Exporting data")

            myFile = TB_File.Text

            myEXP_Format = ""

            my_OneNode = ""
            myLastCategory = ""
            my_Err = False

            ' Passing False for append means an existing file is overwritten rather than extended,
            ' which is why the overwrite prompt comes first.
            mySR = New System.IO.StreamWriter(myFile, False)

            myExportData = ""

            If RadioButton_TXT.Checked = True Then
                myEXP_Format = "txt"
            ElseIf RadioButton_CSV.Checked = True Then
                myEXP_Format = "csv"
                mySR.WriteLine("""Category"",""Movie"",""Watched"",""Location"",""Runtime"",""Rating"",""Director"",""Overview""")
            ElseIf RadioButton_XML.Checked = True Then
                myEXP_Format = "xml"
                mySR.WriteLine("<?xml version=""1.0"" encoding=""UTF-8""?>" & vbCrLf & "<mobiedbdata>")
            End If

            ' Both settings are saved before any rows are written, so they persist even if the
            ' export later fails.
            Config_Save("exportFile", TB_File.Text, "", False, True)
            Config_Save("exportFormat", myEXP_Format, "", False, True)

            ' Disabling both buttons stops a second export or a close from starting while DoEvents
            ' lets the form handle clicks mid-loop.
            Button_Export.Enabled = False
            Button_Close.Enabled = False
            Button_Export.Text = "Exporting..."

            For i = 0 To Form_Main.TreeView_TV.Nodes.Count - 1
                my_OneNode = Form_Main.TreeView_TV.Nodes.Item(i).Text

                ' Category banners are only written for TXT; CSV and XML carry the category inside
                ' each record instead.
                If myEXP_Format = "txt" And my_OneNode <> myLastCategory Then
                    If myLastCategory <> "" Then
                        ' Assigning rather than appending resets the buffer to a single blank
                        ' line, separating this banner from the previous category's movies.
                        myExportData = vbCrLf
                    End If
                    myLastCategory = my_OneNode

                    myExportData &= StrDup(80, "=") & vbCrLf
                    If my_OneNode.Length < 78 Then
                        ' Centres the name in the 80-character banner: a 6-letter name gets (80 -
                        ' 6) / 2 = 37 leading spaces. Names of 78 characters or more get no
                        ' padding.
                        myExportData &= Space((80 - my_OneNode.Length) / 2)
                    End If
                    myExportData &= my_OneNode & vbCrLf & StrDup(80, "=") & vbCrLf
                    mySR.WriteLine(myExportData)
                End If

                For ii = 0 To Form_Main.TreeView_TV.Nodes(i).Nodes.Count - 1
                    my_Movie = export_Movie(Form_Main.TreeView_TV.Nodes(i).Nodes(ii).Tag, my_OneNode, myEXP_Format)
                    ' "?" is export_Movie's failure marker; it ends the inner loop here and the
                    ' outer loop just below, and keeps the success message from showing.
                    If my_Movie = "?" Then
                        my_Err = True
                        Exit For
                    End If

                    mySR.Write(my_Movie)
                Next
                If my_Err = True Then Exit For

                ' Lets the form repaint and process events after each category so the window does
                ' not freeze during a long export.
                Application.DoEvents()
            Next

            If myEXP_Format = "xml" Then
                mySR.WriteLine("</mobiedbdata>")
            End If
            ' Closed before the success message, so a failure to write the last rows is reported.
            mySR.Close()

            If my_Err = False Then
                my_MsgBox("Database exported!", MessageBoxIcon.Asterisk, False)
            End If
        Catch ex As Exception
            Update_LOG("ERROR [Button_Export_Click] [" & ex.Message & "]", True, "", False)
            GA_Report_ERR("Button_Export_Click [" & ex.Message & "]")
        Finally
            Try
                ' Runs on every path, including after an exception, so the file handle is released
                ' before the buttons and wait panel are restored.
                If mySR IsNot Nothing Then mySR.Close()
            Catch
            End Try

            Form_Main.Show_Wait_Panel("")
            Button_Export.Text = "Export"
            Button_Export.Enabled = True
            Button_Close.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Builds one record for the movie whose id is my_ID in the given format, downloading its JSON
    ''' first if the file is not on disk.
    ''' </summary>
    Private Function export_Movie(my_ID As String, my_Category As String, my_Format As String) As String
        Dim my_File As String
        Dim my_JSON_Movie As Object

        Dim my_OneMovie As String

        Dim my_Title As String
        Dim my_Watched As String
        Dim my_Location As String
        Dim my_Runtime As String
        Dim my_Vote As String
        Dim my_Director As String
        Dim my_Overview As String

        Dim my_JSON_Movie_EN As Object

        Try
            my_File = DB_PATH_Movies & my_ID & ".json"
            my_OneMovie = ""
            If System.IO.File.Exists(my_File) = False Then
                ' The second download, with True, is only attempted when the first succeeded and
                ' the database language is not EN.
                If Form_Main.Download_Movie(my_ID, False) = True Then
                    If DB_Language.ToUpper <> "EN" Then
                        Form_Main.Download_Movie(my_ID, True)
                    End If
                End If

                If Form_Main.Timer_Alert.Enabled = True Then
                    Form_Main.Update_Status("", False)
                End If
            End If

            my_Title = ""
            my_Watched = ""
            my_Location = ""
            my_Runtime = ""
            my_Vote = ""

            my_Director = ""
            my_Overview = ""

            ' Title, watched flag and location come only from a single exact id match; with no
            ' match or several, they stay empty.
            If DBXML_Movies.RS_Search("id='" & my_ID & "'") = True AndAlso DBXML_Movies.RS_SearchResult.Length = 1 Then
                my_Title = Read_DSItem(DBXML_Movies.RS_SearchResult(0)("title"))
                my_Watched = Read_DSItem(DBXML_Movies.RS_SearchResult(0)("watched"))
                my_Location = Read_DSItem(DBXML_Movies.RS_SearchResult(0)("location"))
                ' Anything other than Y (in any case) becomes N, so an empty or unexpected watched
                ' value exports as N.
                If my_Watched.ToUpper <> "Y" Then
                    my_Watched = "N"
                End If
            End If

            my_JSON_Movie = Read_JSON_File(my_File)

            ' Returning an empty string rather than "?" means an unreadable JSON file silently
            ' drops this movie without stopping the export.
            If my_JSON_Movie Is Nothing Then
                export_Movie = ""
                Exit Function
            End If

            my_Runtime = Read_JSON_Value(my_JSON_Movie, "runtime", "", "")
            my_Overview = Read_JSON_Value(my_JSON_Movie, "overview", "", "")

            my_Vote = Read_JSON_Value(my_JSON_Movie, "vote_average", "", "")

            ' Collects the name of every crew entry whose job is Director, joined with ", " when
            ' there are several.
            my_Director = Read_JSON_Values(my_JSON_Movie, "casts|crew", "name", ", ", False, "job|Director")

            ' Only runtime and overview fall back to the -en.json file; rating and director always
            ' come from the primary file.
            If ((my_Runtime = "" Or
                 my_Overview = "") And DB_Language.ToUpper <> "EN") Then
                'try to read the EN version: maybe there are more information
                If System.IO.File.Exists(DB_PATH_Movies & my_ID & "-en.json") Then
                    my_JSON_Movie_EN = Read_JSON_File(DB_PATH_Movies & my_ID & "-en.json")
                    If my_JSON_Movie_EN Is Nothing = False Then
                        'fill in blank values
                        If my_Runtime = "" Then my_Runtime = Read_JSON_Value(my_JSON_Movie_EN, "runtime", "", "")
                        If my_Overview = "" Then my_Overview = Read_JSON_Value(my_JSON_Movie_EN, "overview", "", "")
                    End If
                End If
            End If

            ' A TXT record looks like "Title  -  Watched: N - Runtime: 120 - Rating: 7.5", with
            ' Location, Director and Overview parts added only when non-empty and, for the last
            ' two, when their checkbox is ticked. Runtime and Rating labels appear even when their
            ' values are empty.
            If my_Format = "txt" Then
                If my_Location <> "" Then my_Location = " - Location: " & my_Location
                If CK_TXT_Director.Checked = True And my_Director <> "" Then
                    my_Director = " - Director: " & my_Director
                Else
                    my_Director = ""
                End If
                If CK_TXT_Overview.Checked = True And my_Overview <> "" Then
                    my_Overview = " - Overview: " & my_Overview
                Else
                    my_Overview = ""
                End If
                my_OneMovie &= my_Title & "  -  Watched: " & my_Watched & my_Location & " - Runtime: " & my_Runtime & " - Rating: " & my_Vote & my_Director & my_Overview & vbCrLf
            ElseIf my_Format = "csv" Then
                ' The checkboxes are ignored here; all eight columns are always written, in the
                ' same order as the header row.
                my_OneMovie &= Parse_ExportCSV(my_Category) & "," & Parse_ExportCSV(my_Title) & "," & Parse_ExportCSV(my_Watched) & "," & Parse_ExportCSV(my_Location) & "," & Parse_ExportCSV(my_Runtime) & "," & Parse_ExportCSV(my_Vote) & "," & Parse_ExportCSV(my_Director) & "," & Parse_ExportCSV(my_Overview) & vbCrLf
            ElseIf my_Format = "xml" Then
                ' Each value passes through Parse_DBDataOUT before being placed between its tags,
                ' inside one data element per movie.
                my_OneMovie &= "<data>" & vbCrLf & _
                                "  <category>" & Parse_DBDataOUT(my_Category) & "</category>" & vbCrLf & _
                                "  <title>" & Parse_DBDataOUT(my_Title) & "</title>" & vbCrLf & _
                                "  <watched>" & Parse_DBDataOUT(my_Watched) & "</watched>" & vbCrLf & _
                                "  <location>" & Parse_DBDataOUT(my_Location) & "</location>" & vbCrLf & _
                                "  <runtime>" & Parse_DBDataOUT(my_Runtime) & "</runtime>" & vbCrLf & _
                                "  <rating>" & Parse_DBDataOUT(my_Vote) & "</rating>" & vbCrLf & _
                                "  <director>" & Parse_DBDataOUT(my_Director) & "</director>" & vbCrLf & _
                                "  <overview>" & Parse_DBDataOUT(my_Overview) & "</overview>" & vbCrLf & _
                                "</data>" & vbCrLf
            End If

            export_Movie = my_OneMovie
        Catch ex As Exception
            Update_LOG("ERROR [export_Movie] [" & ex.Message & "]", True, "", False)
            GA_Report_ERR("export_Movie [" & ex.Message & "]")
            ' Any exception while building the record is logged, reported, and turned into the "?"
            ' marker the export loop checks for.
            export_Movie = "?"
        End Try
    End Function

    Private Sub Button_Close_Click(sender As System.Object, e As System.EventArgs) Handles Button_Close.Click
        Me.Close()
    End Sub

    Private Sub Button_Select_Click(sender As System.Object, e As System.EventArgs) Handles Button_Select.Click
        ' Pre-fills the dialog with the current path, and the filter follows the selected format
        ' so the suggested extension matches.
        If TB_File.Text <> "" Then
            SaveFileDialog_EXP.FileName = TB_File.Text
            SaveFileDialog_EXP.InitialDirectory = System.IO.Path.GetDirectoryName(TB_File.Text)
        End If
        If RadioButton_TXT.Checked = True Then
            SaveFileDialog_EXP.Filter = "Text (*.txt)|*.txt"
        ElseIf RadioButton_CSV.Checked = True Then
            SaveFileDialog_EXP.Filter = "CSV (*.csv)|*.csv"
        ElseIf RadioButton_XML.Checked = True Then
            SaveFileDialog_EXP.Filter = "XML (*.xml)|*.xml"
        End If

        If SaveFileDialog_EXP.ShowDialog() = Windows.Forms.DialogResult.OK Then
            TB_File.Text = SaveFileDialog_EXP.FileName
        End If
    End Sub

    Private Function Parse_ExportCSV(my_Text As String) As String
        ' Double quotes become single quotes, so no escaping is needed inside the quoted field,
        ' and CRLF or a bare LF becomes a space so each record stays on one line. Example: He said
        ' "hi" becomes "He said 'hi'".
        my_Text = my_Text.Replace("""", "'").Replace(vbCrLf, " ").Replace(vbLf, " ")

        ' Every field is quoted, even an empty one, which becomes two adjacent quote characters.
        Parse_ExportCSV = """" & my_Text & """"
    End Function
End Class
