<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the stand-in servers of stubs/ and the program once, as My.Application does, on a
''' fresh data folder beside the test host, its proxy settings pointed at the stand-in; a timer
''' answers the dialogs that the program shows.
''' </summary>
Public Class AppFixture
    Implements IDisposable

    Public ReadOnly Main As Form_Main
    Public ReadOnly DataPath As String
    Public ReadOnly Dialogs As New List(Of String)
    Public ReadOnly StandIn As Process
    Public ReadOnly StandInPort As Integer
    Public ReadOnly StartTitle As String
    Public ReadOnly StartDialogs As List(Of String)
    Public AcceptFolder As Boolean = False
    Private ReadOnly Closer As New Timer With {.Interval = 300}

    Public Sub New()
        DataPath = Path.GetDirectoryName(Application.ExecutablePath) & Path.DirectorySeparatorChar
        For Each my_Dir As String In {"DB_Data", "BackupDB", "tempData"}
            If Directory.Exists(DataPath & my_Dir) Then Directory.Delete(DataPath & my_Dir, True)
        Next
        For Each my_File As String In {"config.ini", "log.txt"}
            If File.Exists(DataPath & my_File) Then File.Delete(DataPath & my_File)
        Next
        Dim my_Listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        my_Listener.Start()
        StandInPort = CType(my_Listener.LocalEndpoint, Net.IPEndPoint).Port
        my_Listener.Stop()
        Dim my_StandIn As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs/StandIn/bin/Debug/net48/StandIn.exe"))
        StandIn = Process.Start(New ProcessStartInfo("mono", """" & my_StandIn & """ " & StandInPort) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        StandIn.StandardOutput.ReadLine()
        Threading.Tasks.Task.Run(Function() StandIn.StandardOutput.ReadToEnd())
        File.WriteAllLines(DataPath & "config.ini", {"proxy=Y", "proxyAddress=127.0.0.1", "proxyPort=" & StandInPort})
        AddHandler Closer.Tick, Sub() CloseDialogs()
        Closer.Start()
        Main = Free_MovieDB.My.MyProject.Forms.Form_Main
        Main.Show()
        Application.DoEvents()
        StartTitle = Main.Text
        StartDialogs = Dialogs.ToList
    End Sub

    Public Sub CloseDialogs()
        For Each my_Form As Form In Application.OpenForms.Cast(Of Form).ToArray
            If AcceptFolder AndAlso IsFolderDialog(my_Form) Then
                my_Form.DialogResult = DialogResult.OK
            ElseIf my_Form IsNot Main AndAlso (my_Form.Modal Or TypeOf my_Form Is Form_Bundle_Q) Then
                Dialogs.Add(my_Form.GetType.Name & " " & String.Join(" ", my_Form.GetType.GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Where(Function(f) f.FieldType Is GetType(String)).Select(Function(f) f.GetValue(my_Form))))
                my_Form.Close()
            End If
        Next
    End Sub

    Private Function IsFolderDialog(ByVal my_Control As Control) As Boolean
        Return my_Control.GetType.FullName.Contains("FolderBrowser") OrElse my_Control.Controls.Cast(Of Control).Any(Function(c) IsFolderDialog(c))
    End Function

    Public Sub Click(ByVal my_Handler As String)
        CallPrivate(my_Handler, Main, EventArgs.Empty)
        Application.DoEvents()
    End Sub

    ' Searches the title, checks the row of the id and adds it to the category, as a user does.
    Public Sub AddMovie(ByVal my_Title As String, ByVal my_ID As String, ByVal my_Category As String)
        Main.TB_SearchMovie.Text = my_Title
        Click("PB_GetData_Click")
        Main.ListView_SearchMovie.Items.Cast(Of ListViewItem).First(Function(i) i.Text = my_ID).Checked = True
        Main.CB_Category.Text = my_Category
        Click("Button_Add_Movie_Click")
    End Sub

    ' Selects the movie's node in the tree, as a click does.
    Public Sub SelectMovie(ByVal my_ID As String)
        Main.TreeView_TV.SelectedNode = Main.TreeView_TV.Nodes.Find(my_ID, True).First
        Application.DoEvents()
    End Sub

    Public Function CallPrivate(ByVal my_Name As String, ParamArray my_Args() As Object) As Object
        Return CallOn(Main, my_Name, my_Args)
    End Function

    Public Function CallOn(ByVal my_Target As Object, ByVal my_Name As String, ParamArray my_Args() As Object) As Object
        Return my_Target.GetType.GetMethod(my_Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance).Invoke(my_Target, my_Args)
    End Function

    ' Runs the main window's closing handler as a user's close does, then lets the program go on.
    Public Sub CloseProgram()
        Try
            CallPrivate("Form_Main_FormClosing", Main, New FormClosingEventArgs(CloseReason.UserClosing, False))
        Finally
            PRG_Exit = False
        End Try
    End Sub

    ' Right-clicks the movie's node, as a user does before using the movie menu.
    Public Sub RightClickMovie(ByVal my_ID As String)
        Dim my_Node As TreeNode = Main.TreeView_TV.Nodes.Find(my_ID, True).First
        CallPrivate("TreeView_TV_NodeMouseClick", Main.TreeView_TV, New TreeNodeMouseClickEventArgs(my_Node, MouseButtons.Right, 1, 0, 0))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Closer.Stop()
        If Not StandIn.HasExited Then StandIn.Kill()
    End Sub

End Class

<CollectionDefinition("App")>
Public Class AppCollection
    Implements ICollectionFixture(Of AppFixture)
End Class
