' Keeps the project database's schema up to date through the shared gcmd command and gcnDatabase
' connection. FieldsAdd adds a column only after a select on the table shows no column of that
' name, and can then fill every existing row with a fixed starting value. TblCheck looks a table
' name up in the OLE DB schema. TblImport copies a whole table, structure and rows, out of
' EFanPlanOriginal.mdb in the master folder.
Option Strict Off
Option Explicit On

''' <summary>
''' 003's project-database schema helpers (FieldsAdd, TblCheck, TblImport), kept apart from the rest of
''' basFieldUpdate so that 002 can build them with 010's ChkDBTable_Notes (010 has its own copies).
''' </summary>
Partial Module basFieldUpdate

    ''' <summary>
    ''' The column check compares names with =, which is case-sensitive under VB's default binary
    ''' comparison. An intSw other than 1, 2, 3 or 9 runs no UPDATE after the ALTER.
    ''' </summary>
    Public Sub FieldsAdd(ByRef strTable As String, ByRef strField As String, _
                         ByRef strType As String, ByRef intSw As Short)

        Dim blnFlag As Short
        Dim i As Short

        ' Only the reader's column names are used and no row is read, so an empty table is checked
        ' the same way.
        gcmd.CommandText = "select * from " & strTable
        gdbRD = gcmd.ExecuteReader
        blnFlag = 0
        For i = 0 To gdbRD.FieldCount - 1
            If gdbRD.GetName(i) = strField Then
                blnFlag = 1
                Exit For
            End If
        Next
        gdbRD.Close()

        ' The ALTER runs only when the column is absent. A repeat call with the same field
        ' therefore changes nothing, and the starting value never overwrites existing data.
        If blnFlag = 0 Then

            gcmd.CommandText = "ALTER TABLE " & strTable & " ADD " & strField & " " & strType
            gcmd.ExecuteNonQuery()
            If intSw = 1 Then '初期値=0
                gcmd.CommandText = "UPDATE " & strTable & " set " & strField & "=0"
                gcmd.ExecuteNonQuery()
            End If
            If intSw = 2 Then '初期値=1
                gcmd.CommandText = "UPDATE " & strTable & " set " & strField & "=1"
                gcmd.ExecuteNonQuery()
            End If
            If intSw = 3 Then '初期値=2
                gcmd.CommandText = "UPDATE " & strTable & " set " & strField & "=2"
                gcmd.ExecuteNonQuery()
            End If
            If intSw = 9 Then '初期値=9
                gcmd.CommandText = "UPDATE " & strTable & " set " & strField & "=9"
                gcmd.ExecuteNonQuery()
            End If


        End If


    End Sub

    Public Function TblCheck(ByVal strTableName As String) As Boolean

        Dim Tbls As DataTable
        Dim Row As DataRow

        'デフォルト値
        TblCheck = False

        Tbls = gcnDatabase.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, _
                        New Object() {Nothing, Nothing, Nothing, "TABLE"})
        'テーブルの数の分ループ
        For Each Row In Tbls.Rows
            ' Row(2) is the TABLE_NAME column of the Tables schema rowset. The "TABLE" restriction
            ' leaves out views and system tables, and the match is case-sensitive.
            If strTableName = Row(2) Then
                TblCheck = True
                Exit For
            End If
        Next

    End Function

    Public Function TblImport(ByVal strTableName As String) As Boolean
        On Error GoTo TblImport_ERR

        Dim sngFlg As Short
        Dim strTable As String
        sngFlg = 1

        '新規ファイルコピー
        strTable = "[;database=" & gIni.strMstaFolder & "\EFanPlanOriginal.mdb]."
        ' The [;database=path]. prefix names a table inside another Jet file, so SELECT INTO
        ' creates strTableName here with the original's columns and rows. Any failure, such as the
        ' table already existing here or the original file missing, jumps to the handler and
        ' returns False.
        gcmd.CommandText = "select * into " & strTableName & " from " & strTable & strTableName
        gcmd.ExecuteNonQuery()

        TblImport = True

        On Error GoTo 0  'ｴﾗー発生を戻す
        Exit Function

TblImport_ERR:

        On Error Resume Next  'エラーが発生してもそのまま進む
        TblImport = False
        On Error GoTo 0

    End Function

End Module
