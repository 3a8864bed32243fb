' Stand-in for System.Data.OleDb.OleDbDataReader (not the vendor's code): reads an SQLite result and
' gives each value the .NET type Jet gives its column type (declared type -> JetSql.FieldType).
' Only the members the parts call.

Namespace Global.System.Data.OleDb

    Friend Class OleDbDataReader

        Private mcnConnection As OleDbConnection
        Private mcmdSqlite As Global.Mono.Data.Sqlite.SqliteCommand
        Private mrdSqlite As Global.Mono.Data.Sqlite.SqliteDataReader
        Private mtypFields() As Type
        Private mblnClosed As Boolean

        Friend Sub New(ByVal cnConnection As OleDbConnection, ByVal cmdSqlite As Global.Mono.Data.Sqlite.SqliteCommand, _
                       ByVal rdSqlite As Global.Mono.Data.Sqlite.SqliteDataReader)
            mcnConnection = cnConnection
            mcmdSqlite = cmdSqlite
            mrdSqlite = rdSqlite
            ReDim mtypFields(rdSqlite.FieldCount - 1)
            Dim i As Integer
            For i = 0 To rdSqlite.FieldCount - 1
                mtypFields(i) = JetSql.FieldType(rdSqlite.GetDataTypeName(i))
            Next
            mcnConnection.AddReader(Me)
        End Sub

        Public Function Read() As Boolean
            Return Reader.Read()
        End Function

        Public ReadOnly Property HasRows() As Boolean
            Get
                Return Reader.HasRows
            End Get
        End Property

        Public ReadOnly Property FieldCount() As Integer
            Get
                Return Reader.FieldCount
            End Get
        End Property

        Public ReadOnly Property IsClosed() As Boolean
            Get
                Return mblnClosed
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal strName As String) As Object
            Get
                Return GetValue(GetOrdinal(strName))
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal intIndex As Integer) As Object
            Get
                Return GetValue(intIndex)
            End Get
        End Property

        Public Function GetName(ByVal intIndex As Integer) As String
            Return Reader.GetName(intIndex)
        End Function

        ''' <summary>The column with that name, matched exactly first and then ignoring case, as Jet does.</summary>
        Public Function GetOrdinal(ByVal strName As String) As Integer
            Dim i As Integer
            For i = 0 To Reader.FieldCount - 1
                If Reader.GetName(i) = strName Then Return i
            Next
            For i = 0 To Reader.FieldCount - 1
                If String.Compare(Reader.GetName(i), strName, StringComparison.OrdinalIgnoreCase) = 0 Then Return i
            Next
            Throw New IndexOutOfRangeException(strName)
        End Function

        Public Function GetFieldType(ByVal intIndex As Integer) As Type
            If mtypFields(intIndex) IsNot Nothing Then Return mtypFields(intIndex)
            ' An expression column: the type of its value, whole numbers as Jet's Long.
            Dim typValue As Type = Reader.GetFieldType(intIndex)
            If typValue Is GetType(Long) Then Return GetType(Integer)
            Return typValue
        End Function

        Public Function GetValue(ByVal intIndex As Integer) As Object
            Dim objValue As Object
            Try
                objValue = Reader.GetValue(intIndex)
            Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
                ' A value SQLite's reader can't turn into its column's declared type (a date in another form).
                objValue = Reader.GetString(intIndex)
            End Try
            Return JetSql.FieldValue(objValue, mtypFields(intIndex))
        End Function

        Public Sub Close()
            If mblnClosed Then Exit Sub
            mblnClosed = True
            mrdSqlite.Close()
            mcmdSqlite.Dispose()
            mcnConnection.RemoveReader(Me)
        End Sub

        Private ReadOnly Property Reader() As Global.Mono.Data.Sqlite.SqliteDataReader
            Get
                If mblnClosed Then Throw New InvalidOperationException("The reader is closed.")
                Return mrdSqlite
            End Get
        End Property

    End Class

End Namespace
