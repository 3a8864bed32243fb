' Moves header, form and remark settings out of line-based .DAT files into Access tables, and
' makes sure those tables exist in the working database. MstHead_Chk works on the user folder: it
' ensures a copy of MstHeadDB.mdb is there, opens it through MstHead_Open, writes each .DAT file
' it finds into tbl_FORM, tbl_Head or tbl_Bikou, closes the connection and renames the file to a
' _Bak name so it is not read again. DataHead_Chk first uses TblCheckHead and TblImportHead to
' copy any of the three tables missing from gcnDatabase out of MstHeadDB.mdb. It then does the
' same file-to-table work for files under the work folder of the current L_W.KanriNo, writing
' through gcnDatabase. Each write checks for an existing row, inserts the key row when none is
' found, then updates it with positional ? parameters. gcnMstHeadDatabase and gdbRDHead are
' module-wide and reused by every block, so each MstHead_Open must be followed by a Close before
' the next one.
Option Strict Off
Option Explicit On

Module basMituHead
	
	''' <summary>
	''' File name of the header database that MstHead_Chk copies from gIni.strMstaFolder into
	''' gIni.strUserFolder; MstHead_Open and TblImportHead write the same name literally, so
	''' renaming it means changing all three places.
	''' </summary>
	Public Const gcstrMstHead As String = "MstHeadDB.mdb"
	
	''' <summary>
	''' Shared connection to the user-folder MstHeadDB.mdb. MstHead_Open sets its connection string
	''' and opens it, and each block that opened it closes it again, because changing the string or
	''' opening an already open connection throws.
	''' </summary>
	Public gcnMstHeadDatabase As New OleDb.OleDbConnection 'ADO ã‚³ãƒã‚¯ã‚·ãƒ§ãƒ³
	''' <summary>
	''' Shared reader reused by every row-existence check; each check closes it straight after
	''' reading HasRows, since the INSERT or UPDATE that follows runs on the same connection and a
	''' connection with an open reader refuses other commands.
	''' </summary>
	Public gdbRDHead As OleDb.OleDbDataReader

	Private Const mciD_BASHO_0 As Short = 0
	Private Const mciD_BASHO_1 As Short = 1
	Private Const mciD_UNCHIN_0 As Short = 2
	Private Const mciD_UNCHIN_1 As Short = 3
	Private Const mciD_KIGEN As Short = 4
	Private Const mciD_JOKEN_0 As Short = 5
	Private Const mciD_JOKEN_1 As Short = 6

    '---------------------------------
    '   å‚™è€ƒè¨­å®šç”¨å®šæ•°
    '---------------------------------
    Public Const mciD_BIKOU_0 As Short = 0
    ''' <summary>
    ''' Together with mciD_BIKOU_0, these values 0 to 8 span the nine remark slots read per pattern
    ''' file; adding one gives RecNo 1 to 9 in tbl_Bikou.
    ''' </summary>
    Public Const mciD_BIKOU_1 As Short = 1
    Public Const mciD_BIKOU_2 As Short = 2
    Public Const mciD_BIKOU_3 As Short = 3
    Public Const mciD_BIKOU_4 As Short = 4
    Public Const mciD_BIKOU_5 As Short = 5
    Public Const mciD_BIKOU_6 As Short = 6
    Public Const mciD_BIKOU_7 As Short = 7
    Public Const mciD_BIKOU_8 As Short = 8


    ''' <summary>
    ''' Each .DAT block runs only while its file exists and ends by renaming it, so a second call
    ''' finds nothing to migrate and leaves the database as it is. Blocks run in a fixed order,
    ''' SYO_FORM, MSTHEAD, then MSTHEAD_1 to MSTHEAD_3, and each opens and closes gcnMstHeadDatabase
    ''' on its own.
    ''' </summary>
    Public Sub MstHead_Chk()

        Dim strPath As String = ""
        Dim strOldPath As String = ""

        Dim cntMitu As Short

        Dim strValue() As String
        Dim nf As Short
        Dim stReadLine As String = ""

        ' Nine slots hold up to nine lines; each block blanks the slots it uses before reading, so
        ' lines left from an earlier, longer file never carry into a shorter one.
        Dim strBikou() As String = {"", "", "", "", "", "", "", "", ""}

        '------------------------------
        '   ãƒ¦ãƒ¼ã‚¶ãƒ¼ãƒ•ã‚©ãƒ«ãƒ€ã‚»ãƒƒãƒˆ
        '------------------------------
        If (My.Computer.FileSystem.DirectoryExists(gIni.strUserFolder) = False) Then
            ' The user folder must exist before the database copy below can be written into it.
            My.Computer.FileSystem.CreateDirectory(gIni.strUserFolder)
        End If

        ' Here strOldPath is the destination of the header database in the user folder.
        strOldPath = gIni.strUserFolder & "\" & gcstrMstHead
        '------------------------------
        '   MstHeadDB.mdb
        ' ãƒ¦ãƒ¼ã‚¶ãƒ¼å‚™è€ƒãƒ•ã‚¡ã‚¤ãƒ« å­˜åœ¨ãƒã‚§ãƒƒã‚¯ã‚’è¡Œã†
        ' ã‚ã‚Œã°ã€ãƒ•ã‚¡ã‚¤ãƒ«ã‚’ã‚³ãƒ”ãƒ¼
        '------------------------------
        If (My.Computer.FileSystem.FileExists(strOldPath) = False) Then
            ' The master copy is brought over only when the user copy is missing, so changes
            ' already made to the user database are kept. No error handler is active yet, so a
            ' missing master file stops the procedure with an exception here.
            strPath = gIni.strMstaFolder & "\" & gcstrMstHead
            My.Computer.FileSystem.CopyFile(strPath, strOldPath, True)
        End If

        ' SYO_FORM.DAT is handled first; only its first line is used, read as comma-separated
        ' fields.
        strPath = gIni.strUserFolder & "\SYO_FORM.DAT"
        If (My.Computer.FileSystem.FileExists(strPath) = True) Then
            '------------------------------
            '   SYO_FORM.DAT
            '------------------------------
            nf = FreeFile()
            FileOpen(nf, strPath, OpenMode.Input, OpenAccess.Read, OpenShare.LockReadWrite, 256)
            ' On an empty file stReadLine stays empty, Split returns one empty element with upper
            ' bound 0, and all three values below keep their defaults.
            If (EOF(nf) = False) Then stReadLine = LineInput(nf)
            strValue = stReadLine.Split(CChar(","))
            FileClose(nf)

            Dim OldNouki_Sw As Short    'æ—§ ç´æœŸåŒºåˆ†ã‚¹ã‚¤ãƒƒãƒ
            Dim OldKaisyaCode As String 'æ—§ æ‡‰å‹Ÿä¼æ¥­ã‚³ãƒ¼ãƒ‰
            Dim OldSelect_Pat_No As Short

            ' Defaults for missing fields: Nouki_Sw 0, Kaisya_Code empty, Select_Pat_No 1. Field 0
            ' of the line is never used.
            OldNouki_Sw = 0
            OldKaisyaCode = ""
            OldSelect_Pat_No = 1

            ' Example: the line "x,1,K01,2" splits into four fields with upper bound 3, giving
            ' Nouki_Sw 1, Kaisya_Code "K01" and Select_Pat_No 2; the line "x,1" sets only Nouki_Sw
            ' and leaves the other two at their defaults.
            If (strValue.GetUpperBound(0) >= 1) Then
                OldNouki_Sw = CIntSafty(strValue(1))        ' Nouki_Sw
            End If
            If (strValue.GetUpperBound(0) >= 2) Then
                OldKaisyaCode = Trim(strValue(2))           ' Kaisya_Code
            End If
            If (strValue.GetUpperBound(0) >= 3) Then
                OldSelect_Pat_No = CIntSafty(strValue(3))   ' Select_Pat_No
            End If

            '------------------------------
            '   ãƒ¢ãƒ¼ãƒ‰
            '------------------------------
            MstHead_Open()

            '---------------------------------
            '   UPDATE
            '---------------------------------
            Dim cmdSelect As New OleDb.OleDbCommand

            ' The reader is opened only to learn whether tbl_FORM has any row at all, then closed
            ' so the same connection can run the insert and update.
            cmdSelect.Connection = gcnMstHeadDatabase
            cmdSelect.CommandText = "SELECT * FROM tbl_FORM"
            gdbRDHead = cmdSelect.ExecuteReader
            Dim blnHasRows As Boolean = gdbRDHead.HasRows
            gdbRDHead.Close()

            ' An empty table gets one row with Form_Ptn 0, so the UPDATE below, which targets
            ' Form_Ptn=0, has a row to change; if rows exist but none has Form_Ptn 0, the update
            ' changes nothing.
            If (blnHasRows = False) Then
                cmdSelect.CommandText = "INSERT INTO tbl_FORM (Form_Ptn) values(0)"
                cmdSelect.ExecuteNonQuery()
            End If

            ' Numbers are joined straight into the SQL text while the company code goes through a
            ' ? parameter. OleDb binds ? marks by position, not by name, so AddWithValue calls
            ' must stay in the same order as the ? marks.
            cmdSelect.CommandText = "UPDATE tbl_FORM SET Form_Ptn=0"
            cmdSelect.CommandText &= " ,Nouki_Sw=" & CStr(OldNouki_Sw)
            cmdSelect.CommandText &= " ,Kaisya_Code=?"
            cmdSelect.Parameters.AddWithValue("@Kaisya_Code", OldKaisyaCode)
            cmdSelect.CommandText &= " ,Select_Pat_No=" & CStr(OldSelect_Pat_No)
            cmdSelect.CommandText &= " WHERE Form_Ptn=0"

            ' Once executed, this stays in force for the rest of the procedure, later blocks
            ' included: every runtime error is skipped and execution goes on with the next
            ' statement, so a failed update still leads to the close and the rename.
            On Error Resume Next
            cmdSelect.ExecuteNonQuery()

            ' Closing here matters because each later block calls MstHead_Open again on the same
            ' connection object.
            gcnMstHeadDatabase.Close()

            strPath = gIni.strUserFolder & "\SYO_FORM.DAT"
            strOldPath = "SYO_FORM_Bak.DAT"
            ' RenameFile takes a bare new name, so the file stays in the user folder as
            ' SYO_FORM_Bak.DAT and this block is skipped on the next call.
            My.Computer.FileSystem.RenameFile(strPath, strOldPath)
        End If

        '------------------------------
        '   \user
        '   MSTHEAD.DAT ã‚’ãƒ¡ãƒ¢ãƒªãƒ¼ã«è¨­å®š
        '   MSTHEAD.DATå–æ‰±æ—¥ãƒ»ç™ºæ³¨å…ˆãƒ»æ¡ä»¶
        '------------------------------
        strPath = gIni.strUserFolder & "\MSTHEAD.DAT"
        If (My.Computer.FileSystem.FileExists(strPath) = True) Then

            ' Only the seven header slots are blanked; a line missing from the file leaves its
            ' column set to an empty string.
            For cntMitu = 0 To 6
                strBikou(cntMitu) = ""
            Next

            nf = FreeFile()
            FileOpen(nf, strPath, OpenMode.Input, OpenAccess.Read, OpenShare.LockReadWrite, 256)
            ' Reads at most seven lines; if the file is shorter, the loop stops at end of file and
            ' the remaining slots stay empty.
            For cntMitu = 0 To 6
                If (EOF(nf) = False) Then
                    strBikou(cntMitu) = LineInput(nf)
                Else
                    Exit For
                End If
            Next
            FileClose(nf)

            '------------------------------
            '   ãƒ¢ãƒ¼ãƒ‰
            '------------------------------
            MstHead_Open()

            '------------------------------
            '   UPDATE
            '   MSTHEAD.DAT å‚™è€ƒãƒ•ã‚¡ã‚¤ãƒ«ã‚’DBã«æ›¸ãè¾¼ã¿
            '------------------------------
            Dim cmdSelect As New OleDb.OleDbCommand

            cmdSelect.Connection = gcnMstHeadDatabase
            ' Same check, insert and update sequence as for tbl_FORM, keyed on RecNo 1, so the row
            ' with RecNo 1 receives the file's values.
            cmdSelect.CommandText = "SELECT * FROM tbl_Head"
            gdbRDHead = cmdSelect.ExecuteReader
            Dim blnHasRows As Boolean = gdbRDHead.HasRows
            gdbRDHead.Close()

            If (blnHasRows = False) Then
                cmdSelect.CommandText = "INSERT INTO tbl_Head (RecNo) values(1)"
                cmdSelect.ExecuteNonQuery()
            End If

            ' The seven ? marks are filled in order by the seven AddWithValue calls, each value
            ' the trimmed line picked by an mciD_ index; reordering one list without the other
            ' shifts values into the wrong columns.
            cmdSelect.CommandText = "UPDATE tbl_Head SET RecNo=1"
            cmdSelect.CommandText &= " ,BASHO_0=?"    '---ç©è¾¼å ´æ‰€
            cmdSelect.Parameters.AddWithValue("@BASHO_0", Trim(strBikou(mciD_BASHO_0)))
            cmdSelect.CommandText &= " ,BASHO_1=?"
            cmdSelect.Parameters.AddWithValue("@BASHO_1", Trim(strBikou(mciD_BASHO_1)))
            cmdSelect.CommandText &= " ,UNCHIN_0=?"  '---é‹è³ƒ
            cmdSelect.Parameters.AddWithValue("@UNCHIN_0", Trim(strBikou(mciD_UNCHIN_0)))
            cmdSelect.CommandText &= " ,UNCHIN_1=?"
            cmdSelect.Parameters.AddWithValue("@UNCHIN_1", Trim(strBikou(mciD_UNCHIN_1)))
            cmdSelect.CommandText &= " ,KIGEN=?"        '---æ‰¿èªæœŸé™
            cmdSelect.Parameters.AddWithValue("@KIGEN", Trim(strBikou(mciD_KIGEN)))
            cmdSelect.CommandText &= " ,JOKEN_0=?"    '---æ‰€æœ‰æ¨©è­²æ¸¡æ¡ä»¶ï¼””
            cmdSelect.Parameters.AddWithValue("@JOKEN_0", Trim(strBikou(mciD_JOKEN_0)))
            cmdSelect.CommandText &= " ,JOKEN_1=?"    '---æ‰€æœ‰æ¨©è­²æ¸¡æ¡ä»¶ï¼•
            cmdSelect.Parameters.AddWithValue("@JOKEN_1", Trim(strBikou(mciD_JOKEN_1)))
            cmdSelect.CommandText &= " WHERE RecNo=1"

            On Error Resume Next
            cmdSelect.ExecuteNonQuery()

            gcnMstHeadDatabase.Close()

            strPath = gIni.strUserFolder & "\MSTHEAD.DAT"
            strOldPath = "MSTHEAD_Bak.DAT"
            My.Computer.FileSystem.RenameFile(strPath, strOldPath)
        End If

        '------------------------------
        '   \user
        '   MSTHEAD_1.DAT ã‚’ãƒ¡ãƒ¢ãƒªãƒ¼ã«è¨­å®š
        '   å‚™è€ƒãƒ•ã‚¡ã‚¤ãƒ«(1)
        '------------------------------
        strPath = gIni.strUserFolder & "\MSTHEAD_1.DAT"

        If (My.Computer.FileSystem.FileExists(strPath) = True) Then
            ' Pattern remark files carry up to nine lines, one per tbl_Bikou row of the pattern.
            For cntMitu = 0 To 8
                strBikou(cntMitu) = ""
            Next

            nf = FreeFile()
            FileOpen(nf, strPath, OpenMode.Input, OpenAccess.Read, OpenShare.LockReadWrite, 256)
            For cntMitu = 0 To 8
                If (EOF(nf) = False) Then
                    strBikou(cntMitu) = LineInput(nf)
                Else
                    Exit For
                End If
            Next     '   bikou(8)
            FileClose(nf)

            '------------------------------
            '   ãƒ¢ãƒ¼ãƒ‰
            '------------------------------
            MstHead_Open()

            '------------------------------
            '   UPDATE
            '   #(1)MSTHEAD_1.DAT å‚™è€ƒãƒ•ã‚¡ã‚¤ãƒ«ã‚’DBã«æ›¸ãè¾¼ã¿
            '------------------------------
            'DBã®ç™»éŒ²
            Dim cmdSelect As New OleDb.OleDbCommand

            cmdSelect.Connection = gcnMstHeadDatabase

            ' For each of the nine slots: check for the row (Pat_No 1, RecNo slot+1), insert it if
            ' absent, then set its Bikou. Example: the fourth line of MSTHEAD_1.DAT, cntMitu 3,
            ' goes to Pat_No 1, RecNo 4; a missing line writes an empty Bikou.
            For cntMitu = 0 To 8
                cmdSelect.CommandText = "SELECT * FROM tbl_Bikou"
                cmdSelect.CommandText &= " WHERE Pat_No=1"
                cmdSelect.CommandText &= " AND RecNo=" & (cntMitu + 1)
                gdbRDHead = cmdSelect.ExecuteReader
                Dim blnHasRows As Boolean = gdbRDHead.HasRows
                gdbRDHead.Close()

                If (blnHasRows = False) Then
                    cmdSelect.CommandText = "INSERT INTO tbl_Bikou (Pat_No,RecNo) values(1," & (cntMitu + 1) & ")"
                    cmdSelect.ExecuteNonQuery()
                End If

                cmdSelect.CommandText = "UPDATE tbl_Bikou SET Pat_No=1"
                cmdSelect.CommandText &= " ,RecNo=" & (cntMitu + 1)
                cmdSelect.CommandText &= " ,Bikou=?"
                cmdSelect.Parameters.AddWithValue("@Bikou", Trim(strBikou(cntMitu)))
                cmdSelect.CommandText &= " WHERE Pat_No=1 "
                cmdSelect.CommandText &= " AND RecNo=" & (cntMitu + 1)

                On Error Resume Next
                cmdSelect.ExecuteNonQuery()
                ' The command object is reused for all nine rows, so its one parameter must be
                ' cleared; otherwise the next UPDATE would carry two parameters and its single ?
                ' would bind to the first, the previous line's value.
                cmdSelect.Parameters.Clear()
            Next

            gcnMstHeadDatabase.Close()

            strPath = gIni.strUserFolder & "\MSTHEAD_1.DAT"
            strOldPath = "MSTHEAD_1Bak.DAT"
            My.Computer.FileSystem.RenameFile(strPath, strOldPath)
        End If


        '------------------------------
        '   \user
        '   MSTHEAD_2.DAT ã‚’ãƒ¡ãƒ¢ãƒªãƒ¼ã«è¨­å®š
        '   å‚™è€ƒãƒ•ã‚¡ã‚¤ãƒ«(2)
        '------------------------------
        strPath = gIni.strUserFolder & "\MSTHEAD_2.DAT"
        ' MSTHEAD_2.DAT goes through the same steps as MSTHEAD_1.DAT with Pat_No 2: line n goes to
        ' RecNo n, and the file then becomes MSTHEAD_2Bak.DAT.
        If (My.Computer.FileSystem.FileExists(strPath) = True) Then
            For cntMitu = 0 To 8
                strBikou(cntMitu) = ""
            Next

            nf = FreeFile()
            FileOpen(nf, strPath, OpenMode.Input, OpenAccess.Read, OpenShare.LockReadWrite, 256)
            For cntMitu = 0 To 8
                If (EOF(nf) = False) Then
                    strBikou(cntMitu) = LineInput(nf)
                Else
                    Exit For
                End If
            Next     '   bikou(8)
            FileClose(nf)

            '------------------------------
            '   ãƒ¢ãƒ¼ãƒ‰
            '------------------------------
            MstHead_Open()

            '------------------------------
            '   UPDATE
            '   MSTHEAD_2.DAT å‚™è€ƒãƒ•ã‚¡ã‚¤ãƒ«ã‚’DBã«æ›¸ãè¾¼ã¿
            '------------------------------
            Dim cmdSelect As New OleDb.OleDbCommand

            cmdSelect.Connection = gcnMstHeadDatabase

            For cntMitu = 0 To 8
                cmdSelect.CommandText = "SELECT * FROM tbl_Bikou"
                cmdSelect.CommandText &= " WHERE Pat_No=2"
                cmdSelect.CommandText &= " AND RecNo=" & (cntMitu + 1)
                gdbRDHead = cmdSelect.ExecuteReader
                Dim blnHasRows As Boolean = gdbRDHead.HasRows
                gdbRDHead.Close()

                If (blnHasRows = False) Then
                    cmdSelect.CommandText = "INSERT INTO tbl_Bikou (Pat_No,RecNo) values(2," & (cntMitu + 1) & ")"
                    cmdSelect.ExecuteNonQuery()
                End If

                cmdSelect.CommandText = "UPDATE tbl_Bikou SET Pat_No=2"
                cmdSelect.CommandText &= " ,RecNo=" & (cntMitu + 1)
                cmdSelect.CommandText &= " ,Bikou=?"
                cmdSelect.Parameters.AddWithValue("@Bikou", Trim(strBikou(cntMitu)))
                cmdSelect.CommandText &= " WHERE Pat_No=2 "
                cmdSelect.CommandText &= " AND RecNo=" & (cntMitu + 1)

                On Error Resume Next
                cmdSelect.ExecuteNonQuery()
                cmdSelect.Parameters.Clear()
            Next

            gcnMstHeadDatabase.Close()

            strPath = gIni.strUserFolder & "\MSTHEAD_2.DAT"
            strOldPath = "MSTHEAD_2Bak.DAT"
            My.Computer.FileSystem.RenameFile(strPath, strOldPath)
        End If

        '------------------------------
        '   \user
        '   MSTHEAD_3.DAT ã‚’ãƒ¡ãƒ¢ãƒªãƒ¼ã«è¨­å®š
        '   å‚™è€ƒãƒ•ã‚¡ã‚¤ãƒ«(3)
        '------------------------------
        strPath = gIni.strUserFolder & "\MSTHEAD_3.DAT"
        ' MSTHEAD_3.DAT fills pattern 3 the same way and is then renamed to MSTHEAD_3Bak.DAT.
        If (My.Computer.FileSystem.FileExists(strPath) = True) Then
            For cntMitu = 0 To 8
                strBikou(cntMitu) = ""
            Next

            nf = FreeFile()
            FileOpen(nf, strPath, OpenMode.Input, OpenAccess.Read, OpenShare.LockReadWrite, 256)
            For cntMitu = 0 To 8
                If (EOF(nf) = False) Then
                    strBikou(cntMitu) = LineInput(nf)
                Else
                    Exit For
                End If
            Next     '   bikou(8)
            FileClose(nf)

            '------------------------------
            '   ãƒ¢ãƒ¼ãƒ‰
            '------------------------------
            MstHead_Open()

            '------------------------------
            '   UPDATE
            '   MSTHEAD_3.DAT å‚™è€ƒãƒ•ã‚¡ã‚¤ãƒ«ã‚’DBã«æ›¸ãè¾¼ã¿
            '------------------------------
            Dim cmdSelect As New OleDb.OleDbCommand

            cmdSelect.Connection = gcnMstHeadDatabase

            For cntMitu = 0 To 8
                cmdSelect.CommandText = "SELECT * FROM tbl_Bikou"
                cmdSelect.CommandText &= " WHERE Pat_No=3"
                cmdSelect.CommandText &= " AND RecNo=" & (cntMitu + 1)
                gdbRDHead = cmdSelect.ExecuteReader
                Dim blnHasRows As Boolean = gdbRDHead.HasRows
                gdbRDHead.Close()

                If (blnHasRows = False) Then
                    cmdSelect.CommandText = "INSERT INTO tbl_Bikou (Pat_No,RecNo) values(3," & (cntMitu + 1) & ")"
                    cmdSelect.ExecuteNonQuery()
                End If

                cmdSelect.CommandText = "UPDATE tbl_Bikou SET Pat_No=3"
                cmdSelect.CommandText &= " ,RecNo=" & (cntMitu + 1)
                cmdSelect.CommandText &= " ,Bikou=?"
                cmdSelect.Parameters.AddWithValue("@Bikou", Trim(strBikou(cntMitu)))
                cmdSelect.CommandText &= " WHERE Pat_No=3 "
                cmdSelect.CommandText &= " AND RecNo=" & (cntMitu + 1)

                On Error Resume Next
                cmdSelect.ExecuteNonQuery()
                cmdSelect.Parameters.Clear()
            Next

            gcnMstHeadDatabase.Close()

            strPath = gIni.strUserFolder & "\MSTHEAD_3.DAT"
            strOldPath = "MSTHEAD_3Bak.DAT"
            My.Computer.FileSystem.RenameFile(strPath, strOldPath)
        End If

    End Sub

    ''' <summary>
    ''' Points the shared connection at the user-folder MstHeadDB.mdb through the Jet 4.0 OLE DB
    ''' provider and opens it. The connection string can only be set while the connection is closed,
    ''' so calling this twice without a Close in between throws.
    ''' </summary>
    Sub MstHead_Open()

        '------------------------------
        '   MstHeadDB.mdb OPEN
        '------------------------------
        With gcnMstHeadDatabase
            .ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strUserFolder & "\MstHeadDB.mdb"
            .Open()
        End With

    End Sub

    '   ãƒ¢ãƒ¼ãƒ‰
    Public Sub DataHead_Chk()
        '
        '------------------------------
        '   Tableã®ã‚³ãƒ”ãƒ¼
        '       DATAãŒãªã„å ´åˆï¼ˆåˆå›žã®å ´åˆã«ã®ã¿ï¼‰
        '------------------------------

        '   ãƒ¦ãƒ¼ã‚¶ãƒ¼å‚™è€ƒãƒ•ã‚¡ã‚¤ãƒ« å­˜åœ¨ãƒã‚§ãƒƒã‚¯ã‚’è¡Œã†
        '   ã‚ã‚Œã°ã€ãƒ•ã‚¡ã‚¤ãƒ«ã‚’ã‚³ãƒ”ãƒ¼
        '------------------------------
        '------------------------------
        '   MstHeadDB.mdb
        '------------------------------
        Dim strPath As String
        Dim strOldPath As String
        Dim nf As Short
        Dim stReadline As String
        Dim strValue() As String = {"", "", "", "", "", "", "", "", ""}
        Dim stValueLine() As String = {"", "", "", "", "", "", "", "", ""}
        Dim cntMitu As Short
        ' Pattern number for the remark rows written at the end; it stays 1 unless the work-folder
        ' SYO_FORM.DAT supplies a fourth field.
        Dim udFormPtn As Short = 1

        strPath = ""

        ' Each of the three tables is copied from MstHeadDB.mdb into the database behind
        ' gcnDatabase only when TblCheckHead does not find it there, so a table that already
        ' exists is left with its data; the result of TblImportHead is not checked.
        Dim tblName As String
        tblName = "tbl_Head"
        If (TblCheckHead(tblName) = False) Then
            TblImportHead(tblName)
        End If

        tblName = "tbl_FORM"
        If (TblCheckHead(tblName) = False) Then
            TblImportHead(tblName)
        End If

        tblName = "tbl_Bikou"
        If (TblCheckHead(tblName) = False) Then
            TblImportHead(tblName)
        End If

        ' Files are now looked up in the L_W.KanriNo subfolder of the work folder, and the SQL
        ' below runs on gcnDatabase, which this procedure never opens, so it must already be open
        ' on entry.
        strPath = gIni.strWorkFolder & "\" & L_W.KanriNo & "\SYO_FORM.DAT"
        If (My.Computer.FileSystem.FileExists(strPath) = True) Then
            '------------------------------
            '   SYO_FORM.DAT
            '------------------------------
            nf = FreeFile()
            FileOpen(nf, strPath, OpenMode.Input, OpenAccess.Read, OpenShare.LockReadWrite, 256)
            ' The Else branch sets stReadline here because, unlike in MstHead_Chk, it has no
            ' starting value.
            If (EOF(nf) = False) Then stReadline = LineInput(nf) Else stReadline = ""
            strValue = stReadline.Split(CChar(","))
            FileClose(nf)
            Dim OldNouki_Sw As Short    'æ—§ ç´æœŸåŒºåˆ†ã‚¹ã‚¤ãƒƒãƒ
            Dim OldKaisyaCode As String 'æ—§ æ‡‰å‹Ÿä¼æ¥­ã‚³ãƒ¼ãƒ‰
            Dim OldSelect_Pat_No As Short

            OldNouki_Sw = 0
            OldKaisyaCode = ""
            OldSelect_Pat_No = 1

            If (strValue.GetUpperBound(0) >= 1) Then
                OldNouki_Sw = CIntSafty(strValue(1))        ' Nouki_Sw
            End If
            If (strValue.GetUpperBound(0) >= 2) Then
                OldKaisyaCode = Trim(strValue(2))           ' Kaisya_Code
            End If
            If (strValue.GetUpperBound(0) >= 3) Then
                OldSelect_Pat_No = CIntSafty(strValue(3))   ' Select_Pat_No
            End If

            '------------------------------
            '   UPDATE
            '------------------------------
            Dim cmdSelect As New OleDb.OleDbCommand

            ' Same check, insert and update as in MstHead_Chk, applied to tbl_FORM in the database
            ' behind gcnDatabase.
            cmdSelect.Connection = gcnDatabase
            cmdSelect.CommandText = "SELECT * FROM tbl_FORM"
            gdbRDHead = cmdSelect.ExecuteReader
            Dim blnHasRows As Boolean = gdbRDHead.HasRows
            gdbRDHead.Close()

            If (blnHasRows = False) Then
                cmdSelect.CommandText = "INSERT INTO tbl_FORM (Form_Ptn) values(0)"
                cmdSelect.ExecuteNonQuery()
            End If

            cmdSelect.CommandText = "UPDATE tbl_FORM SET Form_Ptn=0"
            cmdSelect.CommandText &= " ,Nouki_Sw=" & CStr(OldNouki_Sw)
            cmdSelect.CommandText &= " ,Kaisya_Code=?"
            cmdSelect.Parameters.AddWithValue("@Kaisya_Code", OldKaisyaCode)
            cmdSelect.CommandText &= " ,Select_Pat_No=" & CStr(OldSelect_Pat_No)
            cmdSelect.CommandText &= " WHERE Form_Ptn=0"

            ' Resume Next holds for the rest of this procedure, covering the udFormPtn assignment
            ' and all later blocks.
            On Error Resume Next
            cmdSelect.ExecuteNonQuery()

            gcnMstHeadDatabase.Close()

            strPath = gIni.strWorkFolder & "\" & L_W.KanriNo & "\SYO_FORM.DAT"
            strOldPath = "SYO_FORM_Bak.DAT"
            My.Computer.FileSystem.RenameFile(strPath, strOldPath)

            ' Takes the fourth field as the pattern for MSTHEAD_BIKOU_E.DAT. Example: the line
            ' "x,0,K01,3" gives udFormPtn 3. With fewer than four fields the index fails, Resume
            ' Next skips this line, and udFormPtn stays 1.
            udFormPtn = CIntSafty(strValue(3))
        End If

        '------------------------------
        '   \work\..\..
        '   MSTHEAD.DAT ã‚’ãƒ¡ãƒ¢ãƒªãƒ¼ã«è¨­å®š
        '   MSTHEAD.DATå–æ‰±æ—¥ãƒ»ç™ºæ³¨å…ˆãƒ»æ¡ä»¶
        '------------------------------
        strPath = gIni.strWorkFolder & "\" & L_W.KanriNo & "\MSTHEAD.DAT"
        ' The work-folder MSTHEAD.DAT maps its seven lines to tbl_Head through literal indexes 0
        ' to 6, the same order the mciD_ constants give in MstHead_Chk.
        If (My.Computer.FileSystem.FileExists(strPath) = True) Then

            For cntMitu = 0 To 6
                stValueLine(cntMitu) = ""
            Next

            nf = FreeFile()
            FileOpen(nf, strPath, OpenMode.Input, OpenAccess.Read, OpenShare.LockReadWrite, 256)
            For cntMitu = 0 To 6
                If (EOF(nf) = False) Then
                    stValueLine(cntMitu) = LineInput(nf)
                Else
                    Exit For
                End If
            Next
            FileClose(nf)

            '------------------------------
            '   ãƒ¢ãƒ¼ãƒ‰
            '------------------------------

            MstHead_Open()

            '------------------------------
            '   UPDATE
            '------------------------------
            Dim cmdSelect As New OleDb.OleDbCommand

            ' The update goes to gcnDatabase; the MstHead_Open call above opens
            ' gcnMstHeadDatabase, which is closed again after the update.
            cmdSelect.Connection = gcnDatabase
            cmdSelect.CommandText = "SELECT * FROM tbl_Head"
            gdbRDHead = cmdSelect.ExecuteReader
            Dim blnHasRows As Boolean = gdbRDHead.HasRows
            gdbRDHead.Close()

            If (blnHasRows = False) Then
                cmdSelect.CommandText = "INSERT INTO tbl_Head (RecNo) values(1)"
                cmdSelect.ExecuteNonQuery()
            End If

            cmdSelect.CommandText = "UPDATE tbl_Head SET RecNo=1"
            cmdSelect.CommandText &= " ,BASHO_0=?"    '---ç©è¾¼å ´æ‰€
            cmdSelect.Parameters.AddWithValue("@BASHO_0", Trim(stValueLine(0)))
            cmdSelect.CommandText &= " ,BASHO_1=?"
            cmdSelect.Parameters.AddWithValue("@BASHO_1", Trim(stValueLine(1)))
            cmdSelect.CommandText &= " ,UNCHIN_0=?"  '---é‹è³ƒ
            cmdSelect.Parameters.AddWithValue("@UNCHIN_0", Trim(stValueLine(2)))
            cmdSelect.CommandText &= " ,UNCHIN_1=?"
            cmdSelect.Parameters.AddWithValue("@UNCHIN_1", Trim(stValueLine(3)))
            cmdSelect.CommandText &= " ,KIGEN=?"        '---æ‰¿èªæœŸé™
            cmdSelect.Parameters.AddWithValue("@KIGEN", Trim(stValueLine(4)))
            cmdSelect.CommandText &= " ,JOKEN_0=?"    '---æ‰€æœ‰æ¨©è­²æ¸¡æ¡ä»¶ï¼””
            cmdSelect.Parameters.AddWithValue("@JOKEN_0", Trim(stValueLine(5)))
            cmdSelect.CommandText &= " ,JOKEN_1=?"    '---æ‰€æœ‰æ¨©è­²æ¸¡æ¡ä»¶ï¼•
            cmdSelect.Parameters.AddWithValue("@JOKEN_1", Trim(stValueLine(6)))
            cmdSelect.CommandText &= " WHERE RecNo=1"

            On Error Resume Next
            cmdSelect.ExecuteNonQuery()

            gcnMstHeadDatabase.Close()

            strPath = gIni.strWorkFolder & "\" & L_W.KanriNo & "\MSTHEAD.DAT"
            strOldPath = "MSTHEAD_Bak.DAT"
            My.Computer.FileSystem.RenameFile(strPath, strOldPath)
        End If

        '------------------------------
        '   \WORK\..\..
        '   MSTHEAD_BIKOU_E.DAT ã‚’ãƒ¡ãƒ¢ãƒªãƒ¼ã«è¨­å®š
        '   å‚™è€ƒãƒ•ã‚¡ã‚¤ãƒ«(1)
        '------------------------------
        strPath = gIni.strWorkFolder & "\" & L_W.KanriNo & "\MSTHEAD_BIKOU_E.DAT"

        ' MSTHEAD_BIKOU_E.DAT lands in the pattern read from SYO_FORM.DAT, so that block has to
        ' run first for udFormPtn to be set.
        If (My.Computer.FileSystem.FileExists(strPath) = True) Then
            For cntMitu = 0 To 8
                stValueLine(cntMitu) = ""
            Next
            nf = FreeFile()
            FileOpen(nf, strPath, OpenMode.Input, OpenAccess.Read, OpenShare.LockReadWrite, 256)
            For cntMitu = 0 To 8
                If (EOF(nf) = False) Then
                    stValueLine(cntMitu) = LineInput(nf)
                Else
                    Exit For
                End If
            Next     '   bikou(8)
            FileClose(nf)

            '------------------------------
            '   ãƒ¢ãƒ¼ãƒ‰
            '------------------------------

            MstHead_Open()

            '------------------------------
            '   UPDATE
            '#(1)MSTHEAD_1.DAT å‚™è€ƒãƒ•ã‚¡ã‚¤ãƒ«ã‚’DBã«æ›¸ãè¾¼ã¿
            '------------------------------
            'DBã®ç™»éŒ²
            Dim cmdSelect As New OleDb.OleDbCommand

            cmdSelect.Connection = gcnDatabase

            For cntMitu = 0 To 8
                cmdSelect.CommandText = "SELECT * FROM tbl_Bikou"
                cmdSelect.CommandText &= " WHERE Pat_No=" & udFormPtn
                cmdSelect.CommandText &= " AND RecNo=" & (cntMitu + 1)
                gdbRDHead = cmdSelect.ExecuteReader
                Dim blnHasRows As Boolean = gdbRDHead.HasRows
                gdbRDHead.Close()

                If (blnHasRows = False) Then
                    cmdSelect.CommandText = "INSERT INTO tbl_Bikou (Pat_No,RecNo) values(" & udFormPtn & "," & (cntMitu + 1) & ")"
                    cmdSelect.ExecuteNonQuery()
                End If

                cmdSelect.CommandText = "UPDATE tbl_Bikou SET Pat_No=" & udFormPtn
                cmdSelect.CommandText &= " ,RecNo=" & (cntMitu + 1)
                cmdSelect.CommandText &= " ,Bikou=?"
                cmdSelect.Parameters.AddWithValue("@Bikou", Trim(stValueLine(cntMitu)))
                cmdSelect.CommandText &= " WHERE Pat_No=" & udFormPtn
                cmdSelect.CommandText &= " AND RecNo=" & (cntMitu + 1)

                On Error Resume Next
                cmdSelect.ExecuteNonQuery()
                ' Cleared for the same reason as in MstHead_Chk: the command is reused and ? binds
                ' by position.
                cmdSelect.Parameters.Clear()

            Next

            gcnMstHeadDatabase.Close()

            strPath = gIni.strWorkFolder & "\" & L_W.KanriNo & "\MSTHEAD_BIKOU_E.DAT"
            strOldPath = "MSTHEAD_BIKOU_EBak.DAT"
            ' Renamed inside the KanriNo folder, so the next call for the same KanriNo skips this
            ' file.
            My.Computer.FileSystem.RenameFile(strPath, strOldPath)
        End If

    End Sub
    'END SUB

    Function TblCheckHead(ByVal strTableName As String) As Boolean
        ' Returns True when gcnDatabase holds a table of type TABLE with this name, else False.
        ' The restriction array is catalog, schema, name, type, so only tables of that type are
        ' listed, and column 2 of each schema row is TABLE_NAME. gcnDatabase must be open, as
        ' reading the schema needs a live connection.
        Dim tDt As DataTable
        Dim tDr As DataRow

        TblCheckHead = False

        tDt = gcnDatabase.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})

        For Each tDr In tDt.Rows()
            If (strTableName = tDr(2)) Then
                TblCheckHead = True
                Exit For
            End If
        Next

    End Function
    'END FUNC

    Function TblImportHead(ByVal strTableName As String) As Boolean
        '   Access DBã¾ã§ã€ã‚¤ãƒ³ãƒãƒ¼ãƒˆã‚‚ã—ãã¯ã‚³ãƒ”ãƒ¼
        '   TblImportAccess(ä¿æŒãƒ†ãƒ¼ãƒ–ãƒ«å)

        On Error GoTo Err_chk

        ' MstHead_Chk runs first so MstHeadDB.mdb exists in the user folder and any waiting
        ' user-folder .DAT files are already written into it before its table is copied. When
        ' DataHead_Chk calls this more than once, the files renamed by the first run make the
        ' later MstHead_Chk calls only check for files.
        MstHead_Chk()

        Dim strDatabase As String   'DBåã€€User,Mst,Data,
        Dim UserPtn As Short        '1=Mst, 2=User, 3=Data
        UserPtn = 1

        ' The Jet form [;database=path]. names a table in another .mdb file, so SELECT ... INTO
        ' creates strTableName in the database behind gcmd and fills it with every row of the same
        ' table in the user-folder MstHeadDB.mdb. SELECT INTO fails when the target table already
        ' exists, so this should only be reached after TblCheckHead reports the table missing.
        strDatabase = "[;database=" & gIni.strUserFolder & "\MstHeadDB.mdb" & "]."
        gcmd.CommandText = "select * into " & strTableName & " from " & strDatabase & strTableName
        gcmd.ExecuteNonQuery()

        TblImportHead = True

        Exit Function

' An error in the copy jumps here and the function returns False; the table then stays missing
' until a later call succeeds.
Err_chk:
        On Error Resume Next
        TblImportHead = False

    End Function

End Module
