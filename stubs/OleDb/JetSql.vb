' Stand-in for the Jet 4.0 engine's SQL dialect and types (not the vendor's code): turns the Jet SQL the
' parts send into SQLite SQL, maps Jet column types to SQLite declared types and back to the .NET types
' the Jet provider gives, and finds the SQLite file that stands at an .mdb path. Rules (only those the
' parts' SQL needs):
'   ? and @name markers      -> @p0, @p1... in order (OleDb binds by position)
'   #date#                   -> 'yyyy-MM-dd HH:mm:ss'; a '...' text in the current culture's full date
'                               and time form (CStr of a Date) is written the same way, so dates compare
'   True / False             -> -1 / 0 (Jet's values)
'   IIf(a, b, c)             -> (CASE WHEN a THEN b ELSE c END)
'   SELECT [DISTINCT] TOP n  -> ... LIMIT n
'   DELETE * FROM            -> DELETE FROM
'   UPDATE t SET 2 = ...     -> SET "2" = ... (Jet reads a bare number left of = in a SET list as the
'                               column of that name)
'   a = b, a <> b            -> a = b COLLATE RTRIM: Jet's = and <> pass over trailing spaces in text (a value
'                               stored as 'FY-GK01   ' equals 'FY-GK01'), Like does not; SQLite's RTRIM
'                               collation compares the same way
'   [;database=path].t       -> the file attached for the statement (jetdb0.t)
'   SELECT * INTO t FROM s   -> t created with s's column definitions, then filled; other SELECT INTO
'                               lists -> CREATE TABLE t AS SELECT
'   ALTER TABLE t ADD [COLUMN] c type        -> the Jet type as its SQLite declared type (JetType)
'   ALTER TABLE t ALTER [COLUMN] c type      -> the table built again with that column's new type
' [brackets] and the rest go through as they are (SQLite reads them the same way).

Namespace Global.System.Data.OleDb

    Friend NotInheritable Class JetSql

        Friend Enum StatementKind
            Plain
            SelectInto
            AlterColumn
        End Enum

        ''' <summary>A translated statement: SQLite text, files to attach and what to run.</summary>
        Friend Class Statement
            Public Kind As StatementKind = StatementKind.Plain
            Public Sql As String = ""
            Public ParameterCount As Integer
            Public AttachPaths As New Global.System.Collections.Generic.List(Of String)
            Public Table As String = ""
            Public SourceSchema As String = ""
            Public SourceTable As String = ""
            Public Column As String = ""
            Public ColumnType As String = ""
        End Class

        Private Sub New()
        End Sub

        Friend Shared Function Translate(ByVal strJet As String) As Statement
            Dim stmResult As New Statement
            Dim lstTok As Global.System.Collections.Generic.List(Of String) = Tokenize(strJet.Trim())
            Do While lstTok.Count > 0 AndAlso (lstTok(lstTok.Count - 1) = ";" OrElse lstTok(lstTok.Count - 1) = " ")
                lstTok.RemoveAt(lstTok.Count - 1)
            Loop

            Dim i As Integer
            For i = 0 To lstTok.Count - 1
                Dim strTok As String = lstTok(i)
                If strTok = "?" OrElse (strTok.Length > 1 AndAlso strTok.StartsWith("@")) Then
                    lstTok(i) = "@p" & stmResult.ParameterCount
                    stmResult.ParameterCount += 1
                ElseIf strTok.Length > 1 AndAlso strTok.StartsWith("#") AndAlso strTok.EndsWith("#") Then
                    lstTok(i) = "'" & IsoDate(strTok.Substring(1, strTok.Length - 2)) & "'"
                ElseIf strTok.StartsWith("'") Then
                    lstTok(i) = DateText(strTok)
                ElseIf strTok.StartsWith("[;") Then
                    stmResult.AttachPaths.Add(DatabaseOption(strTok))
                    lstTok(i) = "jetdb" & (stmResult.AttachPaths.Count - 1)
                ElseIf (IsWord(strTok, "True") OrElse IsWord(strTok, "False")) AndAlso Not (i > 0 AndAlso lstTok(i - 1) = ".") Then
                    lstTok(i) = If(IsWord(strTok, "True"), "-1", "0")
                End If
            Next
            ReplaceIIf(lstTok)
            CompareTrimmed(lstTok)

            Dim intFirst As Integer = NextToken(lstTok, 0)
            Dim strVerb As String = If(intFirst < lstTok.Count, lstTok(intFirst).ToUpperInvariant(), "")
            If strVerb = "DELETE" Then
                Dim intStar As Integer = NextToken(lstTok, intFirst + 1)
                If intStar < lstTok.Count AndAlso lstTok(intStar) = "*" Then lstTok.RemoveRange(intFirst + 1, intStar - intFirst)
            ElseIf strVerb = "UPDATE" Then
                QuoteNumberedColumns(lstTok, intFirst)
            ElseIf strVerb = "SELECT" Then
                TranslateSelect(lstTok, intFirst, stmResult)
                Return stmResult
            ElseIf strVerb = "ALTER" Then
                TranslateAlter(lstTok, intFirst, stmResult)
                Return stmResult
            End If
            stmResult.Sql = String.Concat(lstTok)
            Return stmResult
        End Function

        Private Shared Sub TranslateSelect(ByVal lstTok As Global.System.Collections.Generic.List(Of String), ByVal intFirst As Integer, ByVal stmResult As Statement)
            Dim strLimit As String = ""
            Dim intTop As Integer = NextToken(lstTok, intFirst + 1)
            If intTop < lstTok.Count AndAlso IsWord(lstTok(intTop), "DISTINCT") Then intTop = NextToken(lstTok, intTop + 1)
            If intTop < lstTok.Count AndAlso IsWord(lstTok(intTop), "TOP") Then
                Dim intCount As Integer = NextToken(lstTok, intTop + 1)
                ' Jet's TOP n also returns every row that ties with the last one on the ORDER BY,
                ' while LIMIT n stops at exactly n rows. A TOP n PERCENT clause gets no percentage
                ' here: only the TOP and its count are removed, and the number is used as a row
                ' count.
                strLimit = " LIMIT " & lstTok(intCount)
                lstTok.RemoveRange(intTop, intCount - intTop + 1)
            End If

            ' SELECT list INTO t FROM ...
            Dim intInto As Integer = -1
            Dim intFrom As Integer = -1
            Dim intDepth As Integer = 0
            Dim i As Integer
            For i = intFirst + 1 To lstTok.Count - 1
                If lstTok(i) = "(" Then intDepth += 1
                If lstTok(i) = ")" Then intDepth -= 1
                If intDepth = 0 AndAlso IsWord(lstTok(i), "INTO") AndAlso intInto < 0 Then intInto = i
                If intDepth = 0 AndAlso IsWord(lstTok(i), "FROM") Then
                    intFrom = i
                    Exit For
                End If
            Next
            If intInto < 0 OrElse intFrom < 0 Then
                stmResult.Sql = String.Concat(lstTok) & strLimit
                Exit Sub
            End If

            stmResult.Kind = StatementKind.SelectInto
            stmResult.Table = Unbracket(lstTok(NextToken(lstTok, intInto + 1)))
            Dim strList As String = String.Concat(lstTok.GetRange(intFirst + 1, intInto - intFirst - 1)).Trim()
            Dim strFrom As String = String.Concat(lstTok.GetRange(intFrom, lstTok.Count - intFrom)) & strLimit
            stmResult.Sql = "SELECT " & strList & " " & strFrom
            If strList <> "*" Then Exit Sub

            ' FROM [schema.]table, then nothing or a WHERE / ORDER BY: copy that table's definition.
            Dim intName As Integer = NextToken(lstTok, intFrom + 1)
            If intName >= lstTok.Count Then Exit Sub
            Dim strSchema As String = "main"
            Dim strTable As String = Unbracket(lstTok(intName))
            Dim intNext As Integer = NextToken(lstTok, intName + 1)
            If intNext < lstTok.Count AndAlso lstTok(intNext) = "." Then
                strSchema = strTable
                intName = NextToken(lstTok, intNext + 1)
                strTable = Unbracket(lstTok(intName))
                intNext = NextToken(lstTok, intName + 1)
            End If
            If intNext >= lstTok.Count OrElse IsWord(lstTok(intNext), "WHERE") OrElse IsWord(lstTok(intNext), "ORDER") Then
                stmResult.SourceSchema = strSchema
                stmResult.SourceTable = strTable
            End If
        End Sub

        Private Shared Sub TranslateAlter(ByVal lstTok As Global.System.Collections.Generic.List(Of String), ByVal intFirst As Integer, ByVal stmResult As Statement)
            ' ALTER TABLE t ADD|ALTER [COLUMN] c type [(size)] [rest]
            Dim intTable As Integer = NextToken(lstTok, NextToken(lstTok, intFirst + 1) + 1)
            Dim intAction As Integer = NextToken(lstTok, intTable + 1)
            Dim intColumn As Integer = NextToken(lstTok, intAction + 1)
            If intColumn < lstTok.Count AndAlso IsWord(lstTok(intColumn), "COLUMN") Then intColumn = NextToken(lstTok, intColumn + 1)
            Dim intType As Integer = NextToken(lstTok, intColumn + 1)
            If intType >= lstTok.Count OrElse Not (IsWord(lstTok(intAction), "ADD") OrElse IsWord(lstTok(intAction), "ALTER")) Then
                stmResult.Sql = String.Concat(lstTok)
                Exit Sub
            End If
            Dim strSize As String = ""
            Dim intEnd As Integer = intType
            Dim intOpen As Integer = NextToken(lstTok, intType + 1)
            If intOpen < lstTok.Count AndAlso lstTok(intOpen) = "(" Then
                intEnd = intOpen
                Do While intEnd < lstTok.Count - 1 AndAlso lstTok(intEnd) <> ")"
                    intEnd += 1
                Loop
                strSize = String.Concat(lstTok.GetRange(intOpen + 1, intEnd - intOpen - 1)).Trim()
            End If
            Dim strType As String = JetType(lstTok(intType), strSize)
            Dim strRest As String = String.Concat(lstTok.GetRange(intEnd + 1, lstTok.Count - intEnd - 1))

            stmResult.Table = Unbracket(lstTok(intTable))
            stmResult.Column = Unbracket(lstTok(intColumn))
            If IsWord(lstTok(intAction), "ALTER") Then
                stmResult.Kind = StatementKind.AlterColumn
                stmResult.ColumnType = strType
            Else
                stmResult.Sql = "ALTER TABLE " & Quote(stmResult.Table) & " ADD COLUMN " & Quote(stmResult.Column) & " " & strType & strRest
            End If
        End Sub

        ''' <summary>UPDATE t SET 2 = ..., 3 = ...: each bare number that is assigned to is the column of that name.</summary>
        Private Shared Sub QuoteNumberedColumns(ByVal lstTok As Global.System.Collections.Generic.List(Of String), ByVal intFirst As Integer)
            Dim intDepth As Integer = 0
            Dim blnSet As Boolean = False
            Dim blnTarget As Boolean = False
            Dim i As Integer
            For i = intFirst + 1 To lstTok.Count - 1
                If lstTok(i) = "(" Then intDepth += 1
                If lstTok(i) = ")" Then intDepth -= 1
                If intDepth <> 0 OrElse lstTok(i) = " " OrElse lstTok(i) = ")" Then Continue For
                If IsWord(lstTok(i), "WHERE") Then Exit For
                If IsWord(lstTok(i), "SET") OrElse (blnSet AndAlso lstTok(i) = ",") Then
                    blnSet = True
                    blnTarget = True
                ElseIf blnTarget Then
                    blnTarget = False
                    Dim intEq As Integer = NextToken(lstTok, i + 1)
                    If Char.IsDigit(lstTok(i)(0)) AndAlso intEq < lstTok.Count AndAlso lstTok(intEq) = "=" Then lstTok(i) = Quote(lstTok(i))
                End If
            Next
        End Sub

        ''' <summary>The right-hand term of each = and &lt;&gt; compared in the RTRIM collation (trailing spaces passed over).</summary>
        Private Shared Sub CompareTrimmed(ByVal lstTok As Global.System.Collections.Generic.List(Of String))
            Dim i As Integer = 0
            Do While i < lstTok.Count
                If lstTok(i) = "=" OrElse lstTok(i) = "<>" Then
                    Dim intEnd As Integer = TermEnd(lstTok, NextToken(lstTok, i + 1))
                    ' Jet's = and <> also ignore letter case in text, so 'abc' = 'ABC' is true
                    ' there. SQLite's RTRIM collation passes over trailing spaces but still
                    ' compares case, so that pair stays unequal in this stub.
                    If intEnd < lstTok.Count Then lstTok.Insert(intEnd + 1, " COLLATE RTRIM")
                End If
                i += 1
            Loop
        End Sub

        ''' <summary>The last token of the term that starts at intStart: a signed term, a group in brackets, or a (dotted) name with its call's arguments.</summary>
        Private Shared Function TermEnd(ByVal lstTok As Global.System.Collections.Generic.List(Of String), ByVal intStart As Integer) As Integer
            If intStart >= lstTok.Count Then Return lstTok.Count
            If lstTok(intStart) = "-" OrElse lstTok(intStart) = "+" Then Return TermEnd(lstTok, NextToken(lstTok, intStart + 1))
            Dim i As Integer = intStart
            Do
                If lstTok(i) = "(" Then
                    Dim intDepth As Integer = 0
                    Do
                        If lstTok(i) = "(" Then intDepth += 1
                        If lstTok(i) = ")" Then intDepth -= 1
                        If intDepth = 0 OrElse i = lstTok.Count - 1 Then Exit Do
                        i += 1
                    Loop
                    Return i
                End If
                Dim intNext As Integer = NextToken(lstTok, i + 1)
                If intNext >= lstTok.Count Then Return i
                If lstTok(intNext) = "." Then
                    i = NextToken(lstTok, intNext + 1)
                    If i >= lstTok.Count Then Return lstTok.Count - 1
                ElseIf lstTok(intNext) = "(" AndAlso (Char.IsLetter(lstTok(i)(0)) OrElse lstTok(i)(0) = "_"c) Then
                    i = intNext
                Else
                    Return i
                End If
            Loop
        End Function

        ''' <summary>Jet's IIf(a, b, c) as a CASE expression, innermost calls included.</summary>
        Private Shared Sub ReplaceIIf(ByVal lstTok As Global.System.Collections.Generic.List(Of String))
            Dim i As Integer = 0
            Do While i < lstTok.Count
                Dim intOpen As Integer = NextToken(lstTok, i + 1)
                If IsWord(lstTok(i), "IIf") AndAlso intOpen < lstTok.Count AndAlso lstTok(intOpen) = "(" Then
                    Dim lstArgs As New Global.System.Collections.Generic.List(Of String)
                    Dim intDepth As Integer = 0
                    Dim intStart As Integer = intOpen + 1
                    Dim j As Integer
                    For j = intOpen To lstTok.Count - 1
                        If lstTok(j) = "(" Then intDepth += 1
                        If lstTok(j) = ")" Then intDepth -= 1
                        If (intDepth = 1 AndAlso lstTok(j) = ",") OrElse intDepth = 0 Then
                            lstArgs.Add(String.Concat(lstTok.GetRange(intStart, j - intStart)).Trim())
                            intStart = j + 1
                        End If
                        If intDepth = 0 Then Exit For
                    Next
                    If lstArgs.Count <> 3 Then Throw New ArgumentException("Wrong number of arguments used with function in query expression 'IIf'.")
                    lstTok.RemoveRange(i, j - i + 1)
                    lstTok.Insert(i, "(CASE WHEN " & lstArgs(0) & " THEN " & lstArgs(1) & " ELSE " & lstArgs(2) & " END)")
                    ' The arguments may hold IIf calls too: tokenize the new text and go on inside it.
                    Dim lstInner As Global.System.Collections.Generic.List(Of String) = Tokenize(lstTok(i))
                    lstTok.RemoveAt(i)
                    lstTok.InsertRange(i, lstInner)
                End If
                i += 1
            Loop
        End Sub

        ''' <summary>Tokens: runs of blanks (as one " "), 'text', "text", [name], #date#, words/numbers, operators.</summary>
        Private Shared Function Tokenize(ByVal strSql As String) As Global.System.Collections.Generic.List(Of String)
            Dim lstTok As New Global.System.Collections.Generic.List(Of String)
            Dim n As Integer = strSql.Length
            Dim i As Integer = 0
            Do While i < n
                Dim chrHead As Char = strSql(i)
                Dim j As Integer = i + 1
                If Char.IsWhiteSpace(chrHead) Then
                    Do While j < n AndAlso Char.IsWhiteSpace(strSql(j))
                        j += 1
                    Loop
                    lstTok.Add(" ")
                    i = j
                    Continue Do
                ElseIf chrHead = "'"c OrElse chrHead = """"c Then
                    Do While j < n
                        If strSql(j) = chrHead Then
                            If j + 1 < n AndAlso strSql(j + 1) = chrHead Then
                                j += 1
                            Else
                                Exit Do
                            End If
                        End If
                        j += 1
                    Loop
                    j = Math.Min(j + 1, n)
                ElseIf chrHead = "["c Then
                    Do While j < n AndAlso strSql(j) <> "]"c
                        j += 1
                    Loop
                    j = Math.Min(j + 1, n)
                ElseIf chrHead = "#"c AndAlso strSql.IndexOf("#"c, j) > 0 Then
                    j = strSql.IndexOf("#"c, j) + 1
                ElseIf Char.IsLetterOrDigit(chrHead) OrElse chrHead = "_"c OrElse chrHead = "@"c Then
                    Do While j < n AndAlso (Char.IsLetterOrDigit(strSql(j)) OrElse strSql(j) = "_"c OrElse (strSql(j) = "."c AndAlso Char.IsDigit(chrHead)))
                        j += 1
                    Loop
                ElseIf (chrHead = "<"c OrElse chrHead = ">"c OrElse chrHead = "!"c) AndAlso j < n AndAlso (strSql(j) = "="c OrElse strSql(j) = ">"c) Then
                    j += 1
                End If
                lstTok.Add(strSql.Substring(i, j - i))
                i = j
            Loop
            Return lstTok
        End Function

        Private Shared Function NextToken(ByVal lstTok As Global.System.Collections.Generic.List(Of String), ByVal intFrom As Integer) As Integer
            Do While intFrom < lstTok.Count AndAlso lstTok(intFrom) = " "
                intFrom += 1
            Loop
            Return intFrom
        End Function

        Private Shared Function IsWord(ByVal strTok As String, ByVal strWord As String) As Boolean
            Return String.Compare(strTok, strWord, StringComparison.OrdinalIgnoreCase) = 0
        End Function

        Private Shared Function Unbracket(ByVal strName As String) As String
            If strName.StartsWith("[") AndAlso strName.EndsWith("]") Then Return strName.Substring(1, strName.Length - 2)
            If strName.StartsWith("""") AndAlso strName.EndsWith("""") AndAlso strName.Length > 1 Then Return strName.Substring(1, strName.Length - 2)
            Return strName
        End Function

        Friend Shared Function Quote(ByVal strName As String) As String
            Return """" & strName.Replace("""", """""") & """"
        End Function

        ''' <summary>The path of a [;database=path] token.</summary>
        Private Shared Function DatabaseOption(ByVal strTok As String) As String
            Dim strItem As String
            For Each strItem In strTok.Substring(1, strTok.Length - 2).Split(";"c)
                Dim intEq As Integer = strItem.IndexOf("="c)
                If intEq > 0 AndAlso IsWord(strItem.Substring(0, intEq).Trim(), "database") Then Return strItem.Substring(intEq + 1).Trim()
            Next
            Throw New ArgumentException("No database path in " & strTok)
        End Function

        Private Shared Function IsoDate(ByVal strDate As String) As String
            Dim dtValue As Date
            If Date.TryParse(strDate, Global.System.Globalization.CultureInfo.InvariantCulture, Global.System.Globalization.DateTimeStyles.AllowWhiteSpaces, dtValue) OrElse _
               Date.TryParse(strDate, Global.System.Globalization.CultureInfo.CurrentCulture, Global.System.Globalization.DateTimeStyles.AllowWhiteSpaces, dtValue) Then
                ' Jet stores a time-only literal such as #10:00# on its zero date, 30 December
                ' 1899. Date.TryParse fills in today's date instead, so the stub writes the
                ' current day with that time.
                Return dtValue.ToString("yyyy-MM-dd HH:mm:ss", Global.System.Globalization.CultureInfo.InvariantCulture)
            End If
            Throw New ArgumentException("Syntax error in date in query expression '#" & strDate & "#'.")
        End Function

        ''' <summary>A 'text' token; one in the current culture's full date and time form as ISO text.</summary>
        Private Shared Function DateText(ByVal strTok As String) As String
            If strTok.Length < 12 OrElse strTok.IndexOf(":"c) < 0 Then Return strTok
            Dim strText As String = strTok.Substring(1, strTok.Length - 2)
            Dim dtValue As Date
            Dim culCurrent As Global.System.Globalization.CultureInfo = Global.System.Globalization.CultureInfo.CurrentCulture
            If Date.TryParseExact(strText, culCurrent.DateTimeFormat.GetAllDateTimePatterns("G"c), culCurrent, Global.System.Globalization.DateTimeStyles.None, dtValue) Then
                Return "'" & dtValue.ToString("yyyy-MM-dd HH:mm:ss", Global.System.Globalization.CultureInfo.InvariantCulture) & "'"
            End If
            Return strTok
        End Function

        ''' <summary>
        ''' The SQLite declared type for a Jet type name (Jet DDL names and the declared names this
        ''' returns alike). A Jet INTEGER is a Long, SHORT/SMALLINT the 16-bit Integer.
        ''' </summary>
        Friend Shared Function JetType(ByVal strName As String, ByVal strSize As String) As String
            Select Case Unbracket(strName).ToUpperInvariant()
                Case "TEXT", "VARCHAR", "CHAR", "CHARACTER", "STRING", "ALPHANUMERIC", "NVARCHAR", "NCHAR"
                    If strSize = "" Then Return "TEXT"
                    ' SQLite accepts TEXT(n) but does not enforce the size, so a longer value is
                    ' stored whole. Jet rejects a value that is longer than the field's size.
                    Return "TEXT(" & strSize & ")"
                Case "MEMO", "LONGTEXT", "LONGCHAR", "NOTE", "NTEXT"
                    Return "TEXT"
                Case "BYTE", "TINYINT", "INTEGER1"
                    Return "TINYINT"
                Case "SHORT", "SMALLINT", "INTEGER2"
                    Return "SMALLINT"
                ' Jet numbers a COUNTER or AUTOINCREMENT column by itself, including the rows
                ' already in the table when the column is added. Here such a column becomes a
                ' plain INTEGER, which gets no automatic numbers and is left empty for existing
                ' rows.
                Case "LONG", "INT", "INTEGER", "INTEGER4", "COUNTER", "AUTOINCREMENT"
                    Return "INTEGER"
                Case "SINGLE", "REAL", "FLOAT4", "IEEESINGLE"
                    Return "REAL"
                Case "DOUBLE", "FLOAT", "FLOAT8", "NUMBER", "IEEEDOUBLE"
                    Return "DOUBLE"
                Case "CURRENCY", "MONEY"
                    Return "CURRENCY"
                Case "DECIMAL", "NUMERIC", "DEC"
                    Return "DECIMAL"
                Case "YESNO", "BIT", "LOGICAL", "LOGICAL1", "BOOLEAN"
                    Return "BIT"
                Case "DATETIME", "DATE", "TIME", "TIMESTAMP"
                    Return "DATETIME"
                Case "BINARY", "VARBINARY", "LONGBINARY", "OLEOBJECT", "IMAGE", "GENERAL", "BLOB"
                    Return "BLOB"
            End Select
            Throw New ArgumentException("Syntax error in field definition: " & strName)
        End Function

        ''' <summary>The .NET type Jet gives a column of this declared type; Nothing for an expression.</summary>
        Friend Shared Function FieldType(ByVal strDeclared As String) As Type
            If String.IsNullOrEmpty(strDeclared) Then Return Nothing
            Dim strName As String = strDeclared.Split("("c, " "c)(0)
            Dim strType As String
            Try
                strType = JetType(strName, "")
            Catch ex As ArgumentException
                Return Nothing
            End Try
            Select Case strType
                Case "TEXT" : Return GetType(String)
                Case "TINYINT" : Return GetType(Byte)
                Case "SMALLINT" : Return GetType(Short)
                Case "INTEGER" : Return GetType(Integer)
                Case "REAL" : Return GetType(Single)
                Case "DOUBLE" : Return GetType(Double)
                Case "CURRENCY", "DECIMAL" : Return GetType(Decimal)
                Case "BIT" : Return GetType(Boolean)
                Case "DATETIME" : Return GetType(Date)
                Case Else : Return GetType(Byte())
            End Select
        End Function

        ''' <summary>A value read from SQLite as the given type; left as it is where it does not convert.</summary>
        Friend Shared Function FieldValue(ByVal objValue As Object, ByVal typField As Type) As Object
            If objValue Is Nothing OrElse TypeOf objValue Is DBNull Then Return DBNull.Value
            If typField Is Nothing Then
                If TypeOf objValue Is Long AndAlso CLng(objValue) >= Integer.MinValue AndAlso CLng(objValue) <= Integer.MaxValue Then Return CInt(objValue)
                Return objValue
            End If
            If objValue.GetType() Is typField Then Return objValue
            Try
                If typField Is GetType(Boolean) Then
                    If TypeOf objValue Is String Then Return CBool(objValue)
                    Return Convert.ToDouble(objValue) <> 0
                ElseIf typField Is GetType(Date) Then
                    Dim dtValue As Date
                    If Date.TryParse(CStr(objValue), Global.System.Globalization.CultureInfo.InvariantCulture, Global.System.Globalization.DateTimeStyles.None, dtValue) OrElse _
                       Date.TryParse(CStr(objValue), Global.System.Globalization.CultureInfo.CurrentCulture, Global.System.Globalization.DateTimeStyles.None, dtValue) Then
                        Return dtValue
                    End If
                    Return objValue
                ElseIf typField Is GetType(String) Then
                    Return Convert.ToString(objValue, Global.System.Globalization.CultureInfo.InvariantCulture)
                End If
                Return Convert.ChangeType(objValue, typField, Global.System.Globalization.CultureInfo.InvariantCulture)
            Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
                Return objValue
            End Try
        End Function

        ''' <summary>A parameter value as Jet would store it: True as -1, dates as ISO text.</summary>
        Friend Shared Function ParameterValue(ByVal objValue As Object) As Object
            If objValue Is Nothing Then Return DBNull.Value
            If TypeOf objValue Is Boolean Then Return If(CBool(objValue), -1L, 0L)
            If TypeOf objValue Is Date Then Return CDate(objValue).ToString("yyyy-MM-dd HH:mm:ss", Global.System.Globalization.CultureInfo.InvariantCulture)
            ' Jet keeps Currency and Decimal values exact. A Double holds only about 15 to 17
            ' significant digits, so a Decimal with more digits reaches SQLite rounded.
            If TypeOf objValue Is Single OrElse TypeOf objValue Is Decimal Then Return CDbl(objValue)
            If TypeOf objValue Is Char Then Return objValue.ToString()
            Return objValue
        End Function

        ''' <summary>
        ''' The file for an .mdb path: backslashes as slashes, and where the name differs only in case,
        ''' the file that is there (SQLite opens files itself, outside Mono's path mapping).
        ''' </summary>
        Friend Shared Function ResolvePath(ByVal strPath As String) As String
            Dim strFile As String = strPath.Trim().Replace("\"c, "/"c)
            If strFile <> "" AndAlso Not IO.File.Exists(strFile) Then
                Dim strFound As String = If(strFile.StartsWith("/"), "/", "")
                Dim strPart As String
                For Each strPart In strFile.Split(New Char() {"/"c}, StringSplitOptions.RemoveEmptyEntries)
                    Dim strNext As String = IO.Path.Combine(If(strFound = "", ".", strFound), strPart)
                    If Not IO.File.Exists(strNext) AndAlso Not IO.Directory.Exists(strNext) AndAlso IO.Directory.Exists(If(strFound = "", ".", strFound)) Then
                        Dim strEntry As String
                        For Each strEntry In IO.Directory.GetFileSystemEntries(If(strFound = "", ".", strFound))
                            If String.Compare(IO.Path.GetFileName(strEntry), strPart, StringComparison.OrdinalIgnoreCase) = 0 Then strNext = strEntry
                        Next
                    End If
                    strFound = strNext
                Next
                strFile = strFound
            End If
            If strFile = "" OrElse Not IO.File.Exists(strFile) Then Throw New IO.FileNotFoundException("Could not find file '" & strPath & "'.", strPath)
            Return IO.Path.GetFullPath(strFile)
        End Function

        ''' <summary>CREATE TABLE for strTable with the column definitions of strSchema.strSource.</summary>
        Friend Shared Function CopyTableDefinition(ByVal cnSqlite As Global.Mono.Data.Sqlite.SqliteConnection, ByVal strSchema As String, _
                                                   ByVal strSource As String, ByVal strTable As String) As String
            Dim objCreate As Object
            Using cmdSqlite As Global.Mono.Data.Sqlite.SqliteCommand = cnSqlite.CreateCommand()
                cmdSqlite.CommandText = "SELECT sql FROM " & Quote(strSchema) & ".sqlite_master WHERE type='table' AND name=@name COLLATE NOCASE"
                cmdSqlite.Parameters.Add(New Global.Mono.Data.Sqlite.SqliteParameter("@name", strSource))
                objCreate = cmdSqlite.ExecuteScalar()
            End Using
            If objCreate Is Nothing OrElse TypeOf objCreate Is DBNull Then
                Throw New InvalidOperationException("The input table or query '" & strSource & "' was not found.")
            End If
            Dim strCreate As String = CStr(objCreate)
            ' The whole column list of the source's CREATE TABLE is copied, along with its PRIMARY
            ' KEY, NOT NULL and DEFAULT clauses. Jet's SELECT INTO makes a new table that does not
            ' take the source's primary key.
            Return "CREATE TABLE " & Quote(strTable) & " " & strCreate.Substring(strCreate.IndexOf("("c))
        End Function

        ''' <summary>SQLite can't change a column's type: the table is built again with the new type.</summary>
        Friend Shared Sub AlterColumn(ByVal cnSqlite As Global.Mono.Data.Sqlite.SqliteConnection, ByVal strTable As String, _
                                      ByVal strColumn As String, ByVal strType As String)
            Dim lstDefs As New Global.System.Collections.Generic.List(Of String)
            Dim lstKeys As New Global.System.Collections.Generic.List(Of String)
            Dim blnFound As Boolean = False
            Using cmdSqlite As Global.Mono.Data.Sqlite.SqliteCommand = cnSqlite.CreateCommand()
                cmdSqlite.CommandText = "PRAGMA table_info(" & Quote(strTable) & ")"
                Using rdInfo As Global.Mono.Data.Sqlite.SqliteDataReader = cmdSqlite.ExecuteReader()
                    Do While rdInfo.Read()
                        Dim strName As String = CStr(rdInfo("name"))
                        Dim strDef As String = Quote(strName) & " "
                        If String.Compare(strName, strColumn, StringComparison.OrdinalIgnoreCase) = 0 Then
                            strDef &= strType
                            blnFound = True
                        Else
                            strDef &= CStr(rdInfo("type"))
                        End If
                        If Convert.ToInt64(rdInfo("notnull")) <> 0 Then strDef &= " NOT NULL"
                        If Not TypeOf rdInfo("dflt_value") Is DBNull Then strDef &= " DEFAULT " & CStr(rdInfo("dflt_value"))
                        If Convert.ToInt64(rdInfo("pk")) <> 0 Then lstKeys.Add(Quote(strName))
                        lstDefs.Add(strDef)
                    Loop
                End Using
            End Using
            If Not blnFound Then Throw New InvalidOperationException("Field '" & strColumn & "' not found in '" & strTable & "'.")
            If lstKeys.Count > 0 Then lstDefs.Add("PRIMARY KEY (" & String.Join(", ", lstKeys.ToArray()) & ")")

            Dim strTemp As String = Quote("jet_alter_" & strTable)
            Dim strSql As String
            Using cmdSqlite As Global.Mono.Data.Sqlite.SqliteCommand = cnSqlite.CreateCommand()
                cmdSqlite.CommandText = "BEGIN"
                cmdSqlite.ExecuteNonQuery()
                Try
                    ' DROP TABLE removes the table's indexes and triggers in SQLite, and the
                    ' rebuilt table gets only the columns, NOT NULL, DEFAULT and primary key read
                    ' from table_info. Jet's ALTER COLUMN keeps the table's other indexes.
                    For Each strSql In New String() { _
                        "CREATE TABLE " & strTemp & " (" & String.Join(", ", lstDefs.ToArray()) & ")", _
                        "INSERT INTO " & strTemp & " SELECT * FROM " & Quote(strTable), _
                        "DROP TABLE " & Quote(strTable), _
                        "ALTER TABLE " & strTemp & " RENAME TO " & Quote(strTable), _
                        "COMMIT"}
                        cmdSqlite.CommandText = strSql
                        cmdSqlite.ExecuteNonQuery()
                    Next
                Catch
                    cmdSqlite.CommandText = "ROLLBACK"
                    cmdSqlite.ExecuteNonQuery()
                    Throw
                End Try
            End Using
        End Sub

    End Class

End Namespace
