Public Class SharpZipLib
    ''' <summary>
    ''' Returns False only when the archive exists and updateIfExists is False, or when listing or
    ''' creating fails. With updateIfExists True, File.Create replaces the existing archive instead
    ''' of adding to it.
    ''' </summary>
    Public Shared Function CreateZIPArchiveFile(ByVal zipFile As String, ByVal directoryToArchive As String, ByVal fileMask As String, ByVal password As String, ByVal includeSubfolders As Boolean, ByVal updateIfExists As Boolean) As Boolean
        If IO.File.Exists(zipFile) Then
            If Not updateIfExists Then
                Debug.WriteLine("Archive file already exists: " & zipFile)
                Return False
            End If
        End If
        Try
            ' IIf returns Object, so CType is needed to pass a SearchOption.
            Dim zipFiles() As String = IO.Directory.GetFiles(directoryToArchive, fileMask, CType(IIf(includeSubfolders, IO.SearchOption.AllDirectories, IO.SearchOption.TopDirectoryOnly), IO.SearchOption))
            Dim zipFile_ As ICSharpCode.SharpZipLib.Zip.ZipOutputStream = New ICSharpCode.SharpZipLib.Zip.ZipOutputStream(IO.File.Create(zipFile))
            Try
                zipFile_.Password = password
                zipFile_.SetLevel(9)
                ' Iterates thru the directory:
                Dim f As String
                For Each f In zipFiles
                    ' Opens the file which will be saved as a zipentry:
                    Dim zipFileData As IO.FileStream = IO.File.OpenRead(f)
                    ' VB sizes arrays by upper bound, so a 100-byte file gives fileData(99), 100
                    ' elements; an empty file gives an empty array.
                    Dim fileData(CInt(zipFileData.Length - 1)) As Byte
                    ' Stores file data into buffer:
                    zipFileData.Read(fileData, 0, fileData.Length)
                    ' Entries are named by their path below directoryToArchive, so a file in the
                    ' folder itself keeps only its name and one in a subfolder "sub/name".
                    Dim zipEntry As ICSharpCode.SharpZipLib.Zip.ZipEntry = New ICSharpCode.SharpZipLib.Zip.ZipEntry(ICSharpCode.SharpZipLib.Zip.ZipEntry.CleanName(f.Substring(directoryToArchive.Length).TrimStart("\"c, "/"c)))
                    zipEntry.DateTime = Date.Now
                    zipEntry.Size = zipFileData.Length
                    zipFileData.Close()
                    ' Bytes are being stored, and written in a zipentry:
                    zipFile_.PutNextEntry(zipEntry)
                    zipFile_.Write(fileData, 0, fileData.Length)
                Next f
            Catch e As Exception
                Debug.WriteLine(e.ToString)
                Return False
            Finally
                ' Finish writes the archive's closing directory, and it runs even if the loop
                ' fails partway.
                zipFile_.Finish()
                zipFile_.Close()
            End Try
            Return True
        Catch e As Exception
            Debug.WriteLine(e.ToString)
            Return False
        End Try
    End Function

    Public Shared Function ReadZIPArchiveFile(ByVal zipFile As String, ByVal extractedFile As String, ByVal password As String, ByRef extractedFileData() As Byte) As Boolean
        Dim retVal As Boolean = False
        If Not IO.File.Exists(zipFile) Then
            Debug.WriteLine("Archive file does not exist: " & zipFile)
            Return retVal
        End If
        Dim zipFile_ As ICSharpCode.SharpZipLib.Zip.ZipInputStream = Nothing
        Try
            zipFile_ = New ICSharpCode.SharpZipLib.Zip.ZipInputStream(IO.File.OpenRead(zipFile))
            zipFile_.Password = password
            Dim zipEntry As ICSharpCode.SharpZipLib.Zip.ZipEntry
            Do
                zipEntry = zipFile_.GetNextEntry()
                If zipEntry Is Nothing Then Exit Do
                ' The name match is exact and case-sensitive.
                If zipEntry.Name = extractedFile Then Exit Do
            Loop
            If Not zipEntry Is Nothing Then
                If zipEntry.Size < 0 Then
                    Dim buffer As New IO.MemoryStream()
                    Dim chunk(4095) As Byte
                    Dim n As Integer = zipFile_.Read(chunk, 0, chunk.Length)
                    Do While n > 0
                        buffer.Write(chunk, 0, n)
                        n = zipFile_.Read(chunk, 0, chunk.Length)
                    Loop
                    extractedFileData = buffer.ToArray()
                Else
                    extractedFileData = New Byte(CInt(zipEntry.Size - 1)) {}
                    zipFile_.Read(extractedFileData, 0, extractedFileData.Length)
                End If
                retVal = True
            End If
            zipFile_.Close()
            Return retVal
        Catch e As Exception
            If zipFile_ IsNot Nothing Then zipFile_.Close()
            Throw New Exception("Filename: " & extractedFile & vbCrLf & vbCrLf & e.ToString)
        End Try
    End Function
End Class
