' Stand-in for System.Data.OleDb.OleDbCommand and its parameter list (not the vendor's code): the Jet SQL
' text is translated by JetSql and run on the connection's SQLite file. Parameters bind by position,
' as OleDb does ("?" and "@name" markers alike). Only the members the parts call.

Namespace Global.System.Data.OleDb

    Friend Class OleDbCommand

        Private mstrCommandText As String = ""
        Private mcnConnection As OleDbConnection
        Private mtrnTransaction As OleDbTransaction
        Private mprmParameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal strCommandText As String)
            CommandText = strCommandText
        End Sub

        Public Sub New(ByVal strCommandText As String, ByVal cnConnection As OleDbConnection)
            CommandText = strCommandText
            mcnConnection = cnConnection
        End Sub

        Public Sub New(ByVal strCommandText As String, ByVal cnConnection As OleDbConnection, ByVal trnTransaction As OleDbTransaction)
            CommandText = strCommandText
            mcnConnection = cnConnection
            mtrnTransaction = trnTransaction
        End Sub

        Public Property CommandText() As String
            Get
                Return mstrCommandText
            End Get
            Set(ByVal value As String)
                mstrCommandText = If(value, "")
            End Set
        End Property

        Public Property Connection() As OleDbConnection
            Get
                Return mcnConnection
            End Get
            Set(ByVal value As OleDbConnection)
                mcnConnection = value
            End Set
        End Property

        ''' <summary>
        ''' The value is stored but never checked or used when a command runs, so each Execute call
        ''' runs on the connection whatever transaction is pending. OleDb instead throws
        ''' InvalidOperationException when the connection has a pending local transaction and the
        ''' command's Transaction is not set.
        ''' </summary>
        Public Property Transaction() As OleDbTransaction
            Get
                Return mtrnTransaction
            End Get
            Set(ByVal value As OleDbTransaction)
                mtrnTransaction = value
            End Set
        End Property

        Public ReadOnly Property Parameters() As OleDbParameterCollection
            Get
                Return mprmParameters
            End Get
        End Property

        ''' <summary>
        ''' Unlike OleDbCommand, which gives an OleDbParameter, this stub gives a Mono.Data.Sqlite
        ''' SqliteParameter typed as IDbDataParameter, so casting the result to OleDbParameter fails
        ''' here.
        ''' </summary>
        Public Function CreateParameter() As IDbDataParameter
            Return New Global.Mono.Data.Sqlite.SqliteParameter()
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Dim stmJet As JetSql.Statement = JetSql.Translate(mstrCommandText)
            If stmJet.Kind <> JetSql.StatementKind.Plain OrElse stmJet.AttachPaths.Count > 0 Then
                Throw New InvalidOperationException("ExecuteReader takes a plain query: " & mstrCommandText)
            End If
            Dim cmdSqlite As Global.Mono.Data.Sqlite.SqliteCommand = NewSqliteCommand(stmJet.Sql, stmJet.ParameterCount)
            Try
                Return New OleDbDataReader(mcnConnection, cmdSqlite, cmdSqlite.ExecuteReader())
            Catch
                cmdSqlite.Dispose()
                Throw
            End Try
        End Function

        ''' <summary>The first column of the first row, read as ExecuteReader reads it; Nothing without rows.</summary>
        Public Function ExecuteScalar() As Object
            Dim rdScalar As OleDbDataReader = ExecuteReader()
            Try
                If rdScalar.Read() Then Return rdScalar.GetValue(0)
                Return Nothing
            Finally
                rdScalar.Close()
            End Try
        End Function

        Public Function ExecuteNonQuery() As Integer
            Dim stmJet As JetSql.Statement = JetSql.Translate(mstrCommandText)
            Dim cnSqlite As Global.Mono.Data.Sqlite.SqliteConnection = ConnectionOpen().SqliteConnection
            Dim intAttached As Integer = 0
            Try
                Dim strPath As String
                For Each strPath In stmJet.AttachPaths
                    RunSql(cnSqlite, "ATTACH DATABASE '" & JetSql.ResolvePath(strPath).Replace("'", "''") & "' AS jetdb" & intAttached)
                    intAttached += 1
                Next
                Select Case stmJet.Kind
                    Case JetSql.StatementKind.SelectInto
                        If stmJet.SourceTable <> "" Then
                            ' SELECT * INTO t FROM src ...: t gets src's columns with their declared types.
                            RunSql(cnSqlite, JetSql.CopyTableDefinition(cnSqlite, stmJet.SourceSchema, stmJet.SourceTable, stmJet.Table))
                            Return RunCommand("INSERT INTO " & JetSql.Quote(stmJet.Table) & " " & stmJet.Sql, stmJet.ParameterCount)
                        End If
                        RunCommand("CREATE TABLE " & JetSql.Quote(stmJet.Table) & " AS " & stmJet.Sql, stmJet.ParameterCount)
                        Return CInt(RunScalar(cnSqlite, "SELECT COUNT(*) FROM " & JetSql.Quote(stmJet.Table)))
                    Case JetSql.StatementKind.AlterColumn
                        JetSql.AlterColumn(cnSqlite, stmJet.Table, stmJet.Column, stmJet.ColumnType)
                        Return 0
                    Case Else
                        Return RunCommand(stmJet.Sql, stmJet.ParameterCount)
                End Select
            Finally
                Do While intAttached > 0
                    intAttached -= 1
                    RunSql(cnSqlite, "DETACH DATABASE jetdb" & intAttached)
                Loop
            End Try
        End Function

        ''' <summary>Nothing to release: each Execute call makes and disposes its own SQLite command.</summary>
        Public Sub Dispose()
        End Sub

        Private Function ConnectionOpen() As OleDbConnection
            If mcnConnection Is Nothing Then Throw New InvalidOperationException("The Connection property has not been initialized.")
            Return mcnConnection
        End Function

        Private Function RunCommand(ByVal strSql As String, ByVal intParameters As Integer) As Integer
            Using cmdSqlite As Global.Mono.Data.Sqlite.SqliteCommand = NewSqliteCommand(strSql, intParameters)
                Return cmdSqlite.ExecuteNonQuery()
            End Using
        End Function

        ''' <summary>A command on the SQLite connection with the parameters bound to @p0, @p1... by position.</summary>
        Private Function NewSqliteCommand(ByVal strSql As String, ByVal intParameters As Integer) As Global.Mono.Data.Sqlite.SqliteCommand
            Dim cmdSqlite As Global.Mono.Data.Sqlite.SqliteCommand = ConnectionOpen().SqliteConnection.CreateCommand()
            cmdSqlite.CommandText = strSql
            Dim i As Integer
            For i = 0 To Math.Min(intParameters, mprmParameters.Count) - 1
                cmdSqlite.Parameters.Add(New Global.Mono.Data.Sqlite.SqliteParameter("@p" & i, JetSql.ParameterValue(mprmParameters(i).Value)))
            Next
            Return cmdSqlite
        End Function

        Private Shared Sub RunSql(ByVal cnSqlite As Global.Mono.Data.Sqlite.SqliteConnection, ByVal strSql As String)
            Using cmdSqlite As Global.Mono.Data.Sqlite.SqliteCommand = cnSqlite.CreateCommand()
                cmdSqlite.CommandText = strSql
                cmdSqlite.ExecuteNonQuery()
            End Using
        End Sub

        Private Shared Function RunScalar(ByVal cnSqlite As Global.Mono.Data.Sqlite.SqliteConnection, ByVal strSql As String) As Object
            Using cmdSqlite As Global.Mono.Data.Sqlite.SqliteCommand = cnSqlite.CreateCommand()
                cmdSqlite.CommandText = strSql
                Return cmdSqlite.ExecuteScalar()
            End Using
        End Function

    End Class

    ''' <summary>Stand-in for OleDbParameterCollection: the parameters in the order they were added.</summary>
    Friend Class OleDbParameterCollection

        Private mlstItems As New Global.System.Collections.Generic.List(Of IDbDataParameter)

        ''' <summary>
        ''' As with CreateParameter, the stub gives a SqliteParameter here, where
        ''' OleDbParameterCollection.AddWithValue gives an OleDbParameter.
        ''' </summary>
        Public Function AddWithValue(ByVal strName As String, ByVal objValue As Object) As IDbDataParameter
            Dim prmItem As New Global.Mono.Data.Sqlite.SqliteParameter()
            prmItem.ParameterName = strName
            prmItem.Value = objValue
            mlstItems.Add(prmItem)
            Return prmItem
        End Function

        Public Function Add(ByVal prmItem As IDbDataParameter) As IDbDataParameter
            mlstItems.Add(prmItem)
            Return prmItem
        End Function

        Public Sub Clear()
            mlstItems.Clear()
        End Sub

        Friend ReadOnly Property Count() As Integer
            Get
                Return mlstItems.Count
            End Get
        End Property

        Default Friend ReadOnly Property Item(ByVal intIndex As Integer) As IDbDataParameter
            Get
                Return mlstItems(intIndex)
            End Get
        End Property

    End Class

End Namespace
