Imports System.IO

Imports ICSharpCode.SharpZipLib ' IMPORT the SharpZipLib
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core

''' <summary>
''' Extracts, creates and extends ZIP archives with SharpZipLib. Failures are logged and reported as
''' False.
''' </summary>
Module Module_ZIP

#Region "Unzip"

    '**** zipFilename as String: path and file name of the zip archive
    '**** ExtractDir as String: the directory where files will be extracted to

    Public Function ZIP_Extract_Archive(ByVal zipFilename As String, ByVal ExtractDir As String) As Boolean
        Dim FileStream As FileStream = Nothing
        Dim ZipFile As ZipInputStream = Nothing

        Try

            ZipFile = New ZipInputStream(New FileStream(zipFilename, FileMode.Open, FileAccess.Read))

            Dim size As Integer
            Dim ZipEntry As ZipEntry = ZipFile.GetNextEntry

            ' ExtractDir is created even if the archive holds no entries.
            System.IO.Directory.CreateDirectory(ExtractDir)

            Dim baseDir As String = System.IO.Path.GetFullPath(ExtractDir)
            ' The trailing backslash keeps a sibling such as "C:\out2" from passing the prefix
            ' test for "C:\out".
            If Not baseDir.EndsWith(Path.DirectorySeparatorChar) Then baseDir = baseDir + Path.DirectorySeparatorChar

            While (Not ZipEntry Is Nothing)
                ' GetFullPath resolves ".." and rooted names, so the prefix test sees where the
                ' entry would really land.
                Dim entryPath As String = System.IO.Path.GetFullPath(ExtractDir + "\" + ZipEntry.Name)
                If Not entryPath.StartsWith(baseDir, StringComparison.OrdinalIgnoreCase) Then
                    ' entries resolving outside ExtractDir are not extracted
                ElseIf ZipEntry.IsDirectory Then
                    System.IO.Directory.CreateDirectory(entryPath)
                Else
                    ' extract file to disk
                    Dim entryDir As String = System.IO.Path.GetDirectoryName(entryPath)
                    If Not System.IO.Directory.Exists(entryDir) Then
                        System.IO.Directory.CreateDirectory(entryDir)
                    End If
                    FileStream = New FileStream(entryPath, FileMode.Create, FileAccess.Write)

                    Dim data(4096) As Byte

                    ' Reads stop at 0, the end of the current entry's data.
                    size = ZipFile.Read(data, 0, 4096)

                    While (size > 0)
                        FileStream.Write(data, 0, size)
                        size = ZipFile.Read(data, 0, 4096)
                    End While
                    FileStream.Close()
                End If
                ' A failing GetNextEntry ends the loop like the end of the archive, and the method
                ' still returns True with whatever was extracted so far.
                Try
                    ZipEntry = ZipFile.GetNextEntry                 'This line sometimes making error.
                Catch ex As Exception
                    ZipEntry = Nothing
                End Try
            End While
            If Not ZipFile Is Nothing Then ZipFile.Close()
            If Not FileStream Is Nothing Then FileStream.Close()     ' Don't forget to close the file and Zip streams!
            Return True

        Catch ex As Exception
            Update_LOG("ERROR [ZIP.ExtractArchive] [" + zipFilename + "] to [" + ExtractDir + "]: " + ex.Message, False, "", False)
            ' The archive and the file being written are released on an error too.
            If Not ZipFile Is Nothing Then ZipFile.Close()
            Try
                If Not FileStream Is Nothing Then FileStream.Close()
            Catch
            End Try
            Return False
        End Try
    End Function

#End Region
#Region "Zip"

    ' Create ZIP Archive of a folder.
    Public Function ZIP_Create_Archive(ByVal my_outPathname As String, ByVal my_folderName As String, Optional ByVal my_fileFilter As String = "", Optional ByVal my_password As String = "") As Boolean
        Dim fsOut As FileStream = Nothing
        Dim zipStream As ZipOutputStream = Nothing
        Try

            ' An existing file at my_outPathname is overwritten.
            fsOut = File.Create(my_outPathname) ' FileStream ouput
            zipStream = New ZipOutputStream(fsOut)
            ' ZipOutputStream ouput

            zipStream.SetLevel(9)          ' maximum compression:= 9, none:= 0;

            ' With an empty password the entries are stored unencrypted.
            If my_password <> "" Then zipStream.Password = my_password  'optional. Null is the same as not setting.

            ' Find all files to be zipped.
            Dim FileList As String()
            If Not my_fileFilter = "" Then
                ' The filter is matched in every subfolder as well.
                FileList = Directory.GetFiles(my_folderName, my_fileFilter, SearchOption.AllDirectories)
            Else
                FileList = Directory.GetFiles(my_folderName, "*.*", SearchOption.AllDirectories)
            End If

            ' Build Zip file all files

            Dim filename As String
            Dim fi As FileInfo                                  ' FileInfo: give details of each file TO zip

            For Each filename In FileList
                fi = New FileInfo(filename)                     ' FileInfo: give details of each file TO zip
                ' Mid is 1-based, so this starts right after the folder name. Folder "C:\data" and
                ' file "C:\data\sub\a.txt" give "\sub\a.txt", which CleanName turns into
                ' "sub/a.txt".
                Dim ZippedEntryName As String = Mid(filename, my_folderName.Length + 1)
                ' Do not add the root folder self.
                Dim entryName As String = ZipEntry.CleanName(ZippedEntryName)

                ' Removes drive from name and
                ' fixes slash direction
                Dim newEntry As New ZipEntry(entryName)         ' Creates a zip entry with given name.
                newEntry.DateTime = fi.LastWriteTime            ' Note the zip format stores 2 second granularity
                newEntry.Size = fi.Length                       ' Specifies the size of this ZipEntry.

                zipStream.PutNextEntry(newEntry)                ' Begins a new entry

                ' Zip the file into above Stream

                Dim buffer As Byte() = New Byte(4095) {}
                ' 4K is Magic Number : size of a memory page.

                Using streamReader As FileStream = File.OpenRead(filename)
                    StreamUtils.Copy( _
                                streamReader, _
                                zipStream, _
                                buffer)
                End Using

                zipStream.CloseEntry()

                ' Lets the UI process messages between files, so event handlers can run while the
                ' archive is still open.
                Application.DoEvents()
            Next filename
            zipStream.IsStreamOwner = True

            zipStream.Close()      ' Makes the Close also Close the underlying stream

            Return True

        Catch ex As Exception
            Update_LOG("ERROR [ZIP.CreateZIP] [" + my_outPathname + "] from [" + my_folderName + "]: " + ex.Message, False, "", False)
            ' Closing the zip stream also closes the output file.
            Try
                If zipStream IsNot Nothing Then zipStream.Close()
                If fsOut IsNot Nothing Then fsOut.Close()
            Catch
            End Try
            Return False
        End Try
    End Function

    Public Function ZIP_Update_Archive(ByVal my_zipFilename As String, ByVal my_fileToAdd As String) As Boolean
        Try
            ' The archive must already exist. The file is added at its root under its bare name,
            ' so folder parts are dropped.
            Using ZipFile As New ZipFile(my_zipFilename)
                ZipFile.BeginUpdate()
                ZipFile.Add(my_fileToAdd, Path.GetFileName(my_fileToAdd))
                ' The added file reaches the archive only when this commit runs.
                ZipFile.CommitUpdate()
                ZipFile.Close()
            End Using
            Return True
        Catch ex As Exception
            Update_LOG("ERROR [ZIP.Update_Archive] [" + my_zipFilename + "] [" + my_fileToAdd + "]: " + ex.Message, False, "", False)
            Return False
        End Try
    End Function

#End Region
End Module
