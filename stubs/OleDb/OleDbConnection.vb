' Stand-in for System.Data.OleDb.OleDbConnection with the Jet 4.0 provider (not the vendor's code):
' each .mdb path is an SQLite file at the same path, opened through Mono.Data.Sqlite. Only the members
' the parts call. The Jet password option and the provider name are ignored.
Namespace Global.System.Data.OleDb

    Friend Class OleDbConnection

        Private mstrConnectionString As String = ""
        Private mcnSqlite As Global.Mono.Data.Sqlite.SqliteConnection
        Private mlstReaders As New Global.System.Collections.Generic.List(Of OleDbDataReader)

        Public Sub New()
        End Sub

        Public Sub New(ByVal strConnectionString As String)
            mstrConnectionString = strConnectionString
        End Sub

        Public Property ConnectionString() As String
            Get
                Return mstrConnectionString
            End Get
            Set(ByVal value As String)
                If mcnSqlite IsNot Nothing Then Throw New InvalidOperationException("The connection is open.")
                mstrConnectionString = If(value, "")
            End Set
        End Property

        ''' <summary>The Data Source value of the connection string, as written there.</summary>
        Public ReadOnly Property DataSource() As String
            Get
                Dim strItem As String
                For Each strItem In mstrConnectionString.Split(";"c)
                    Dim intEq As Integer = strItem.IndexOf("="c)
                    If intEq > 0 AndAlso String.Compare(strItem.Substring(0, intEq).Trim(), "Data Source", True) = 0 Then
                        Return strItem.Substring(intEq + 1).Trim()
                    End If
                Next
                Return ""
            End Get
        End Property

        Public ReadOnly Property State() As ConnectionState
            Get
                If mcnSqlite Is Nothing Then Return ConnectionState.Closed
                Return ConnectionState.Open
            End Get
        End Property

        Public Sub Open()
            If mcnSqlite IsNot Nothing Then Throw New InvalidOperationException("The connection is already open.")
            Dim strPath As String = JetSql.ResolvePath(DataSource)
            Dim cnSqlite As New Global.Mono.Data.Sqlite.SqliteConnection("Data Source=" & strPath)
            cnSqlite.Open()
            Using cmdPragma As Global.Mono.Data.Sqlite.SqliteCommand = cnSqlite.CreateCommand()
                ' Another connection (or program) may hold the file for a moment, as Jet allowed.
                cmdPragma.CommandText = "PRAGMA busy_timeout=5000"
                cmdPragma.ExecuteNonQuery()
            End Using
            mcnSqlite = cnSqlite
        End Sub

        Public Function BeginTransaction() As OleDbTransaction
            Return New OleDbTransaction(Me)
        End Function

        Public Sub Close()
            If mcnSqlite Is Nothing Then Exit Sub
            Dim rdItem As OleDbDataReader
            For Each rdItem In mlstReaders.ToArray()
                rdItem.Close()
            Next
            mlstReaders.Clear()
            mcnSqlite.Close()
            mcnSqlite.Dispose()
            mcnSqlite = Nothing
        End Sub

        ''' <summary>
        ''' Tables schema only (the one the parts ask for): TABLE_CATALOG, TABLE_SCHEMA, TABLE_NAME,
        ''' TABLE_TYPE, one row per table ("TABLE") or view ("VIEW"). Restrictions 2 (name) and 3 (type).
        ''' </summary>
        Public Function GetOleDbSchemaTable(ByVal guidSchema As Guid, ByVal objRestrictions() As Object) As DataTable
            If guidSchema <> OleDbSchemaGuid.Tables Then Throw New ArgumentException("Only the Tables schema is available.")
            Dim dtSchema As New DataTable("Tables")
            dtSchema.Columns.Add("TABLE_CATALOG", GetType(String))
            dtSchema.Columns.Add("TABLE_SCHEMA", GetType(String))
            dtSchema.Columns.Add("TABLE_NAME", GetType(String))
            dtSchema.Columns.Add("TABLE_TYPE", GetType(String))
            Using cmdSchema As Global.Mono.Data.Sqlite.SqliteCommand = SqliteConnection.CreateCommand()
                cmdSchema.CommandText = "SELECT name, type FROM sqlite_master WHERE type IN ('table','view') AND name NOT LIKE 'sqlite\_%' ESCAPE '\' ORDER BY name"
                Using rdSchema As Global.Mono.Data.Sqlite.SqliteDataReader = cmdSchema.ExecuteReader()
                    Do While rdSchema.Read()
                        Dim strName As String = rdSchema.GetString(0)
                        Dim strType As String = rdSchema.GetString(1).ToUpperInvariant()
                        If MeetsRestriction(objRestrictions, 2, strName) AndAlso MeetsRestriction(objRestrictions, 3, strType) Then
                            dtSchema.Rows.Add(DBNull.Value, DBNull.Value, strName, strType)
                        End If
                    Loop
                End Using
            End Using
            Return dtSchema
        End Function

        Private Shared Function MeetsRestriction(ByVal objRestrictions() As Object, ByVal intIndex As Integer, ByVal strValue As String) As Boolean
            If objRestrictions Is Nothing OrElse objRestrictions.Length <= intIndex Then Return True
            If objRestrictions(intIndex) Is Nothing OrElse TypeOf objRestrictions(intIndex) Is DBNull Then Return True
            Return String.Compare(CStr(objRestrictions(intIndex)), strValue, True) = 0
        End Function

        ''' <summary>The open SQLite connection; an exception when closed, as OleDb gives.</summary>
        Friend ReadOnly Property SqliteConnection() As Global.Mono.Data.Sqlite.SqliteConnection
            Get
                If mcnSqlite Is Nothing Then Throw New InvalidOperationException("The connection is closed.")
                Return mcnSqlite
            End Get
        End Property

        Friend Sub AddReader(ByVal rdItem As OleDbDataReader)
            mlstReaders.Add(rdItem)
        End Sub

        Friend Sub RemoveReader(ByVal rdItem As OleDbDataReader)
            mlstReaders.Remove(rdItem)
        End Sub

    End Class

    ''' <summary>Stand-in for the OleDb schema GUIDs: the Tables schema only.</summary>
    Friend NotInheritable Class OleDbSchemaGuid
        ' DBSCHEMA_TABLES of the OLE DB specification.
        Public Shared ReadOnly Tables As Guid = New Guid("c8b52229-5cf3-11ce-ade5-00aa0044773d")
    End Class

    ''' <summary>Stand-in for OleDbTransaction: BEGIN on the connection's SQLite file, ended by Commit or Rollback.</summary>
    Friend NotInheritable Class OleDbTransaction
        Private ReadOnly mcnConnection As OleDbConnection

        Friend Sub New(ByVal cnConnection As OleDbConnection)
            mcnConnection = cnConnection
            Run("BEGIN")
        End Sub

        Public Sub Commit()
            Run("COMMIT")
        End Sub

        Public Sub Rollback()
            Run("ROLLBACK")
        End Sub

        Private Sub Run(ByVal strSql As String)
            Using cmdSqlite As Global.Mono.Data.Sqlite.SqliteCommand = mcnConnection.SqliteConnection.CreateCommand()
                cmdSqlite.CommandText = strSql
                cmdSqlite.ExecuteNonQuery()
            End Using
        End Sub
    End Class

End Namespace
