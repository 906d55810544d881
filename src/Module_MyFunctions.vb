''' <summary>
''' Holds the program's shared settings and state as public module fields, plus the small helpers
''' the rest of the program calls. Init_PRG_Data must run first, because the rights check, the
''' config.ini reader and writer, and the log all build their file names from DAT_Path. Config_Read
''' and Config_Save reload the whole key=value file on every call, and Config_Save rewrites it
''' completely. Config_Save and Update_LOG share one lock so their file writes do not interleave.
''' Errors in the config, registry and temp-folder helpers go to Update_LOG and become a default,
''' False or empty result.
''' </summary>
Module Module_MyFunctions

    'Program data
    Public PRG_Name As String = "Free MovieDB"                      'Software name used in titles and messages
    Public PRG_Version As String = "1.0"                            'Software version
    ''' <summary>
    ''' Built once when the module is initialised, so assigning PRG_Name or PRG_Version later does
    ''' not change it.
    ''' </summary>
    Public PRG_Title As String = PRG_Name & " v" & PRG_Version      'Software title
    Public PRG_Copyright As String = "(C) Free MovieDB"             'Copyright text (About window)
    Public PRG_Icon0 As String = "Free MovieDB"                     'Icons credits (About window)
    Public PRG_Icon1 As String = ""
    Public PRG_Icon2 As String = ""
    Public PRG_IconUrl0 As String = WEB_Site_URL
    Public PRG_IconUrl1 As String = WEB_Site_URL
    Public PRG_IconUrl2 As String = WEB_Site_URL

    'Program state
    Public PRG_Loading As Boolean = False                           'Software is loading its data
    Public PRG_Busy As Boolean = False                              'Software is busy downloading
    Public PRG_Exit As Boolean = False                              'Software is closing
    Public PRG_OFFLINE_Mode As Boolean = False                      'Network error: work offline
    Public PRG_NetbookMode As Boolean = False                       'Small screen layout
    Public PRG_UseSkin As Boolean = False                           'Skin background
    Public PRG_AdminRights As Boolean = False                       'Software can write in its data folder
    Public PRG_Donate As Boolean = False                            'Registered (donation received)
    Public PRG_Donate_Days As Integer = 7                           'Days between two registration checks
    Public PRG_Donate_Last_State As String = ""                     'Last registration check: "" never asked, "E" failed
    Public DEBUG_MODE As Boolean = False                            'Read the data file from localhost
    Public DEBUG_DEV As Boolean = False                             'Developer logs
    Public DEV_Youtube As Boolean = False                           'YouTube development
    Public GLB_Timer_CK_count As Integer = 0                        'Update timer ticks
    Public GLB_Timer_CK_onlyStats As Boolean = False                'Update timer: only statistics left
    Public DAT_Bundle_Question_Wait As Boolean = False              'A caller waits while the donation prompt is open

    'Paths and command line
    Public DAT_Path As String = ""                                  'Data folder (ends with a separator)
    Public DAT_PathTemp As String = ""                              'Temp folder (ends with a separator)
    Public DAT_Command As Boolean = False                           'Started with command line arguments
    Public DAT_Autostart As Boolean = False                         'Started with the autostart argument

    'Usage statistics
    Public GA_ID As String = "UA-00000000-0"
    Public GA_Domain As String = "freemoviedb.example"
    Public GA_Max_Threads As Integer = 5
    Public GA_Active_Threads As Integer = 0

    ''' <summary>
    ''' Shared by Config_Save and Update_LOG, so a config rewrite and a log append from different
    ''' threads run one after the other.
    ''' </summary>
    Private FILE_Lock As New Object

    Public Sub Init_PRG_Data(ByVal my_ExePath As String)
        ' GetDirectoryName drops the executable's name, so C:\Apps\fmdb.exe gives C:\Apps. The
        ' separator is then added so that callers can append a file name directly.
        DAT_Path = Path.GetDirectoryName(my_ExePath) & Path.DirectorySeparatorChar
        Dim my_Args() As String = Environment.GetCommandLineArgs()
        ' Element 0 is the program's own path, so a length above 1 means at least one real
        ' argument.
        DAT_Command = my_Args.Length > 1
        For Each my_Arg As String In my_Args
            ' Case-insensitive match. The loop also tests element 0, the executable path.
            If my_Arg.ToLower = "/autostart" Then DAT_Autostart = True
        Next
    End Sub

    'check rights before any access to critical folders
    Public Sub Admin_Rights_Check()
        Try
            Dim my_TestFile As String = DAT_Path & "rights.tmp"
            ' A real write and delete is the test. Any failure, including a failed delete after a
            ' successful write, leaves PRG_AdminRights False and shows the error.
            File.WriteAllText(my_TestFile, "")
            File.Delete(my_TestFile)
            PRG_AdminRights = True
        Catch ex As Exception
            PRG_AdminRights = False
            System.Windows.Forms.MessageBox.Show("Cannot write in [" & DAT_Path & "]: " & ex.Message, PRG_Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function Config_File() As String
        Return DAT_Path & "config.ini"
    End Function

    Private Function Config_Load() As Dictionary(Of String, String)
        Dim my_Config As New Dictionary(Of String, String)
        If File.Exists(Config_File()) Then
            For Each my_Line As String In File.ReadAllLines(Config_File())
                Dim my_Pos As Integer = my_Line.IndexOf("="c)
                ' Splits at the first "=", so "Lang=en=US" gives key "Lang" and value "en=US".
                ' Lines with no "=", or starting with "=", are skipped. Keys and values are not
                ' trimmed, and a later duplicate key replaces the earlier one.
                If my_Pos > 0 Then my_Config(my_Line.Substring(0, my_Pos)) = my_Line.Substring(my_Pos + 1)
            Next
        End If
        Return my_Config
    End Function

    Public Function Config_Read(ByVal my_Name As String, Optional ByVal my_Default As String = "", Optional ByVal my_Flag As Boolean = True) As String
        Try
            Dim my_Config As Dictionary(Of String, String) = Config_Load()
            ' A missing file gives an empty dictionary and therefore the default. Because the file
            ' is read on each call, a value saved by Config_Save is seen at once.
            If my_Config.ContainsKey(my_Name) Then Return my_Config(my_Name)
        Catch ex As Exception
            Update_LOG("ERROR [Config_Read] [" & my_Name & "] [" & ex.Message & "]")
        End Try
        Return my_Default
    End Function

    Public Function Config_Save(ByVal my_Name As String, ByVal my_Value As String, Optional ByVal my_Section As String = "", Optional ByVal my_Remove As Boolean = False, Optional ByVal my_Flag As Boolean = True) As Boolean
        Try
            SyncLock FILE_Lock
                Dim my_Config As Dictionary(Of String, String) = Config_Load()
                If my_Remove Then
                    my_Config.Remove(my_Name)
                Else
                    ' Removing CR and turning LF into a space keeps the value on one line, so "a"
                    ' CR LF "b" becomes "a b". A line break left in the value would make the next
                    ' load read the second part as a separate line.
                    my_Config(my_Name) = my_Value.Replace(vbCr, "").Replace(vbLf, " ")
                End If
                ' Every key is written back, one key=value line each, inside the lock so that two
                ' saves in this process cannot drop each other's change.
                File.WriteAllLines(Config_File(), my_Config.Select(Function(kv) kv.Key & "=" & kv.Value).ToArray)
            End SyncLock
            Return True
        Catch ex As Exception
            Update_LOG("ERROR [Config_Save] [" & my_Name & "] [" & ex.Message & "]")
            Return False
        End Try
    End Function

    Public Sub Update_LOG(ByVal my_Message As String, Optional ByVal my_Show As Boolean = False, Optional ByVal my_Extra As String = "", Optional ByVal my_Flag As Boolean = False)
        Try
            SyncLock FILE_Lock
                ' The message and my_Extra are joined with no separator. A failed write is
                ' swallowed so that logging does not raise to the caller.
                File.AppendAllText(DAT_Path & "log.txt", Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & my_Message & my_Extra & vbNewLine)
            End SyncLock
        Catch ex As Exception
        End Try
        ' Shown after the lock is released, so a message box waiting for the user does not hold up
        ' logging from other threads.
        If my_Show Then my_MsgBox(my_Message, MessageBoxIcon.Exclamation, False)
    End Sub

    Public Function my_MsgBox(ByVal my_Text As String, ByVal my_Icon As MessageBoxIcon, Optional ByVal my_YesNo As Boolean = False) As DialogResult
        ' The caption is always PRG_Name. my_YesNo chooses Yes/No buttons instead of OK, and the
        ' caller reads the choice from the returned DialogResult.
        Return MessageBox.Show(my_Text, PRG_Name, If(my_YesNo, MessageBoxButtons.YesNo, MessageBoxButtons.OK), my_Icon)
    End Function

    Public Sub my_Pause(ByVal my_Seconds As Double)
        Dim my_End As Date = Now.AddSeconds(my_Seconds)
        Do While Now < my_End
            ' Pumping messages keeps the window responsive but lets other event handlers run
            ' inside this call. The 50 ms sleep means the pause can last up to about 50 ms longer
            ' than asked.
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Loop
    End Sub

    Public Function my_Get_Date(ByVal my_Date As Date) As String
        ' Date.MinValue, which is also what an unset Date holds, stands for today.
        If my_Date = Date.MinValue Then my_Date = Now
        Return my_Date.ToString("yyyy-MM-dd")
    End Function

    Public Function Get_Temp_Dir() As String
        Try
            ' While DAT_PathTemp is still empty, CreateDirectory throws, so the error is logged
            ' and "" is returned. Callers must check for that empty result.
            If Not Directory.Exists(DAT_PathTemp) Then Directory.CreateDirectory(DAT_PathTemp)
            Return DAT_PathTemp
        Catch ex As Exception
            Update_LOG("ERROR [Get_Temp_Dir] [" & DAT_PathTemp & "] [" & ex.Message & "]")
            Return ""
        End Try
    End Function

    Public Function get_DirectorySize(ByVal my_Path As String) As Double
        Dim my_Size As Double = 0
        ' Counts files in every subfolder. There is no Try here, so a folder that cannot be listed
        ' throws out to the caller.
        For Each my_File As String In Directory.GetFiles(my_Path, "*", SearchOption.AllDirectories)
            my_Size += New FileInfo(my_File).Length
        Next
        Return my_Size
    End Function

    Public Function Convert_To_Hex(ByVal my_Text As String) As String
        Dim my_Hex As New StringBuilder
        For Each my_Char As Char In my_Text
            ' Each character's code in hex, padded to at least two digits. "A" (65) gives "41", a
            ' line feed (10) gives "0A", and a code above 255 gives three or four digits.
            my_Hex.Append(Hex(AscW(my_Char)).PadLeft(2, "0"c))
        Next
        Return my_Hex.ToString
    End Function

    Public Function Registry_CreateKey(ByVal my_Path As String, ByVal my_Name As String, ByVal my_Value As String, ByVal my_Flag As Boolean) As Boolean
        Try
            ' my_Path must be a full key name starting with a root such as HKEY_CURRENT_USER.
            ' SetValue creates the key if needed and stores the value as a string. An unknown root
            ' throws, and the error is logged.
            Microsoft.Win32.Registry.SetValue(my_Path, my_Name, my_Value)
            Return True
        Catch ex As Exception
            Update_LOG("ERROR [Registry_CreateKey] [" & my_Path & "\" & my_Name & "] [" & ex.Message & "]")
            Return False
        End Try
    End Function

    Public Function check_ZIPLIB(ByVal my_Label As Label) As Boolean
        ' The assembly-qualified name makes GetType try to load the library's assembly. It returns
        ' Nothing, rather than throwing, when the assembly or type is not found.
        If Type.GetType("ICSharpCode.SharpZipLib.Zip.ZipFile, ICSharpCode.SharpZipLib") IsNot Nothing Then Return True
        my_Label.Text = "ZIP library missing"
        ' Passing True also shows the log text in a message box.
        Update_LOG("ERROR [check_ZIPLIB] [ICSharpCode.SharpZipLib.dll not found]", True)
        Return False
    End Function

    'The API key is kept as given: no key is decoded here
    Public Function my_Decrypt(ByVal my_Text As String, ByVal my_Key As String) As String
        Return my_Text
    End Function

End Module
