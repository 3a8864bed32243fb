' Stand-in for the C1Zip zip-file classes (not the vendor's code): one entry of a zip file, as listed in the
' file's central directory.
Namespace C1.C1Zip

    Public Class C1ZipEntry
        Friend ReadOnly Owner As C1ZipFile
        ' Position in the zip's central directory.
        Friend ReadOnly Index As Long
        Friend ReadOnly Encrypted As Boolean
        Friend ReadOnly Crc As Long
        Private ReadOnly mstrFileName As String
        Private ReadOnly mDate As DateTime
        Private ReadOnly mlngCompressed As Long
        Private ReadOnly mlngUncompressed As Long

        Friend Sub New(ByVal owner As C1ZipFile, ByVal index As Long, ByVal fileName As String, ByVal entryDate As DateTime,
                       ByVal compressed As Long, ByVal uncompressed As Long, ByVal crc As Long, ByVal encrypted As Boolean)
            Me.Owner = owner
            Me.Index = index
            mstrFileName = fileName
            mDate = entryDate
            mlngCompressed = compressed
            mlngUncompressed = uncompressed
            Me.Crc = crc
            Me.Encrypted = encrypted
        End Sub

        ' The name inside the zip, folders separated by "/".
        Public ReadOnly Property FileName As String
            Get
                Return mstrFileName
            End Get
        End Property

        Public ReadOnly Property [Date] As DateTime
            Get
                Return mDate
            End Get
        End Property

        Public ReadOnly Property SizeCompressed As Long
            Get
                Return mlngCompressed
            End Get
        End Property

        Public ReadOnly Property SizeUncompressed As Long
            Get
                Return mlngUncompressed
            End Get
        End Property

        ' True when the entry can be read with the zip's Password as it is now: it is not encrypted, or it
        ' decrypts to data with the right CRC-32.
        Public Function CheckPassword() As Boolean
            Return Not Encrypted OrElse CheckCRC32()
        End Function

        ' Reads the entry and compares its CRC-32 with the one stored in the zip. False when they differ
        ' and when the data cannot be read (for an encrypted entry: with the zip's Password).
        Public Function CheckCRC32() As Boolean
            Try
                Return Owner.ReadEntry(Me, Stream.Null) = Crc
            Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is InvalidDataException OrElse TypeOf ex Is ICSharpCode.SharpZipLib.SharpZipBaseException
                Return False
            End Try
        End Function
    End Class

End Namespace
