' Stand-in for the C1Zip zip-file classes (not the vendor's code), written from what the parts call, handing
' on to SharpZipLib (ICSharpCode.SharpZipLib.Zip): Open lists a zip file's entries, Entries.Extract writes one
' entry to a file and checks its CRC-32, Create makes an empty zip and Entries.Add adds a file to it.
' Password, as the caller sets it at run time, encrypts the entries added after it is set (ZipCrypto) and
' decrypts encrypted entries on reading; a wrong or missing one makes Extract raise ZipFileException.
' Entry names are read as UTF-8 when the zip marks them so, else as Shift_JIS.
Imports ICSharpCode.SharpZipLib
Imports ICSharpCode.SharpZipLib.Zip

Namespace C1.C1Zip

    Public Class C1ZipFile
        Private mstrFile As String
        Private ReadOnly mEntries As C1ZipEntryCollection

        Public Property Password As String = ""

        Public Sub New()
            mEntries = New C1ZipEntryCollection(Me)
        End Sub

        Public ReadOnly Property Entries As C1ZipEntryCollection
            Get
                Return mEntries
            End Get
        End Property

        Friend ReadOnly Property FileName As String
            Get
                If mstrFile Is Nothing Then Throw New ZipFileException("No zip file is open.", New InvalidOperationException())
                Return mstrFile
            End Get
        End Property

        ' Opens a zip file and lists its entries; ZipFileException when it is not a zip file.
        Public Sub Open(ByVal fileName As String)
            Dim list As New List(Of C1ZipEntry)
            Try
                Using zip As ZipFile = OpenZip(fileName)
                    For Each ze As ZipEntry In zip
                        list.Add(New C1ZipEntry(Me, ze.ZipFileIndex, ze.Name, ze.DateTime, ze.CompressedSize, ze.Size, ze.Crc, ze.IsCrypted))
                    Next
                End Using
            Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is SharpZipBaseException OrElse TypeOf ex Is UnauthorizedAccessException
                Throw New ZipFileException("Cannot open the zip file " & fileName & ".", ex)
            End Try
            mstrFile = fileName
            mEntries.List = list
        End Sub

        ' Makes a new, empty zip file (replacing one of that name) and opens it.
        Public Sub Create(ByVal fileName As String)
            Using zip As ZipFile = ZipFile.Create(fileName)
                zip.BeginUpdate()
                zip.CommitUpdate()
            End Using
            Open(fileName)
        End Sub

        Public Sub Close()
            mstrFile = Nothing
            mEntries.List = New List(Of C1ZipEntry)
        End Sub

        ' Copies an entry's data (decrypted with Password) to the stream and gives back the CRC-32 of what was read.
        Friend Function ReadEntry(ByVal entry As C1ZipEntry, ByVal target As Stream) As Long
            Using zip As ZipFile = OpenZip(FileName)
                Using s As Stream = zip.GetInputStream(entry.Index)
                    Dim buffer(81919) As Byte
                    Dim crc As New Checksum.Crc32()
                    Do
                        Dim n As Integer = s.Read(buffer, 0, buffer.Length)
                        If n <= 0 Then Exit Do
                        crc.Update(New ArraySegment(Of Byte)(buffer, 0, n))
                        target.Write(buffer, 0, n)
                    Loop
                    Return crc.Value
                End Using
            End Using
        End Function

        ' Adds (or replaces) the file as an entry named by its file name, with pathLevels of its folders
        ' in front ("Folder/Name.ext" for 1); encrypted when a Password is set.
        Friend Sub AddFile(ByVal strFile As String, ByVal pathLevels As Integer)
            Dim strFull As String = Path.GetFullPath(strFile)
            Dim dirs() As String = Path.GetDirectoryName(strFull).Split(New Char() {Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar}, StringSplitOptions.RemoveEmptyEntries)
            Dim intLevels As Integer = Math.Max(0, Math.Min(pathLevels, dirs.Length))
            Dim strName As String = Path.GetFileName(strFull)
            If intLevels > 0 Then strName = String.Join("/", dirs, dirs.Length - intLevels, intLevels) & "/" & strName
            Using zip As ZipFile = OpenZip(FileName)
                zip.BeginUpdate()
                If zip.FindEntry(strName, False) >= 0 Then zip.Delete(strName)
                zip.Add(strFull, strName)
                zip.CommitUpdate()
            End Using
            Open(FileName)
        End Sub

        Private Function OpenZip(ByVal fileName As String) As ZipFile
            Dim zip As New ZipFile(fileName, StringCodec.FromEncoding(NameEncoding))
            If Password <> "" Then zip.Password = Password
            Return zip
        End Function

        Private Shared ReadOnly Property NameEncoding As Encoding
            Get
                Try
                    Return Encoding.GetEncoding(932)
                Catch ex As Exception When TypeOf ex Is ArgumentException OrElse TypeOf ex Is NotSupportedException
                    Return Encoding.Default
                End Try
            End Get
        End Property
    End Class

    ' The entries of the open zip file.
    Public Class C1ZipEntryCollection
        Implements IEnumerable(Of C1ZipEntry)

        Private ReadOnly mZip As C1ZipFile
        Friend List As New List(Of C1ZipEntry)

        Friend Sub New(ByVal zip As C1ZipFile)
            mZip = zip
        End Sub

        Public Sub Add(ByVal fileName As String)
            mZip.AddFile(fileName, 0)
        End Sub

        Public Sub Add(ByVal fileName As String, ByVal pathLevels As Integer)
            mZip.AddFile(fileName, pathLevels)
        End Sub

        ' Writes the entry named entryName to the file destFileName (replacing it) with the entry's date; no file
        ' is left when that fails.
        ' ZipFileException when there is no such entry, its password is wrong, or its data or CRC-32 is bad.
        Public Sub Extract(ByVal entryName As String, ByVal destFileName As String)
            Dim entry As C1ZipEntry = List.FirstOrDefault(Function(x) x.FileName = entryName)
            If entry Is Nothing Then entry = List.FirstOrDefault(Function(x) String.Equals(x.FileName, entryName, StringComparison.OrdinalIgnoreCase))
            If entry Is Nothing Then Throw New ZipFileException("No entry " & entryName & " in the zip file.", New FileNotFoundException(entryName))
            Dim blnCreated As Boolean = False
            Try
                Dim crc As Long
                Using fs As New FileStream(destFileName, FileMode.Create, FileAccess.Write)
                    blnCreated = True
                    crc = mZip.ReadEntry(entry, fs)
                End Using
                If crc <> entry.Crc Then Throw New InvalidDataException("CRC-32 mismatch in " & entryName & ".")
                File.SetLastWriteTime(destFileName, entry.Date)
            Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is InvalidDataException OrElse TypeOf ex Is SharpZipBaseException OrElse TypeOf ex Is UnauthorizedAccessException
                ' No file is left with data that did not check out.
                If blnCreated Then File.Delete(destFileName)
                ' A wrong password shows as a failed check or bad data; the message is the wording 021's import looks for.
                If entry.Encrypted AndAlso (TypeOf ex Is InvalidDataException OrElse TypeOf ex Is SharpZipBaseException) Then ex = New InvalidDataException("パスワードが不正です：データを復号化できません。", ex)
                Throw New ZipFileException("Cannot extract " & entryName & ".", ex)
            End Try
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of C1ZipEntry) Implements IEnumerable(Of C1ZipEntry).GetEnumerator
            Return List.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.GetEnumerator()
        End Function
    End Class

End Namespace
