''' <summary>
''' Downloads web content through one shared routine and uses it to set up the proxy and to run the
''' update, registration and EXE checks. init_Proxy fills WEB_Proxy_Config and sets the process-wide
''' default proxy, and WEB_Download_Data applies the same settings to each WebClient through
''' WEB_SetProxy. WEB_Get and WEB_Download both go through WEB_Download_Data, which resets and then
''' sets WEB_Error_404, WEB_Error_Proxy and WEB_Error_MSG, so those fields describe only the latest
''' download. WEB_CheckUpdate, Donate_Check and WEB_Verify_MD5_EXE each read a text file under
''' WEB_Site_URL with WEB_Get and treat Nothing as the site not answering.
''' </summary>
Module Module_Internet

    ''' <summary>
    ''' An empty ProxyAddress means no proxy, which is the test both init_Proxy and WEB_SetProxy
    ''' make.
    ''' </summary>
    Public Structure STR_Proxy_Config
        Public ProxyAddress As String
        Public ProxyPort As Integer
    End Structure

    Public WEB_Site_URL As String = "http://www.freemoviedb.example/"  'Software web site
    ''' <summary>
    ''' Starts with an empty address, so downloads made before init_Proxy runs set no proxy on the
    ''' client.
    ''' </summary>
    Public WEB_Proxy_Config As New STR_Proxy_Config With {.ProxyAddress = ""}
    Public WEB_Error_404 As Boolean = False                             'Last download: not found
    Public WEB_Error_Proxy As Boolean = False                           'Last download: proxy needed or failing
    Public WEB_Error_MSG As String = ""                                 'Last download error text

    'Read the proxy settings: every web call goes through the configured proxy
    Public Sub init_Proxy()
        ' Both values are cleared first so that turning the proxy option off also drops an address
        ' saved earlier.
        WEB_Proxy_Config.ProxyAddress = ""
        WEB_Proxy_Config.ProxyPort = 0
        If Config_Read("proxy", "", True) = "Y" Then
            WEB_Proxy_Config.ProxyAddress = Config_Read("proxyAddress", "", True)
            ' Val gives 0 for text that does not begin with a number.
            WEB_Proxy_Config.ProxyPort = Val(Config_Read("proxyPort", "8080", True))
        End If
        If WEB_Proxy_Config.ProxyAddress <> "" Then
            Net.WebRequest.DefaultWebProxy = New Net.WebProxy(WEB_Proxy_Config.ProxyAddress, WEB_Proxy_Config.ProxyPort)
        Else
            ' Nothing makes requests skip any system proxy rather than fall back to it.
            Net.WebRequest.DefaultWebProxy = Nothing
        End If
    End Sub

    Public Function WEB_SetProxy(ByVal my_WebClient As Net.WebClient) As Boolean
        Try
            ' A malformed address throws here. The handler sets WEB_Error_Proxy and returns False,
            ' and WEB_Download_Data then returns Nothing. WEB_Download_Data resets the flag before
            ' this call, so the flag survives.
            If WEB_Proxy_Config.ProxyAddress <> "" Then my_WebClient.Proxy = New Net.WebProxy(WEB_Proxy_Config.ProxyAddress, WEB_Proxy_Config.ProxyPort)
            Return True
        Catch ex As Exception
            WEB_Error_Proxy = True
            Update_LOG("ERROR [WEB_SetProxy] [" & WEB_Proxy_Config.ProxyAddress & ":" & WEB_Proxy_Config.ProxyPort & "] [" & ex.Message & "]", True, "", False)
            Return False
        End Try
    End Function

    Private Function WEB_Download_Data(ByVal my_URL As String) As Byte()
        ' The flags are cleared on every call so they never carry over from an earlier download.
        WEB_Error_404 = False
        WEB_Error_Proxy = False
        WEB_Error_MSG = ""
        Try
            Using my_WebClient As New Net.WebClient()
                If Not WEB_SetProxy(my_WebClient) Then Return Nothing
                Return my_WebClient.DownloadData(my_URL)
            End Using
        Catch ex As Exception
            ' The API key is masked before the message is stored or logged.
            WEB_Error_MSG = Replace(ex.Message, PRG_APIKEY, "<APIKEY>")
            ' A 404 is detected from the message text, for example "(404) Not Found".
            WEB_Error_404 = WEB_Error_MSG.Contains("404")
            If TypeOf ex Is Net.WebException Then
                Dim my_Status As Net.WebExceptionStatus = CType(ex, Net.WebException).Status
                ' Proxy trouble means a 407 in the text or a failed name lookup of either the host
                ' or the proxy.
                WEB_Error_Proxy = WEB_Error_MSG.Contains("407") Or my_Status = Net.WebExceptionStatus.NameResolutionFailure Or my_Status = Net.WebExceptionStatus.ProxyNameResolutionFailure
            End If
            Update_LOG("ERROR [WEB_Download] [" & Replace(my_URL, PRG_APIKEY, "<APIKEY>") & "] [" & WEB_Error_MSG & "]", False, "", False)
            Return Nothing
        End Try
    End Function

    'Page text, Nothing on failure
    Public Function WEB_Get(ByVal my_URL As String, Optional ByRef my_Flag1 As Boolean = False, Optional ByRef my_Flag2 As Boolean = False, Optional ByRef my_ValidData As Boolean = False, Optional ByRef my_ValidDataErrorMsg As Boolean = False, Optional ByVal my_Flag6 As Boolean = False, Optional ByVal my_Flag7 As Boolean = False, Optional ByVal my_Text As String = "") As String
        Dim my_Data() As Byte = WEB_Download_Data(my_URL)
        If my_Data Is Nothing Then Return Nothing
        ' The bytes are always decoded as UTF-8, whatever charset the server reports.
        Return Encoding.UTF8.GetString(my_Data)
    End Function

    'Saves to the file, or into the folder under the URL's file name ("" only returns the bytes); Nothing on failure
    Public Function WEB_Download(ByVal my_URL As String, ByVal my_Target As String, ByVal my_TargetIsFolder As Boolean, ByVal my_ProgressBar As ProgressBar, Optional ByVal my_Flag5 As Boolean = False, Optional ByVal my_ReturnBytes As Boolean = False, Optional ByVal my_Flag7 As Boolean = False, Optional ByVal my_Flag8 As Boolean = False, Optional ByVal my_Flag9 As Boolean = False) As Byte()
        Dim my_Data() As Byte = WEB_Download_Data(my_URL)
        ' With an empty target the bytes are returned unsaved, and a failed download returns
        ' Nothing either way.
        If my_Data Is Nothing Or my_Target = "" Then Return my_Data
        Try
            ' The folder is joined by plain concatenation, so it needs a trailing separator. For
            ' example, folder "C:\img\" and a URL ending in "/a/b.jpg" give "C:\img\b.jpg".
            If my_TargetIsFolder Then my_Target = my_Target & Path.GetFileName(New Uri(my_URL).LocalPath)
            File.WriteAllBytes(my_Target, my_Data)
            Return my_Data
        Catch ex As Exception
            WEB_Error_MSG = ex.Message
            Update_LOG("ERROR [WEB_Download] [" & my_Target & "] [" & ex.Message & "]", False, "", False)
            Return Nothing
        End Try
    End Function

    'Opens the page in the default browser; a failure is logged and told
    Public Sub Open_Page(ByVal my_URL As String)
        Try
            ' Given a URL, Process.Start opens it with the handler the shell has registered for
            ' it.
            Process.Start(my_URL)
        Catch ex As Exception
            Update_LOG("ERROR [Open_Page] cannot open [" & my_URL & "] [" & ex.Message & "]", True)
        End Try
    End Sub

    'Start the update check: Timer_Update checks the web site
    Public Sub PRG_CheckUpdates(ByVal my_ShowIfNone As Boolean)
        ' The timer's first tick comes 5 seconds after this call.
        Form_Main.Timer_Update.Interval = 5 * 1000
        Form_Main.Timer_Update.Enabled = True
    End Sub

    'True once the web site answered
    Public Function WEB_CheckUpdate(ByRef my_CheckRelease As Boolean, ByRef my_NotifyIcon As NotifyIcon) As Boolean
        Dim my_Version As String = WEB_Get(WEB_Site_URL & "version.txt")
        If my_Version Is Nothing Then Return False
        my_Version = my_Version.Trim
        Try
            ' Version compares each part as a number, so "1.10" counts as newer than "1.9".
            ' Malformed text throws and is logged, yet True is still returned because the site
            ' answered.
            If my_CheckRelease AndAlso New Version(my_Version) > New Version(PRG_Version) Then
                my_MsgBox("A new version of " & PRG_Name & " is available: v" & my_Version & vbNewLine & vbNewLine & WEB_Site_URL, MessageBoxIcon.Information, False)
            End If
        Catch ex As Exception
            Update_LOG("ERROR [WEB_CheckUpdate] [" & my_Version & "] [" & ex.Message & "]")
        End Try
        Return True
    End Function

    'Registration state: only the web site's answer sets it
    Public Sub Donate_Check(ByVal my_Days As Integer)
        Dim my_Answer As String = WEB_Get(WEB_Site_URL & "donate.txt?id=" & Convert_To_Hex(Environment.MachineName & Environment.UserName))
        If my_Answer Is Nothing Then
            ' "E" records that the site was unreachable and leaves PRG_Donate as it was.
            PRG_Donate_Last_State = "E"
            Return
        End If
        ' Only the exact trimmed answer "REGISTERED" counts as registered.
        PRG_Donate = (my_Answer.Trim = "REGISTERED")
        PRG_Donate_Last_State = If(PRG_Donate, "Y", "N")

        'one-time donation prompt: the caller waits while it is open
        If Not PRG_Donate AndAlso Config_Read("bundleQuestion", "", True) <> "Y" Then
            ' The flag is saved before the form opens, so the prompt is not shown again even if
            ' the program closes while it is open.
            Config_Save("bundleQuestion", "Y", "", False, True)
            DAT_Bundle_Question_Wait = True
            Form_Bundle_Q.Show()
            ' Pumping messages keeps the interface alive, and the loop ends only when code
            ' elsewhere clears DAT_Bundle_Question_Wait.
            Do While DAT_Bundle_Question_Wait
                Application.DoEvents()
                Threading.Thread.Sleep(50)
            Loop
        End If
    End Sub

    'Compare the MD5 of the running EXE with the one published for this version
    Public Sub WEB_Verify_MD5_EXE()
        Dim my_List As String = WEB_Get(WEB_Site_URL & "md5.txt")
        If my_List Is Nothing Then
            Update_LOG("WEB_Verify_MD5_EXE: web site not reachable")
            Return
        End If
        Dim my_Published As String = ""
        For Each my_Line As String In my_List.Split(New Char() {vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
            ' Lines take the form "version=hash", and when several lines carry this version, the
            ' last one wins.
            If my_Line.StartsWith(PRG_Version & "=") Then my_Published = my_Line.Substring(PRG_Version.Length + 1).Trim
        Next
        If my_Published = "" Then
            Update_LOG("WEB_Verify_MD5_EXE: no MD5 published for v" & PRG_Version)
            Return
        End If
        Dim my_MD5 As String
        Using my_Hash As System.Security.Cryptography.MD5 = System.Security.Cryptography.MD5.Create()
            ' The hash is turned into lowercase hex without dashes, and the published value is
            ' lowercased too, so letter case never causes a mismatch.
            my_MD5 = BitConverter.ToString(my_Hash.ComputeHash(File.ReadAllBytes(Application.ExecutablePath))).Replace("-", "").ToLower
        End Using
        If my_MD5 <> my_Published.ToLower Then
            'told once for each EXE, logged every time
            Update_LOG("WEB_Verify_MD5_EXE: the EXE file is not the published one [" & my_MD5 & "] <> [" & my_Published & "]", Config_Read("md5Told", "", True) <> my_MD5)
            Config_Save("md5Told", my_MD5, "", False, True)
        End If
    End Sub

End Module
