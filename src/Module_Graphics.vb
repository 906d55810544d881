Module Module_Graphics

    'Load an image without keeping its file locked
    Public Function Read_Image(ByVal my_ImageFile As String, ByVal my_Unlocked As Boolean) As Image
        Using my_Stream As New MemoryStream(File.ReadAllBytes(my_ImageFile))
            Using my_Image As Image = Image.FromStream(my_Stream)
                Return New Bitmap(my_Image)
            End Using
        End Using
    End Function

    'Copy a picture, an image or a text to the clipboard, retrying while the clipboard is busy
    Public Function CopyToClipboard(ByVal my_Object As Object, ByVal my_Form As Form, ByVal my_Retries As Integer) As Boolean
        If TypeOf my_Object Is PictureBox Then my_Object = CType(my_Object, PictureBox).Image
        For my_Try As Integer = 1 To my_Retries
            Try
                If TypeOf my_Object Is Image Then
                    Clipboard.SetImage(CType(my_Object, Image))
                Else
                    Clipboard.SetText(CStr(my_Object))
                End If
                Return True
            Catch ex As Runtime.InteropServices.ExternalException
                Threading.Thread.Sleep(100)
            End Try
        Next
        Update_LOG("ERROR [CopyToClipboard] clipboard busy", False, "", False)
        Return False
    End Function

End Module
