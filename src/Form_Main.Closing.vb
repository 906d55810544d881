' Handles the main form's close request and persists UI state before exit. While PRG_Loading is
' set, the user must confirm the exit, and while PRV_DB_Saving is set, the close is cancelled.
' Otherwise, with PRG_AdminRights, it writes each top-level tree node's name and expanded flag to
' TreeState.xml, then stores the last visible tab, window size and position through Config_Save.
Imports Free_MovieDB.Module_MovieDB
Imports Free_MovieDB.Module_Functions
Imports Free_MovieDB.Module_MyFunctions
Imports System.IO

Partial Public Class Form_Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the initialization notice through my_MsgBox with an exclamation icon.
    ''' </summary>
    Public Sub show_LoadingMsg()

        my_MsgBox("The software is initializing and loading the database!" & ControlChars.NewLine & ControlChars.NewLine & "Please wait until all the operations are done!", MessageBoxIcon.Exclamation, False)

    End Sub


#Region "Form Closing and Save Data"
    Private Sub Form_Main_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If PRG_Loading Then

            ' Only an explicit No keeps the form open; Yes lets the close go ahead even though
            ' loading is unfinished.
            If MessageBox.Show("The software is initializing the database, are you sure you want to exit? This may cause some errors.", PRG_Name, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
                e.Cancel = True
            End If

        ElseIf PRV_DB_Saving Then

            ' The answer is not read, so the close is cancelled whichever button is pressed.
            MessageBox.Show("The software is saving the database, please wait until this operation is done!", PRG_Name, MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            e.Cancel = True

        Else ' Begin the save data 

            ' Without PRG_AdminRights nothing is written, neither tree state nor config.
            If PRG_AdminRights Then

                PRG_Exit = True

                Dim ii As Integer
                Dim sTree As String
                Dim objFile As StreamWriter = Nothing

                Try
                    ' Tree state is written only when the tree has nodes and FILTER_Text is empty,
                    ' so the file reflects the full unfiltered top-level list.
                    If TreeView_TV.Nodes.Count > 0 And FILTER_Text = "" Then

                        Show_Wait_Panel("Saving data...")
                        Application.DoEvents()

                        sTree = ""

                        If File.Exists(DB_PATH & "TreeState.xml") Then
                            File.Delete(DB_PATH & "TreeState.xml")
                        End If

                        ' Append is False, so any existing file is overwritten. Each top-level
                        ' node becomes one category element, for example an expanded node named
                        ' Action gives name Action and expanded 1.
                        objFile = New StreamWriter(DB_PATH & "TreeState.xml", False)
                        objFile.WriteLine("<xml>")

                        For ii = 0 To TreeView_TV.Nodes.Count - 1
                            objFile.WriteLine(ControlChars.Tab & "<category>")
                            objFile.WriteLine(ControlChars.Tab & ControlChars.Tab & "<name>" & TreeView_TV.Nodes(ii).Name & "</name>")
                            If TreeView_TV.Nodes(ii).IsExpanded Then
                                sTree = "1"
                            Else
                                sTree = "0"
                            End If
                            objFile.WriteLine(ControlChars.Tab & ControlChars.Tab & "<expanded>" & sTree & "</expanded>")
                            objFile.WriteLine(ControlChars.Tab & "</category>")
                        Next

                        objFile.WriteLine("</xml>")
                        objFile.Close()

                        Show_Wait_Panel("Closing...")

                    End If
                Catch ex As Exception
                    ' A write failure is logged, and the writer is closed in a nested Try so that
                    ' a second error cannot stop the config saves below.
                    Update_LOG("ERROR [saveTreeState] [" & ex.Message & "]", True, "", False)
                    Try
                        If objFile IsNot Nothing Then objFile.Close()
                    Catch
                    End Try
                End Try


                ' lastView is stored as L when the tree tab is selected and C for any other tab.
                If TabControl_MovieList.SelectedTab Is TabPage_ML_Tree Then
                    Config_Save("lastView", "L", "", False, True)
                Else
                    Config_Save("lastView", "C", "", False, True)
                End If

                ' In netbook mode the window size is left unsaved, but its position is still
                ' stored.
                If Not PRG_NetbookMode Then
                    Config_Save("formW", CStr(Me.Size.Width), "", False, True)
                    Config_Save("formH", CStr(Me.Size.Height), "", False, True)
                End If

                Config_Save("formX", CStr(Me.Location.X), "", False, True)
                Config_Save("formY", CStr(Me.Location.Y), "", False, True)

            End If

        End If

    End Sub

#End Region

End Class
