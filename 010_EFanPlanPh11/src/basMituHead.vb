' Moves estimate header, form and remark settings from legacy line-based .DAT text files into
' Access tables, then renames each .DAT file to a Bak name so the move happens once. MstHead_Chk
' works on the per-user MstHeadDB.mdb, copying it from the master folder when missing and reaching
' it through the shared gcnMstHeadDatabase connection that MstHead_Open opens. DataHead_Chk does
' the same for one job's folder, chosen by L_W.KanriNo, but writes into gcnDatabase; before that
' it uses TblCheckHead to see whether tbl_Head, tbl_FORM and tbl_Bikou exist there, and
' TblImportHead copies any missing one from the per-user file. Each migration reads the file,
' closes it, inserts a key row when the lookup finds none, then UPDATEs that row with positional
' parameters.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Module basMituHead
	
    ''' <summary>
    ''' Shared by every block below: each block calls MstHead_Open, runs its commands and closes it
    ''' again, so the connection has to be closed between blocks, since MstHead_Open resets
    ''' ConnectionString and OleDb refuses that on an open connection.
    ''' </summary>
    Public gcnMstHeadDatabase As New OleDb.OleDbConnection
	''' <summary>
	''' Reused for every existence check; each reader is closed right after HasRows is read, because
	''' an OleDb connection cannot run the following INSERT or UPDATE while a reader on it is still
	''' open.
	''' </summary>
	Public gdbRDHead As OleDb.OleDbDataReader 	'DBﾚｺｰﾄﾞｾｯﾄ
	''' <summary>
	''' File name of the per-user database; MstHead_Chk copies it from gIni.strMstaFolder when
	''' missing, and MstHead_Open and TblImportHead build their paths from it.
	''' </summary>
	Public Const gcstrMstHead As String = "MstHeadDB.mdb" '見積ヘッダーマスタ
	
	Const mciD_BASHO_0 As Short = 0
	Const mciD_BASHO_1 As Short = 1
	Const mciD_UNCHIN_0 As Short = 2
	Const mciD_UNCHIN_1 As Short = 3
	Const mciD_KIGEN As Short = 4
	Const mciD_JOKEN_0 As Short = 5
	Const mciD_JOKEN_1 As Short = 6
	
	''' <summary>
	''' Slot numbers 0 to 8 for the nine remark lines; in the remark blocks slot n holds file line
	''' n+1 and becomes the tbl_Bikou row with RecNo n+1.
	''' </summary>
	Public Const mciD_BIKOU_0 As Short = 0
	Public Const mciD_BIKOU_1 As Short = 1
	Public Const mciD_BIKOU_2 As Short = 2
	Public Const mciD_BIKOU_3 As Short = 3
	Public Const mciD_BIKOU_4 As Short = 4
	Public Const mciD_BIKOU_5 As Short = 5
	Public Const mciD_BIKOU_6 As Short = 6
	Public Const mciD_BIKOU_7 As Short = 7
	Public Const mciD_BIKOU_8 As Short = 8
	
    ''' <summary>
    ''' Prepares the per-user database, then folds up to five legacy files into it: SYO_FORM.DAT
    ''' into tbl_FORM, MSTHEAD.DAT into tbl_Head, and MSTHEAD_1 to _3.DAT into tbl_Bikou as patterns
    ''' 1 to 3. Each file is renamed after its block, so a later call finds none of them and only
    ''' the folder and database checks remain.
    ''' </summary>
    Public Sub MstHead_Chk()

        Dim intFF As Short
        Dim strFileName As String = ""
        Dim strChgFileName As String = ""
        Dim strBufData As String
        Dim sngCount As Short
        Dim vMstHead() As String
        Dim vAry() As String

        '--------------------------------
        '　見積ヘッダーマスタチェック
        '--------------------------------

        'ヘッダー項目のデフォルトを格納
        ReDim vMstHead(8)
        ' Nine slots, 0 to 8; slots 7 and 8 have no header constant and are only filled by the
        ' remark blocks, which read nine lines.
        vMstHead(mciD_BASHO_0) = ""
        vMstHead(mciD_BASHO_1) = ""
        vMstHead(mciD_UNCHIN_0) = ""
        vMstHead(mciD_UNCHIN_1) = ""
        vMstHead(mciD_KIGEN) = ""
        vMstHead(mciD_JOKEN_0) = ""
        vMstHead(mciD_JOKEN_1) = ""
        vMstHead(7) = ""
        vMstHead(8) = ""

        strBufData = ""

        'データファイルがない場合 マスターファイルをコピー
        If My.Computer.FileSystem.DirectoryExists(gIni.strUserFolder) = False Then
            ' Creating the folder first lets the CopyFile below and the later renames work on a
            ' fresh profile.
            My.Computer.FileSystem.CreateDirectory(gIni.strUserFolder)
        End If

        strChgFileName = gIni.strUserFolder & "\" & gcstrMstHead
        ' The per-user copy is only made when absent, so later runs keep whatever has already been
        ' written into it.
        If My.Computer.FileSystem.FileExists(strChgFileName) = False Then
            strFileName = gIni.strMstaFolder & "\" & gcstrMstHead
            My.Computer.FileSystem.CopyFile(strFileName, strChgFileName, True)
        End If

        '---------------------------------
        '　マスタ有れば ＤＢへ移行
        '   一度きり (SYO_FORM.DAT)
        '---------------------------------
        strFileName = gIni.strUserFolder & "\" & "SYO_FORM.DAT"
        If My.Computer.FileSystem.FileExists(strFileName) = True Then
            intFF = FreeFile()
            ' LockReadWrite keeps other processes from opening the file while it is read; the file
            ' is closed again before any database work starts.
            FileOpen(intFF, strFileName, OpenMode.Input, OpenAccess.Read, OpenShare.LockReadWrite, 256)
            ' Only the first line is read. An empty file leaves strBufData blank, so the defaults
            ' below are kept.
            If EOF(intFF) = 0 Then strBufData = LineInput(intFF)
            vAry = strBufData.Split(",")
            FileClose(intFF)
            ' Field 0 of the comma-separated line is ignored; field 1 feeds Nouki_Sw, field 2
            ' Kaisya_Code and field 3 Select_Pat_No. "x,1,ABC,2" splits into four parts (upper
            ' bound 3) and gives 1, "ABC" and 2, while "x,1" (upper bound 1) sets only Nouki_Sw
            ' and leaves Kaisya_Code blank and Select_Pat_No at 1.
            Dim intNouki As Short = 0
            Dim strKaisya As String = ""
            Dim intPat_No As Short = 1
            If vAry.GetUpperBound(0) >= 1 Then intNouki = CIntSafty(vAry(1))
            If vAry.GetUpperBound(0) >= 2 Then strKaisya = Trim(vAry(2))
            If vAry.GetUpperBound(0) >= 3 Then intPat_No = CIntSafty(vAry(3))

            Call MstHead_Open()
            Dim cmd As New OleDb.OleDbCommand
            cmd.Connection = gcnMstHeadDatabase
            cmd.CommandText = "SELECT * FROM tbl_FORM"
            gdbRDHead = cmd.ExecuteReader
            ' HasRows only tells whether the table has any row; when it is empty a row with
            ' Form_Ptn 0 is added so the UPDATE has a target, but if rows exist and none has
            ' Form_Ptn 0, nothing is inserted and the UPDATE matches no row.
            Dim flgRecCheck As Boolean = gdbRDHead.HasRows
            gdbRDHead.Close()
            If flgRecCheck = False Then
                cmd.CommandText = "INSERT INTO tbl_FORM (Form_Ptn) values(0)"
                cmd.ExecuteNonQuery()
            End If
            ' The numbers are concatenated into the SQL while the company code goes through a ?
            ' placeholder; OleDb binds placeholders by position, not by the @ name, so parameters
            ' must be added in the same order as the ? marks.
            cmd.CommandText = "UPDATE tbl_FORM SET Form_Ptn=0"
            cmd.CommandText += " ,Nouki_Sw=" & intNouki
            cmd.CommandText += " ,Kaisya_Code=?"
            cmd.Parameters.AddWithValue("@Kaisya_Code", strKaisya)
            cmd.CommandText += " ,Select_Pat_No=" & intPat_No
            cmd.CommandText += " WHERE Form_Ptn=0"
            ' This stays in force for the rest of MstHead_Chk, so a failure in any later
            ' statement, including the other blocks' reads, commands and renames, is passed over
            ' rather than raised.
            On Error Resume Next
            cmd.ExecuteNonQuery()
            ' Err.Number is read right after the UPDATE, so SYO_FORM.DAT is renamed only when the
            ' write succeeded and otherwise stays for the next call.
            Dim blnUpdated As Boolean = (Err.Number = 0)
            gcnMstHeadDatabase.Close()

            strFileName = gIni.strUserFolder & "\" & "SYO_FORM.DAT"
            ' RenameFile takes a bare new name and keeps the file in its own folder, so the backup
            ' sits beside the original in the user folder.
            strChgFileName = "SYO_FORM_Bak.DAT"
            If blnUpdated Then My.Computer.FileSystem.RenameFile(strFileName, strChgFileName)
        End If

        '-------------------
        '　　旧マスタ
        '   （MSTHEAD.dat）
        '-------------------
        strFileName = gIni.strUserFolder & "\" & "MSTHEAD.DAT"
        If My.Computer.FileSystem.FileExists(strFileName) = True Then
            ' Slots 0 to 6 are cleared before reading so a short file writes blanks, not leftover
            ' text, to the missing columns.
            For sngCount = 0 To 6
                vMstHead(sngCount) = ""
            Next sngCount
            intFF = FreeFile()
            FileOpen(intFF, strFileName, OpenMode.Input, OpenAccess.Read, OpenShare.LockReadWrite, 256)

            ' Up to seven lines are read, one per header slot; a file with fewer lines leaves the
            ' remaining slots blank and lines past the seventh are ignored.
            For sngCount = 0 To 6
                If EOF(intFF) = 0 Then
                    vMstHead(sngCount) = LineInput(intFF)
                Else
                    Exit For
                End If
            Next sngCount
            FileClose(intFF)

            Call MstHead_Open()
            Dim cmd As New OleDb.OleDbCommand
            cmd.Connection = gcnMstHeadDatabase
            cmd.CommandText = "SELECT * FROM tbl_Head"
            gdbRDHead = cmd.ExecuteReader
            Dim flgRecCheck As Boolean = gdbRDHead.HasRows
            gdbRDHead.Close()
            ' An empty tbl_Head gets a row with RecNo 1 so the UPDATE, which only touches RecNo 1,
            ' has something to change.
            If flgRecCheck = False Then
                cmd.CommandText = "INSERT INTO tbl_Head (RecNo) values(1)"
                cmd.ExecuteNonQuery()
            End If
            ' Seven ? placeholders are bound in order from BASHO_0 to JOKEN_1, each value trimmed
            ' of leading and trailing spaces.
            cmd.CommandText = "UPDATE tbl_Head SET RecNo=1"
            cmd.CommandText += " ,BASHO_0=?"
            cmd.Parameters.AddWithValue("@BASHO_0", Trim(vMstHead(mciD_BASHO_0)))
            cmd.CommandText += " ,BASHO_1=?"
            cmd.Parameters.AddWithValue("@BASHO_1", Trim(vMstHead(mciD_BASHO_1)))
            cmd.CommandText += " ,UNCHIN_0=?"
            cmd.Parameters.AddWithValue("@UNCHIN_0", Trim(vMstHead(mciD_UNCHIN_0)))
            cmd.CommandText += " ,UNCHIN_1=?"
            cmd.Parameters.AddWithValue("@UNCHIN_1", Trim(vMstHead(mciD_UNCHIN_1)))
            cmd.CommandText += " ,KIGEN=?"
            cmd.Parameters.AddWithValue("@KIGEN", Trim(vMstHead(mciD_KIGEN)))
            cmd.CommandText += " ,JOKEN_0=?"
            cmd.Parameters.AddWithValue("@JOKEN_0", Trim(vMstHead(mciD_JOKEN_0)))
            cmd.CommandText += " ,JOKEN_1=?"
            cmd.Parameters.AddWithValue("@JOKEN_1", Trim(vMstHead(mciD_JOKEN_1)))
            cmd.CommandText += " WHERE RecNo=1"
            On Error Resume Next
            cmd.ExecuteNonQuery()
            gcnMstHeadDatabase.Close()

            strFileName = gIni.strUserFolder & "\" & "MSTHEAD.DAT"
            strChgFileName = "MSTHEAD_Bak.DAT"
            ' Unlike the SYO_FORM block, this rename does not depend on the UPDATE's result.
            My.Computer.FileSystem.RenameFile(strFileName, strChgFileName)
        End If

        '--------------------------
        '　　 見積備考マスタ(1)
        '--------------------------
        strFileName = gIni.strUserFolder & "\" & "MSTHEAD_1.DAT"
        If My.Computer.FileSystem.FileExists(strFileName) = True Then
            ' Remark files carry up to nine lines, one per tbl_Bikou row of the pattern.
            For sngCount = 0 To 8
                vMstHead(sngCount) = ""
            Next sngCount

            intFF = FreeFile()
            FileOpen(intFF, strFileName, OpenMode.Input, OpenAccess.Read, OpenShare.LockReadWrite, 256)
            For sngCount = 0 To 8
                If EOF(intFF) = 0 Then
                    vMstHead(sngCount) = LineInput(intFF)
                Else
                    Exit For
                End If
            Next sngCount
            FileClose(intFF)

            Call MstHead_Open()
            Dim cmd As New OleDb.OleDbCommand
            cmd.Connection = gcnMstHeadDatabase
            ' Each slot becomes its own row: for pattern 1, slot 0 is written to RecNo 1 and slot
            ' 8 to RecNo 9, and a row missing from the table is inserted first so its UPDATE has a
            ' target.
            For sngCount = 0 To 8
                ' The command object is reused on every pass and each pass adds one @Bikou value;
                ' clearing first leaves exactly one parameter for the single ? mark of this pass's
                ' UPDATE.
                cmd.Parameters.Clear()
                cmd.CommandText = "SELECT * FROM tbl_Bikou"
                cmd.CommandText += " WHERE Pat_No=" & 1
                cmd.CommandText += " AND RecNo=" & sngCount + 1
                gdbRDHead = cmd.ExecuteReader
                Dim flgRecCheck As Boolean = gdbRDHead.HasRows
                gdbRDHead.Close()
                If flgRecCheck = False Then
                    cmd.CommandText = "INSERT INTO tbl_Bikou (Pat_No,RecNo) values(1," & sngCount + 1 & ")"
                    cmd.ExecuteNonQuery()
                End If
                cmd.CommandText = "UPDATE tbl_Bikou SET Pat_No=1"
                cmd.CommandText += " ,RecNo=" & sngCount + 1
                cmd.CommandText += " ,Bikou=?"
                cmd.Parameters.AddWithValue("@Bikou", Trim(vMstHead(sngCount)))
                cmd.CommandText += " WHERE Pat_No=1 "
                cmd.CommandText += " AND RecNo=" & sngCount + 1
                On Error Resume Next
                cmd.ExecuteNonQuery()
            Next sngCount
            gcnMstHeadDatabase.Close()

            strFileName = gIni.strUserFolder & "\" & "MSTHEAD_1.DAT"
            strChgFileName = "MSTHEAD_1Bak.DAT"
            My.Computer.FileSystem.RenameFile(strFileName, strChgFileName)
        End If

        '--------------------------
        '　　 見積備考マスタ(2)
        '--------------------------
        strFileName = gIni.strUserFolder & "\" & "MSTHEAD_2.DAT"
        ' Same steps as the pattern 1 block, with every row written under Pat_No 2.
        If My.Computer.FileSystem.FileExists(strFileName) = True Then
            For sngCount = 0 To 8
                vMstHead(sngCount) = ""
            Next sngCount

            intFF = FreeFile()
            FileOpen(intFF, strFileName, OpenMode.Input, OpenAccess.Read, OpenShare.LockReadWrite, 256)
            For sngCount = 0 To 8
                If EOF(intFF) = 0 Then
                    vMstHead(sngCount) = LineInput(intFF)
                Else
                    Exit For
                End If
            Next sngCount
            FileClose(intFF)

            Call MstHead_Open()
            Dim cmd As New OleDb.OleDbCommand
            cmd.Connection = gcnMstHeadDatabase
            For sngCount = 0 To 8
                cmd.Parameters.Clear()
                cmd.CommandText = "SELECT * FROM tbl_Bikou"
                cmd.CommandText += " WHERE Pat_No=" & 2
                cmd.CommandText += " AND RecNo=" & sngCount + 1
                gdbRDHead = cmd.ExecuteReader
                Dim flgRecCheck As Boolean = gdbRDHead.HasRows
                gdbRDHead.Close()
                If flgRecCheck = False Then
                    cmd.CommandText = "INSERT INTO tbl_Bikou (Pat_No,RecNo) values(2," & sngCount + 1 & ")"
                    cmd.ExecuteNonQuery()
                End If
                cmd.CommandText = "UPDATE tbl_Bikou SET Pat_No=2"
                cmd.CommandText += " ,RecNo=" & sngCount + 1
                cmd.CommandText += " ,Bikou=?"
                cmd.Parameters.AddWithValue("@Bikou", Trim(vMstHead(sngCount)))
                cmd.CommandText += " WHERE Pat_No=2 "
                cmd.CommandText += " AND RecNo=" & sngCount + 1
                On Error Resume Next
                cmd.ExecuteNonQuery()
            Next sngCount
            gcnMstHeadDatabase.Close()

            strFileName = gIni.strUserFolder & "\" & "MSTHEAD_2.DAT"
            strChgFileName = "MSTHEAD_2Bak.DAT"
            My.Computer.FileSystem.RenameFile(strFileName, strChgFileName)
        End If

        '--------------------------
        '　　 見積備考マスタ(3)
        '--------------------------
        strFileName = gIni.strUserFolder & "\" & "MSTHEAD_3.DAT"
        ' Same steps again, with every row written under Pat_No 3.
        If My.Computer.FileSystem.FileExists(strFileName) = True Then
            For sngCount = 0 To 8
                vMstHead(sngCount) = ""
            Next sngCount

            intFF = FreeFile()
            FileOpen(intFF, strFileName, OpenMode.Input, OpenAccess.Read, OpenShare.LockReadWrite, 256)
            For sngCount = 0 To 8
                If EOF(intFF) = 0 Then
                    vMstHead(sngCount) = LineInput(intFF)
                Else
                    Exit For
                End If
            Next sngCount
            FileClose(intFF)

            Call MstHead_Open()
            Dim cmd As New OleDb.OleDbCommand
            cmd.Connection = gcnMstHeadDatabase
            For sngCount = 0 To 8
                cmd.Parameters.Clear()
                cmd.CommandText = "SELECT * FROM tbl_Bikou"
                cmd.CommandText += " WHERE Pat_No=" & 3
                cmd.CommandText += " AND RecNo=" & sngCount + 1
                gdbRDHead = cmd.ExecuteReader
                Dim flgRecCheck As Boolean = gdbRDHead.HasRows
                gdbRDHead.Close()
                If flgRecCheck = False Then
                    cmd.CommandText = "INSERT INTO tbl_Bikou (Pat_No,RecNo) values(3," & sngCount + 1 & ")"
                    cmd.ExecuteNonQuery()
                End If
                cmd.CommandText = "UPDATE tbl_Bikou SET Pat_No=3"
                cmd.CommandText += " ,RecNo=" & sngCount + 1
                cmd.CommandText += " ,Bikou=?"
                cmd.Parameters.AddWithValue("@Bikou", Trim(vMstHead(sngCount)))
                cmd.CommandText += " WHERE Pat_No=3 "
                cmd.CommandText += " AND RecNo=" & sngCount + 1
                On Error Resume Next
                cmd.ExecuteNonQuery()
            Next sngCount
            gcnMstHeadDatabase.Close()

            strFileName = gIni.strUserFolder & "\" & "MSTHEAD_3.DAT"
            strChgFileName = "MSTHEAD_3Bak.DAT"
            My.Computer.FileSystem.RenameFile(strFileName, strChgFileName)
        End If

    End Sub

    ''' <summary>
    ''' Points the shared connection at the per-user MstHeadDB.mdb through the Jet 4.0 OLE DB
    ''' provider and opens it; callers close it themselves when their block ends.
    ''' </summary>
    Public Sub MstHead_Open()

        With gcnMstHeadDatabase
            .ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strUserFolder & "\" & gcstrMstHead
            .Open()
        End With

    End Sub

    ''' <summary>
    ''' Migrates the per-job copies of the files, found under gIni.strWorkFolder in a subfolder
    ''' named by L_W.KanriNo, into gcnDatabase. The three table checks come first because the writes
    ''' below target tbl_FORM, tbl_Head and tbl_Bikou on that connection. The SYO_FORM step also
    ''' sets intPat_No, the tbl_Bikou pattern that receives MSTHEAD_BIKOU_E.DAT, so it must run
    ''' before the remark step.
    ''' </summary>
    Public Sub DataHead_Chk()

        Dim intFF As Short
        Dim strFileName As String = ""
        Dim strChgFileName As String = ""

        Dim strBufData As String
        Dim sngCount As Short
        Dim vMstHead() As String
        Dim vAry() As String

        Dim strSch As String = ""
        ' Remark pattern for the job; stays 1 unless the job's SYO_FORM.DAT is found.
        Dim intPat_No As Short = 1

        '--------------------------------
        '　見積ヘッダーマスタチェック
        '--------------------------------

        'ヘッダー項目のデフォルトを格納
        ReDim vMstHead(8)
        vMstHead(mciD_BASHO_0) = ""
        vMstHead(mciD_BASHO_1) = ""
        vMstHead(mciD_UNCHIN_0) = ""
        vMstHead(mciD_UNCHIN_1) = ""
        vMstHead(mciD_KIGEN) = ""
        vMstHead(mciD_JOKEN_0) = ""
        vMstHead(mciD_JOKEN_1) = ""
        vMstHead(7) = ""
        vMstHead(8) = ""

        strBufData = ""

        strSch = "tbl_Head"
        ' A missing table is copied with its rows from the per-user database; TblImportHead runs
        ' MstHead_Chk first, so that file exists and has taken in any legacy data before the copy.
        If TblCheckHead(strSch) = False Then
            TblImportHead(strSch)
        End If

        strSch = "tbl_FORM"
        If TblCheckHead(strSch) = False Then
            TblImportHead(strSch)
        End If

        strSch = "tbl_Bikou"
        If TblCheckHead(strSch) = False Then
            TblImportHead(strSch)
        End If

        '---------------------------------
        '　マスタ有れば ＤＢへ移行
        '---------------------------------
        strFileName = gIni.strWorkFolder & "\" & L_W.KanriNo & "\" & "SYO_FORM.DAT"
        If My.Computer.FileSystem.FileExists(strFileName) = True Then
            intFF = FreeFile()
            FileOpen(intFF, strFileName, OpenMode.Input, OpenAccess.Read, OpenShare.LockReadWrite, 256)
            If EOF(intFF) = 0 Then strBufData = LineInput(intFF)
            vAry = strBufData.Split(",")
            FileClose(intFF)

            Dim intNouki As Short = 0
            Dim strKaisya As String = ""
            Dim intSelectPat_No As Short = 1
            If vAry.GetUpperBound(0) >= 1 Then intNouki = CIntSafty(vAry(1))
            If vAry.GetUpperBound(0) >= 2 Then strKaisya = Trim(vAry(2))
            ' Same field layout as in MstHead_Chk: "x,0,ABC,3" gives Nouki_Sw 0, Kaisya_Code "ABC"
            ' and Select_Pat_No 3.
            If vAry.GetUpperBound(0) >= 3 Then intSelectPat_No = CIntSafty(vAry(3))

            Dim cmd As New OleDb.OleDbCommand
            ' Job data is read and written through gcnDatabase, not through the per-user
            ' connection.
            cmd.Connection = gcnDatabase
            cmd.CommandText = "SELECT * FROM tbl_FORM"
            gdbRDHead = cmd.ExecuteReader
            Dim flgRecCheck As Boolean = gdbRDHead.HasRows
            gdbRDHead.Close()
            If flgRecCheck = False Then
                cmd.CommandText = "INSERT INTO tbl_FORM (Form_Ptn) values(0)"
                cmd.ExecuteNonQuery()
            End If
            cmd.CommandText = "UPDATE tbl_FORM SET Form_Ptn=0"
            cmd.CommandText += " ,Nouki_Sw=" & intNouki
            cmd.CommandText += " ,Kaisya_Code=?"
            cmd.Parameters.AddWithValue("@Kaisya_Code", strKaisya)
            cmd.CommandText += " ,Select_Pat_No=" & intSelectPat_No
            cmd.CommandText += " WHERE Form_Ptn=0"
            On Error Resume Next
            cmd.ExecuteNonQuery()
            gcnMstHeadDatabase.Close()

            strFileName = gIni.strWorkFolder & "\" & L_W.KanriNo & "\" & "SYO_FORM.DAT"
            strChgFileName = "SYO_FORM_Bak.DAT"
            My.Computer.FileSystem.RenameFile(strFileName, strChgFileName)
            ' Field 3 also picks the Pat_No under which the job's remark lines are stored; for
            ' "x,0,ABC,3" that is 3.
            intPat_No = CIntSafty(vAry(3))
        End If

        '----------------
        '　　見積ヘッダー
        '----------------
        strFileName = gIni.strWorkFolder & "\" & L_W.KanriNo & "\" & "MSTHEAD.DAT"
        If My.Computer.FileSystem.FileExists(strFileName) = True Then

            For sngCount = 0 To 6
                vMstHead(sngCount) = ""
            Next sngCount

            intFF = FreeFile()
            FileOpen(intFF, strFileName, OpenMode.Input, OpenAccess.Read, OpenShare.LockReadWrite, 256)

            For sngCount = 0 To 6
                If EOF(intFF) = 0 Then
                    vMstHead(sngCount) = LineInput(intFF)
                Else
                    Exit For
                End If
            Next sngCount
            FileClose(intFF)

            Call MstHead_Open()
            Dim cmd As New OleDb.OleDbCommand
            cmd.Connection = gcnDatabase
            cmd.CommandText = "SELECT * FROM tbl_Head"
            gdbRDHead = cmd.ExecuteReader
            Dim flgRecCheck As Boolean = gdbRDHead.HasRows
            gdbRDHead.Close()
            If flgRecCheck = False Then
                cmd.CommandText = "INSERT INTO tbl_Head (RecNo) values(1)"
                cmd.ExecuteNonQuery()
            End If
            cmd.CommandText = "UPDATE tbl_Head SET RecNo=1"
            cmd.CommandText += " ,BASHO_0=?"
            cmd.Parameters.AddWithValue("@BASHO_0", Trim(vMstHead(mciD_BASHO_0)))
            cmd.CommandText += " ,BASHO_1=?"
            cmd.Parameters.AddWithValue("@BASHO_1", Trim(vMstHead(mciD_BASHO_1)))
            cmd.CommandText += " ,UNCHIN_0=?"
            cmd.Parameters.AddWithValue("@UNCHIN_0", Trim(vMstHead(mciD_UNCHIN_0)))
            cmd.CommandText += " ,UNCHIN_1=?"
            cmd.Parameters.AddWithValue("@UNCHIN_1", Trim(vMstHead(mciD_UNCHIN_1)))
            cmd.CommandText += " ,KIGEN=?"
            cmd.Parameters.AddWithValue("@KIGEN", Trim(vMstHead(mciD_KIGEN)))
            cmd.CommandText += " ,JOKEN_0=?"
            cmd.Parameters.AddWithValue("@JOKEN_0", Trim(vMstHead(mciD_JOKEN_0)))
            cmd.CommandText += " ,JOKEN_1=?"
            cmd.Parameters.AddWithValue("@JOKEN_1", Trim(vMstHead(mciD_JOKEN_1)))
            cmd.CommandText += " WHERE RecNo=1"
            On Error Resume Next
            cmd.ExecuteNonQuery()
            ' Only a successful UPDATE lets the job's MSTHEAD.DAT be renamed; otherwise the file
            ' stays for the next call.
            Dim blnUpdated As Boolean = (Err.Number = 0)
            gcnMstHeadDatabase.Close()

            strFileName = gIni.strWorkFolder & "\" & L_W.KanriNo & "\" & "MSTHEAD.DAT"
            strChgFileName = "MSTHEAD_Bak.DAT"
            If blnUpdated Then My.Computer.FileSystem.RenameFile(strFileName, strChgFileName)

        End If

        '---------------
        '　　見積備考
        '---------------
        strFileName = gIni.strWorkFolder & "\" & L_W.KanriNo & "\" & "MSTHEAD_BIKOU_E.DAT"
        If My.Computer.FileSystem.FileExists(strFileName) = True Then

            For sngCount = 0 To 8
                vMstHead(sngCount) = ""
            Next sngCount

            intFF = FreeFile()
            FileOpen(intFF, strFileName, OpenMode.Input, OpenAccess.Read, OpenShare.LockReadWrite, 256)
            For sngCount = 0 To 8
                If EOF(intFF) = 0 Then
                    vMstHead(sngCount) = LineInput(intFF)
                Else
                    Exit For
                End If
            Next sngCount
            FileClose(intFF)

            Call MstHead_Open()
            Dim cmd As New OleDb.OleDbCommand
            cmd.Connection = gcnDatabase
            ' Rows RecNo 1 to 9 under the chosen pattern: with intPat_No 3, slot 0 lands in Pat_No
            ' 3, RecNo 1 and slot 8 in Pat_No 3, RecNo 9.
            For sngCount = 0 To 8
                cmd.Parameters.Clear()
                cmd.CommandText = "SELECT * FROM tbl_Bikou"
                cmd.CommandText += " WHERE Pat_No=" & intPat_No
                cmd.CommandText += " AND RecNo=" & sngCount + 1
                gdbRDHead = cmd.ExecuteReader
                Dim flgRecCheck As Boolean = gdbRDHead.HasRows
                gdbRDHead.Close()
                If flgRecCheck = False Then
                    cmd.CommandText = "INSERT INTO tbl_Bikou (Pat_No,RecNo) values(" & intPat_No & "," & sngCount + 1 & ")"
                    cmd.ExecuteNonQuery()
                End If
                cmd.CommandText = "UPDATE tbl_Bikou SET Pat_No=" & intPat_No
                cmd.CommandText += " ,RecNo=" & sngCount + 1
                cmd.CommandText += " ,Bikou=?"
                cmd.Parameters.AddWithValue("@Bikou", Trim(vMstHead(sngCount)))
                cmd.CommandText += " WHERE Pat_No=" & intPat_No
                cmd.CommandText += " AND RecNo=" & sngCount + 1
                On Error Resume Next
                cmd.ExecuteNonQuery()
            Next sngCount
            gcnMstHeadDatabase.Close()

            strFileName = gIni.strWorkFolder & "\" & L_W.KanriNo & "\" & "MSTHEAD_BIKOU_E.DAT"
            strChgFileName = "MSTHEAD_BIKOU_EBak.DAT"
            My.Computer.FileSystem.RenameFile(strFileName, strChgFileName)
        End If

    End Sub

    ''' <summary>
    ''' Reports whether gcnDatabase holds a user table of the given name. The restriction array
    ''' filters schema rows by catalog, schema, table name and type; only the type is set, so every
    ''' table of type TABLE comes back and column 2, TABLE_NAME, is compared with the requested
    ''' name.
    ''' </summary>
    Function TblCheckHead(ByVal strTableName As String) As Boolean

        Dim blnFoundTable As Boolean = False

        Dim dtSchema As DataTable

        dtSchema = gcnDatabase.GetOleDbSchemaTable( _
                   OleDb.OleDbSchemaGuid.Tables, _
                   New Object() {Nothing, _
                                 Nothing, _
                                 Nothing, _
                                 "TABLE"})

        For Each drwTable As DataRow In dtSchema.Rows
            If strTableName = drwTable.Item(2) Then
                blnFoundTable = True
                Exit For
            End If
        Next

        TblCheckHead = blnFoundTable

    End Function

    ''' <summary>
    ''' Creates strTableName in the database behind gcmd by copying structure and rows from the
    ''' same-named table in the per-user MstHeadDB.mdb. Returns True when the copy statement runs
    ''' and False when any step raises an error, which jumps to L0.
    ''' </summary>
    Function TblImportHead(ByVal strTableName As String) As Boolean

        On Error GoTo L0

        Dim sngCount As Short

        ' Running MstHead_Chk first makes sure the per-user database exists and has absorbed any
        ' legacy .DAT files; on a second or third call in a row the files are already renamed, so
        ' only the existence checks repeat.
        Call MstHead_Chk()

        sngCount = 1
        ' Jet's bracketed ";database=path" prefix lets one statement read a table from another
        ' .mdb file; SELECT ... INTO then creates the target table, so it fails when that table
        ' already exists, which is why DataHead_Chk checks first.
        Dim strUserDataBase As String = "[;database=" & gIni.strUserFolder & "\" & gcstrMstHead & "]."

        gcmd.CommandText = "select * into " & strTableName & " from " & strUserDataBase & strTableName
        gcmd.ExecuteNonQuery()

        TblImportHead = True
        Exit Function

L0:
        ' Inside the handler further errors are ignored so the function still returns False.
        On Error Resume Next
        TblImportHead = False

    End Function

End Module
