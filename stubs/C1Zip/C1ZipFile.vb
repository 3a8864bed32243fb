' Stand-in for the C1Zip zip-file classes (not the vendor's code), written from what the parts call, handing
' on to System.IO.Compression: Open lists a zip file's entries (read from its central directory, which
' also gives each entry's CRC-32 and encryption flag), Entries.Extract writes one entry to a file and
' checks its CRC-32, Create makes an empty zip and Entries.Add adds a file to it. Entry names are read as
' UTF-8 when the zip marks them so, else as Shift_JIS. System.IO.Compression has no zip encryption:
' Password is kept but new entries are stored unencrypted, and an encrypted entry is listed but not
' extracted (Extract raises ZipFileException).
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
            Dim list As List(Of C1ZipEntry)
            Try
                list = ReadDirectory(fileName)
            Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is InvalidDataException OrElse TypeOf ex Is UnauthorizedAccessException
                Throw New ZipFileException("Cannot open the zip file " & fileName & ".", ex)
            End Try
            mstrFile = fileName
            mEntries.List = list
        End Sub

        ' Makes a new, empty zip file (replacing one of that name) and opens it.
        Public Sub Create(ByVal fileName As String)
            Using fs As New FileStream(fileName, FileMode.Create, FileAccess.Write), zip As New ZipArchive(fs, ZipArchiveMode.Create)
            End Using
            Open(fileName)
        End Sub

        Public Sub Close()
            mstrFile = Nothing
            mEntries.List = New List(Of C1ZipEntry)
        End Sub

        ' Copies an entry's data to the stream and gives back the CRC-32 of what was read.
        Friend Function ReadEntry(ByVal entry As C1ZipEntry, ByVal target As Stream) As UInteger
            Using zip As ZipArchive = ZipFile.OpenRead(FileName)
                Using s As Stream = zip.Entries(entry.Index).Open()
                    Dim buffer(81919) As Byte
                    Dim crc As UInteger = &HFFFFFFFFUI
                    Do
                        Dim n As Integer = s.Read(buffer, 0, buffer.Length)
                        If n <= 0 Then Exit Do
                        crc = Crc32.Update(crc, buffer, n)
                        target.Write(buffer, 0, n)
                    Loop
                    Return crc Xor &HFFFFFFFFUI
                End Using
            End Using
        End Function

        ' Adds (or replaces) the file as an entry named by its file name, with pathLevels of its folders
        ' in front ("Folder/Name.ext" for 1).
        Friend Sub AddFile(ByVal strFile As String, ByVal pathLevels As Integer)
            Dim strFull As String = Path.GetFullPath(strFile)
            Dim dirs() As String = Path.GetDirectoryName(strFull).Split(New Char() {Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar}, StringSplitOptions.RemoveEmptyEntries)
            Dim intLevels As Integer = Math.Max(0, Math.Min(pathLevels, dirs.Length))
            Dim strName As String = Path.GetFileName(strFull)
            If intLevels > 0 Then strName = String.Join("/", dirs, dirs.Length - intLevels, intLevels) & "/" & strName
            Using fs As New FileStream(FileName, FileMode.Open, FileAccess.ReadWrite), zip As New ZipArchive(fs, ZipArchiveMode.Update)
                Dim old As ZipArchiveEntry = zip.GetEntry(strName)
                If old IsNot Nothing Then old.Delete()
                zip.CreateEntryFromFile(strFull, strName, CompressionLevel.Optimal)
            End Using
            Open(FileName)
        End Sub

        ' The entries as the zip's central directory lists them.
        Private Function ReadDirectory(ByVal fileName As String) As List(Of C1ZipEntry)
            Dim list As New List(Of C1ZipEntry)
            Using fs As New FileStream(fileName, FileMode.Open, FileAccess.Read)
                ' The end record lies in the last 22 bytes plus at most a 64 KB comment.
                Dim intTail As Integer = CInt(Math.Min(fs.Length, 22 + 65535))
                Dim tail(intTail - 1) As Byte
                fs.Seek(-intTail, SeekOrigin.End)
                ReadFully(fs, tail)
                Dim p As Integer = intTail - 22
                While p >= 0 AndAlso BitConverter.ToUInt32(tail, p) <> &H6054B50UI
                    p -= 1
                End While
                If p < 0 Then Throw New InvalidDataException("Not a zip file.")
                Dim intCount As Integer = BitConverter.ToUInt16(tail, p + 10)
                Dim lngSize As Long = BitConverter.ToUInt32(tail, p + 12)
                Dim lngOffset As Long = BitConverter.ToUInt32(tail, p + 16)
                If lngOffset = &HFFFFFFFFL OrElse intCount = &HFFFF Then Throw New InvalidDataException("Zip64 files are not read by this stand-in.")
                Dim dir(CInt(lngSize) - 1) As Byte
                fs.Seek(lngOffset, SeekOrigin.Begin)
                ReadFully(fs, dir)
                Dim q As Integer = 0
                For i As Integer = 0 To intCount - 1
                    If q + 46 > dir.Length OrElse BitConverter.ToUInt32(dir, q) <> &H2014B50UI Then Throw New InvalidDataException("Bad zip directory.")
                    Dim intFlags As Integer = BitConverter.ToUInt16(dir, q + 8)
                    Dim intTime As Integer = BitConverter.ToUInt16(dir, q + 12)
                    Dim intDate As Integer = BitConverter.ToUInt16(dir, q + 14)
                    Dim crc As UInteger = BitConverter.ToUInt32(dir, q + 16)
                    Dim lngComp As Long = BitConverter.ToUInt32(dir, q + 20)
                    Dim lngUncomp As Long = BitConverter.ToUInt32(dir, q + 24)
                    Dim intName As Integer = BitConverter.ToUInt16(dir, q + 28)
                    Dim intExtra As Integer = BitConverter.ToUInt16(dir, q + 30)
                    Dim intComment As Integer = BitConverter.ToUInt16(dir, q + 32)
                    Dim enc As Encoding = If((intFlags And &H800) <> 0, Encoding.UTF8, NameEncoding)
                    Dim strName As String = enc.GetString(dir, q + 46, intName)
                    list.Add(New C1ZipEntry(Me, i, strName, DosDate(intDate, intTime), lngComp, lngUncomp, crc, (intFlags And 1) <> 0))
                    q += 46 + intName + intExtra + intComment
                Next
            End Using
            Return list
        End Function

        Private Shared Sub ReadFully(ByVal fs As Stream, ByVal buffer() As Byte)
            Dim n As Integer = 0
            While n < buffer.Length
                Dim m As Integer = fs.Read(buffer, n, buffer.Length - n)
                If m <= 0 Then Throw New EndOfStreamException()
                n += m
            End While
        End Sub

        Private Shared ReadOnly Property NameEncoding As Encoding
            Get
                Try
                    Return Encoding.GetEncoding(932)
                Catch ex As Exception When TypeOf ex Is ArgumentException OrElse TypeOf ex Is NotSupportedException
                    Return Encoding.Default
                End Try
            End Get
        End Property

        Private Shared Function DosDate(ByVal intDate As Integer, ByVal intTime As Integer) As DateTime
            Try
                Return New DateTime(1980 + (intDate >> 9), (intDate >> 5) And 15, intDate And 31, intTime >> 11, (intTime >> 5) And 63, (intTime And 31) * 2)
            Catch ex As ArgumentOutOfRangeException
                Return DateTime.MinValue
            End Try
        End Function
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

        ' Writes the entry named entryName to the file destFileName (replacing it) with the entry's date.
        ' ZipFileException when there is no such entry, it is encrypted, or its data or CRC-32 is bad.
        Public Sub Extract(ByVal entryName As String, ByVal destFileName As String)
            Dim entry As C1ZipEntry = List.FirstOrDefault(Function(x) x.FileName = entryName)
            If entry Is Nothing Then entry = List.FirstOrDefault(Function(x) String.Equals(x.FileName, entryName, StringComparison.OrdinalIgnoreCase))
            If entry Is Nothing Then Throw New ZipFileException("No entry " & entryName & " in the zip file.", New FileNotFoundException(entryName))
            If entry.Encrypted Then
                Throw New ZipFileException("Cannot extract " & entryName & ".",
                    New NotSupportedException("The entry is encrypted; this zip reader does not decrypt."))
            End If
            Try
                Dim crc As UInteger
                Using fs As New FileStream(destFileName, FileMode.Create, FileAccess.Write)
                    crc = mZip.ReadEntry(entry, fs)
                End Using
                If crc <> entry.Crc Then Throw New InvalidDataException("CRC-32 mismatch in " & entryName & ".")
                If entry.Date <> DateTime.MinValue Then File.SetLastWriteTime(destFileName, entry.Date)
            Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is InvalidDataException OrElse TypeOf ex Is UnauthorizedAccessException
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

    ' CRC-32 (the zip polynomial, reflected 0xEDB88320).
    Friend Module Crc32
        Private ReadOnly Table() As UInteger = MakeTable()

        Private Function MakeTable() As UInteger()
            Dim t(255) As UInteger
            For i As UInteger = 0 To 255
                Dim c As UInteger = i
                For k As Integer = 0 To 7
                    c = If((c And 1UI) <> 0, &HEDB88320UI Xor (c >> 1), c >> 1)
                Next
                t(CInt(i)) = c
            Next
            Return t
        End Function

        Public Function Update(ByVal crc As UInteger, ByVal buffer() As Byte, ByVal count As Integer) As UInteger
            For i As Integer = 0 To count - 1
                crc = Table(CInt((crc Xor buffer(i)) And &HFFUI)) Xor (crc >> 8)
            Next
            Return crc
        End Function
    End Module

End Namespace
