' Downloads JSON over HTTP, saves it to disk, reads it back from files, and pulls string values
' out of the parsed result. Both download functions follow the same steps: reset WEB_Error_404,
' apply the proxy when an address is configured, request with a JSON Accept header, decode the
' bytes as UTF-8 and parse with JavaScriptSerializer. The parsed object (nested dictionaries and
' arrays) is what Read_JSON_Value and Read_JSON_Values index into by key. Failures are logged and
' reported as Nothing, False or an empty string rather than thrown.
Imports System.IO
Imports System.Net
Imports System.Text

Module Module_JSON

    Public Function WEB_Get_JSON(ByVal my_URL As String) As Object
        Try
            ' Only WEB_Download_JSON ever sets this flag to True, so after this function it stays
            ' False.
            WEB_Error_404 = False
            Dim my_WebClient As New WebClient()
            Dim Source_JSON As String = Nothing
            ' Lets the UI process pending messages before the blocking download starts.
            System.Windows.Forms.Application.DoEvents()
            If WEB_Proxy_Config.ProxyAddress <> "" Then
                ' If the proxy cannot be applied, the request is abandoned and Nothing is returned
                ' with no log entry from this function.
                If WEB_SetProxy(my_WebClient) = False Then
                    Return Nothing
                End If
            End If
            my_WebClient.Headers.Add("Accept", "application/json; charset=utf-8")
            ' The raw bytes are decoded explicitly as UTF-8 instead of using the WebClient's own
            ' encoding setting.
            Source_JSON = System.Text.Encoding.UTF8.GetString(my_WebClient.DownloadData(my_URL))

            Try
                Dim serializer = New System.Web.Script.Serialization.JavaScriptSerializer()
                Dim json = serializer.DeserializeObject(Source_JSON)
                Return json
            Catch ex As Exception
                ' This inner handler catches parse errors only, so invalid JSON is logged
                ' silently, with no message box, unlike the connection errors handled below.
                Update_LOG("ERROR [WEB_Get_JSON] [" & Replace(my_URL, PRG_APIKEY, "<APIKEY>") & "] [" & Replace(ex.Message, PRG_APIKEY, "<APIKEY>") & "]", False, "", False)
                Return Nothing
            End Try
        Catch ex As Exception
            ' The API key is masked in both the message and the URL before either reaches the log
            ' or the user.
            Dim my_Error As String = Replace(ex.Message, PRG_APIKEY, "<APIKEY>")

            my_URL = Replace(my_URL, PRG_APIKEY, "<APIKEY>")
            Update_LOG("ERROR [WEB_Get_JSON] [" & my_URL & "] [" & my_Error & "]", False, "", False)

            ' A 404 is detected only by the text of the exception message, which selects the
            ' shorter message box.
            If my_Error.Contains("404") Then
                System.Windows.Forms.MessageBox.Show("Error [" & my_URL & "] not found (404)", PRG_Name, Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Else
                System.Windows.Forms.MessageBox.Show("Error connecting to [" & my_URL & "] - error details:" & vbNewLine & vbNewLine & my_Error & vbNewLine & vbNewLine & "Check your firewall / proxy.", PRG_Name, Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            End If
            Return Nothing
        End Try
    End Function

    Public Function WEB_Download_JSON(ByVal my_URL As String, ByVal my_JSON_File As String) As Boolean
        Try
            WEB_Error_404 = False
            Dim my_WebClient As New WebClient()
            Dim Source_JSON As String = Nothing
            Dim my_Json As Object = Nothing
            System.Windows.Forms.Application.DoEvents()
            If WEB_Proxy_Config.ProxyAddress <> "" Then
                If WEB_SetProxy(my_WebClient) = False Then
                    Return False
                End If
            End If
            my_WebClient.Headers.Add("Accept", "application/json; charset=utf-8")
            Source_JSON = System.Text.UTF8Encoding.UTF8.GetString(my_WebClient.DownloadData(my_URL))

            Dim serializer = New System.Web.Script.Serialization.JavaScriptSerializer()
            my_Json = serializer.DeserializeObject(Source_JSON)
            ' The body is parsed before saving, so invalid JSON throws into the Catch and is never
            ' written to disk. A body that parses to Nothing returns False without writing.
            If my_Json Is Nothing Then Return False

            ' The False argument makes the writer overwrite any existing file instead of appending
            ' to it.
            Dim objWriter = New StreamWriter(my_JSON_File, False, System.Text.UTF8Encoding.UTF8)
            objWriter.Write(Source_JSON)
            objWriter.Close()

            Return True
        Catch ex As Exception
            ' This sets the shared flag so that callers can tell a missing resource apart from
            ' other failures after a False result.
            If ex.Message.Contains("404") Then WEB_Error_404 = True

            Update_LOG("ERROR [WEB_Download_JSON] [" & Replace(my_URL, PRG_APIKEY, "<APIKEY>") & "] [" & Replace(ex.Message, PRG_APIKEY, "<APIKEY>") & "]", False, "", False)
            Return False
        End Try
    End Function

    Public Function Read_JSON_File(ByVal my_File_JSON As String) As Object
        Dim objReader As StreamReader = Nothing

        Try
            ' A missing file returns Nothing without logging, which is the same result a parse
            ' failure gives.
            If IO.File.Exists(my_File_JSON) = False Then Return Nothing

            objReader = New StreamReader(my_File_JSON, System.Text.UTF8Encoding.UTF8)

            Dim serializer = New System.Web.Script.Serialization.JavaScriptSerializer()
            Dim json = serializer.DeserializeObject(objReader.ReadToEnd())
            objReader.Close()
            Return json
        Catch ex As Exception
            Try
                ' objReader is still Nothing if opening the file failed, and the empty inner Catch
                ' swallows the error this causes.
                objReader.Close()
            Catch ex2 As Exception
            End Try
            Update_LOG("ERROR [Read_JSON_File(" & my_File_JSON & ") [" & ex.Message & "]", False, "", False)
            Return Nothing
        End Try
    End Function

    Public Function Read_JSON_Value(ByVal my_JSON As Object, ByVal my_Field1 As String, Optional ByVal my_Field2 As String = "", Optional ByVal my_Field3 As String = "") As String
        Dim my_Result As String
        Try

            my_Result = ""

            ' Keys are applied in order, so Read_JSON_Value(j, "a", "b") returns
            ' CStr(j("a")("b")). A missing key throws, which is logged and gives "".
            If my_Field2 = "" And my_Field3 = "" Then
                my_Result = CStr(my_JSON(my_Field1))
            Else
                If my_Field3 = "" Then
                    my_Result = CStr(my_JSON(my_Field1)(my_Field2))
                Else
                    my_Result = CStr(my_JSON(my_Field1)(my_Field2)(my_Field3))
                End If
            End If
            ' Converting a null JSON value gives Nothing, which is turned into "" so callers
            ' always get a string back.
            If my_Result Is Nothing Then Return ""
            Return my_Result
        Catch ex As Exception
            Update_LOG("ERROR [Read_JSON_Value(" & my_Field1 & ")(" & my_Field2 & ")(" & my_Field3 & ") [" & ex.Message & "]", False, "", False)
            Return ""
        End Try
    End Function

    Public Function Read_JSON_Values(ByVal my_JSON As Object, ByVal my_FieldArray As String, ByVal my_Field As String, Optional ByVal my_Separator As String = ", ", Optional ByVal my_OnlyFirst As Boolean = False, Optional ByVal my_Find As String = "") As String
        Dim my_List As Object
        Dim my_Data As Object = Nothing

        Try
            ' The path holds one to three keys joined by "|". With more than three, my_List stays
            ' Nothing and the loop below throws into the Catch.
            Dim my_Fields() As String = my_FieldArray.Split("|"c)
            my_List = Nothing
            If my_Fields.Count = 1 Then
                my_List = my_JSON(my_Fields(0))
            Else
                If my_Fields.Count = 2 Then
                    my_List = my_JSON(my_Fields(0))(my_Fields(1))
                Else
                    If my_Fields.Count = 3 Then
                        my_List = my_JSON(my_Fields(0))(my_Fields(1))(my_Fields(2))
                    End If
                End If
            End If
            my_Data = Nothing
            Dim my_Result As String = ""
            Dim my_Check As Boolean = True
            ' The filter has the form "key|value". Only items whose key equals that value are
            ' kept.
            Dim VFind() As String = my_Find.Split("|"c)
            Dim VKeys As New Hashtable
            For Each my_Data In my_List

                If my_Find <> "" Then
                    my_Check = False
                    If my_Data(VFind(0)) = VFind(1) Then
                        my_Check = True
                    End If
                End If

                If my_Check = True Then
                    ' With my_OnlyFirst set, the first matching item's field is returned at once,
                    ' even when that field is empty, and it skips the separator handling.
                    If my_OnlyFirst = True Then
                        my_Result = CStr(my_Data(my_Field))
                        Return my_Result
                    End If

                    ' Empty values are skipped, and VKeys drops repeated values while keeping the
                    ' order they were first seen. Example: field values "x", "y", "x" and "" with
                    ' separator ", " build "x, y, ".
                    If my_Data(my_Field) <> "" Then
                        If VKeys.ContainsKey(my_Data(my_Field)) = False Then
                            my_Result = my_Result & (my_Data(my_Field) & my_Separator)
                            VKeys.Add(my_Data(my_Field), my_Data(my_Field))
                        End If
                    End If
                End If
            Next
            ' This removes the trailing separator, so "x, y, " becomes "x, y". A result that was
            ' never added to stays "".
            If my_Result.EndsWith(my_Separator) Then
                my_Result = Left(my_Result, my_Result.Length - my_Separator.Length)
            End If
            Return my_Result
        Catch ex As Exception
            Update_LOG("ERROR [Read_JSON_Values(" & my_FieldArray & ")(" & my_Field & ") [" & ex.Message & "]", False, "", False)
            Return ""
        End Try
    End Function

End Module
