''' <summary>
''' Makes sure two tables carry the columns this code needs by checking each table's column list and
''' adding any column that is missing. ChkDBTable_Notes passes each table, column, type and fill
''' switch to FieldsAdd2. FieldsAdd2 reads the column names through the shared gcmd command and
''' gdbRD reader, and only when the name is absent runs ALTER TABLE and, depending on the switch,
''' fills the existing rows. Running it again adds nothing for columns that already exist.
''' </summary>
Module basFieldUpdate_Notes

    ' ================================================================================
    '   ノート計画等チェック
    ' ================================================================================
    Public Sub ChkDBTable_Notes()

        '----------------- tblBukken3
        Dim strTable As String = "tblBukken3"
        Dim strField As String = "WebHouse_N1"
        Dim strTYpe As String = "String"
        Call FieldsAdd2(strTable, strField, strTYpe, 0)

        '-----------------
        strTable = "tblBukken3"
        strField = "WebHouse_N2"
        strTYpe = "String"
        Call FieldsAdd2(strTable, strField, strTYpe, 0)

        '-----------------
        strTable = "tblBukken3"
        strField = "CSV_UTF8"
        strTYpe = "Integer"
        ' Switch 1 sets every existing row of the new CSV_UTF8 column to 0; the string columns
        ' pass 0 and are not filled.
        Call FieldsAdd2(strTable, strField, strTYpe, 1)

        '-----------------
        strTable = "tblNots08"

        ' The table name stays tblNots08 for the next four calls; only the field and type change.
        strField = "Dummy_1"
        strTYpe = "String"
        Call FieldsAdd2(strTable, strField, strTYpe, 0)

        strField = "Dummy_2"
        strTYpe = "String"
        Call FieldsAdd2(strTable, strField, strTYpe, 0)

        strField = "WebHouse_N1"
        strTYpe = "String"
        Call FieldsAdd2(strTable, strField, strTYpe, 0)

        strField = "WebHouse_N2"
        strTYpe = "String"
        Call FieldsAdd2(strTable, strField, strTYpe, 0)

        '-----------------
        On Error GoTo 0

    End Sub

    '============================================================================================
    '       テーブルにフィールド追加
    '============================================================================================
    Public Sub FieldsAdd2(ByRef strTable As String, _
                                ByRef strField As String, _
                                ByRef strType As String, _
                                ByRef intSw As Short)

        Dim n As Short
        Dim intF As Short

        ' Only the field names from the reader's schema are used; no rows are read before it
        ' closes.
        gcmd.CommandText = "select * from " & strTable
        gdbRD = gcmd.ExecuteReader
        intF = 0
        For n = 0 To gdbRD.FieldCount - 1
            If gdbRD.GetName(n) = strField Then
                intF = 1
                Exit For
            End If
        Next
        ' The reader is closed before gcmd is reused for the ALTER TABLE and UPDATE commands.
        gdbRD.Close()

        '追加
        If intF = 0 Then
            gcmd.CommandText = "ALTER TABLE " & strTable & " ADD " & strField & " " & strType
            gcmd.ExecuteNonQuery()

            ' For example, intSw 1 writes 0 and intSw 2 writes 1 into the new column; any other
            ' value leaves the new column unfilled.
            If intSw = 1 Then
                gcmd.CommandText = "UPDATE " & strTable & " set " & strField & "=0"
                gcmd.ExecuteNonQuery()
            End If
            If intSw = 2 Then
                gcmd.CommandText = "UPDATE " & strTable & " set " & strField & "=1"
                gcmd.ExecuteNonQuery()
            End If

        End If
        Exit Sub

    End Sub

End Module
