Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program once, as My.Application does, on a fresh data folder beside the test
''' host; a timer answers the dialogs the start shows (the first-run language notice).
''' </summary>
Public Class AppFixture
    Implements IDisposable

    Public ReadOnly Main As Form_Main
    Public ReadOnly DataPath As String
    Public ReadOnly Dialogs As New List(Of String)
    Private ReadOnly Closer As New Timer With {.Interval = 300}

    Public Sub New()
        DataPath = Path.GetDirectoryName(Application.ExecutablePath) & Path.DirectorySeparatorChar
        For Each my_Dir As String In {"DB_Data", "BackupDB", "tempData"}
            If Directory.Exists(DataPath & my_Dir) Then Directory.Delete(DataPath & my_Dir, True)
        Next
        For Each my_File As String In {"config.ini", "log.txt"}
            If File.Exists(DataPath & my_File) Then File.Delete(DataPath & my_File)
        Next
        AddHandler Closer.Tick, Sub() CloseDialogs()
        Closer.Start()
        Main = Free_MovieDB.My.MyProject.Forms.Form_Main
        Main.Show()
        Application.DoEvents()
    End Sub

    Public Sub CloseDialogs()
        For Each my_Form As Form In Application.OpenForms.Cast(Of Form).ToArray
            If my_Form IsNot Main AndAlso my_Form.Modal Then
                Dialogs.Add(String.Join(" ", my_Form.GetType.GetFields(BindingFlags.NonPublic Or BindingFlags.Instance).Where(Function(f) f.FieldType Is GetType(String)).Select(Function(f) f.GetValue(my_Form))))
                my_Form.Close()
            End If
        Next
    End Sub

    Public Function CallPrivate(ByVal my_Name As String, ParamArray my_Args() As Object) As Object
        Return GetType(Form_Main).GetMethod(my_Name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(Main, my_Args)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Closer.Stop()
    End Sub

End Class

<CollectionDefinition("App")>
Public Class AppCollection
    Implements ICollectionFixture(Of AppFixture)
End Class
